' Stand-in for CTRegTool.exe, the maker's elevated helper (not available) that the program starts
' from its install folder to write a machine-wide setting. Argument: the path of a temporary file
' of three Shift_JIS lines: key path under HKEY_LOCAL_MACHINE\SOFTWARE, value name, value. The
' tool writes that string value and exits 0, or exits non-zero when it cannot.
Module CTRegTool

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: CTRegTool.exe ""<file of key path, value name, value>""")
            Return 2
        End If
        Try
            Dim lines() As String = System.IO.File.ReadAllLines(args(0), System.Text.Encoding.GetEncoding(932))
            If lines.Length < 3 OrElse lines(0).Trim() = "" OrElse lines(1) = "" Then
                Console.Error.WriteLine("CTRegTool: the file needs key path, value name and value")
                Return 3
            End If
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\" & lines(0).Trim())
                key.SetValue(lines(1), lines(2), Microsoft.Win32.RegistryValueKind.String)
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("CTRegTool: " & ex.Message)
            Return 1
        End Try
    End Function

End Module
