' Stand-in for the Windows shell's "open a document" behind System.Diagnostics.Process.Start. On
' Linux, Mono 6.8 finds xdg-open for a document and then gives up without starting it, so
' Process.Start(file) fails for every file that is not a program. This Process passes each start to
' the real System.Diagnostics.Process; when a shell start fails and the target is an existing file
' or folder, it hands the path ("\" read as "/") to the desktop opener xdg-open, as Windows hands it
' to the registered program. Only the members the program calls.
Namespace Global.System.Diagnostics

    Public Class Process

        ' The real Process of System.dll, which this class hides from the program's code.
        Private Shared ReadOnly RealType As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process", True)
        Private m_real As Object = Activator.CreateInstance(RealType)

        Public ReadOnly Property StartInfo() As ProcessStartInfo
            Get
                Return m_real.StartInfo
            End Get
        End Property

        Public ReadOnly Property ExitCode() As Integer
            Get
                Return m_real.ExitCode
            End Get
        End Property

        Public Function Start() As Boolean
            Try
                Return m_real.Start()
            Catch ex As ComponentModel.Win32Exception When StartInfo.UseShellExecute
                Dim sPath As String = StartInfo.FileName.Replace("\", "/")
                If Not (IO.File.Exists(sPath) OrElse IO.Directory.Exists(sPath)) Then Throw
                Dim opener As New ProcessStartInfo("xdg-open", """" & sPath.Replace("""", "\""") & """")
                opener.UseShellExecute = False
                m_real = Activator.CreateInstance(RealType)
                m_real.StartInfo = opener
                m_real.Start()
                m_real.WaitForExit()
                If m_real.ExitCode <> 0 Then
                    Throw New ComponentModel.Win32Exception("xdg-open could not open " & sPath)
                End If
                Return True
            End Try
        End Function

        Public Sub WaitForExit()
            m_real.WaitForExit()
        End Sub

        Public Sub Close()
            m_real.Close()
        End Sub

        Public Shared Function Start(ByVal fileName As String) As Process
            Return Start(fileName, "")
        End Function

        Public Shared Function Start(ByVal fileName As String, ByVal arguments As String) As Process
            Return Start(New ProcessStartInfo(fileName, arguments))
        End Function

        Public Shared Function Start(ByVal startInfo As ProcessStartInfo) As Process
            Dim p As New Process()
            p.m_real.StartInfo = startInfo
            p.Start()
            Return p
        End Function

    End Class

End Namespace
