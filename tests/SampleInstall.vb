Imports System.IO
Imports Xunit

' The program keeps its state in module globals, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out the sample install with the setup stand-in (stubs/Setup) and points the program's globals at it,
''' as clsBoot (InitSubject) and frmMain's start (ReadRegistry) do.
''' </summary>
Friend Module SampleInstall

    Friend ReadOnly RepoDir As String = FindRepoDir()
    Friend ReadOnly InstallRoot As String = Path.Combine(Path.GetTempPath(), "ct2012z1-tests", "install")

    Private Function FindRepoDir() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(d, "stubs", "Setup"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        End While
        Return d
    End Function

    ''' <summary>Runs the setup stand-in (a fresh install) and reads the registry as the program's start does.</summary>
    Friend Sub Install(Optional ByVal subject As String = "1", Optional ByVal level As String = "normal", Optional ByVal configured As Boolean = True)
        Dim psi As New System.Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(RepoDir, "stubs", "Setup", "bin", "Debug", "net48", "Setup.exe") & """ """ & InstallRoot & """ " & level & If(configured, " --configured", ""))
        psi.UseShellExecute = False
        ' Mono keeps the registry keys a process has read or written in memory: drop them, so the values the setup
        ' process writes are read anew.
        For Each hive As Microsoft.Win32.RegistryKey In {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine}
            hive.DeleteSubKeyTree("SOFTWARE\LANRILOR\CT2012\Society1", False)
        Next
        ' The program's stubs/Process.vb hides System.Diagnostics.Process by name, so the real one is reached by type.
        Dim p As Object = GetType(System.Diagnostics.ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process").GetMethod("Start", {psi.GetType()}).Invoke(Nothing, {psi})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        ' What InitSubject sets for the command-line subject number.
        pb_typSubject.sSubjectCode = "Z1"
        pb_typSubject.sSubjectNameEN = "Society1"
        pb_typSubject.sSubjectCodeSub = "HWSKL".Substring(CInt(subject) - 1, 1)
        pb_typSubject.sSubjectNameJP = {"日本史", "世界史", "現代社会", "政治経済", "倫理"}(CInt(subject) - 1)
        pb_sIndexFilePath = Nothing
        ReadRegistry()
    End Sub

    ''' <summary>Shows the main window as the program starts it (its Load runs).</summary>
    Friend Function ShowMain() As frmMain
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Calls a member of a program form that is not Public (its event handlers), as its event would.</summary>
    Friend Function CallPrivate(ByVal form As Form, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Return form.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(form, args)
    End Function

    ' Runs SQL on a database file through the program's own Jet provider (its OleDb classes; the names alone
    ' would be ambiguous with System.Data's here). A SELECT returns its rows, anything else Nothing.
    Friend Function Sql(ByVal file As String, ByVal text As String, ByVal ParamArray values As Object()) As DataTable
        Dim asm As Reflection.Assembly = GetType(frmMain).Assembly
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"))
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";"
        If text.StartsWith("SELECT") Then
            Dim da As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbDataAdapter"), New Object() {text, cn})
            For Each v As Object In values
                da.SelectCommand.Parameters.AddWithValue("p", v)
            Next
            Dim ds As New DataSet
            da.Fill(ds, "t")
            Return ds.Tables("t")
        End If
        Dim cmd As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbCommand"), New Object() {text, cn})
        For Each v As Object In values
            cmd.Parameters.AddWithValue("p", v)
        Next
        cn.Open()
        cmd.ExecuteNonQuery()
        cn.Close()
        Return Nothing
    End Function

    Friend Function DataPath(ByVal ParamArray parts As String()) As String
        Return Path.Combine(InstallRoot, Path.Combine(parts))
    End Function

End Module

''' <summary>
''' Answers the program's message boxes while a test runs: each box that opens is recorded (its text) and closed
''' with the given answer, so a test can check which message a branch shows without blocking.
''' </summary>
Friend Class MsgBoxAnswerer
    Implements IDisposable

    Friend ReadOnly Texts As New List(Of String)
    Friend Answer As DialogResult
    Private WithEvents m_timer As New Timer With {.Interval = 50}

    Friend Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        m_timer.Start()
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Texts.Add(CStr(fld.GetValue(f)))
            f.DialogResult = Answer
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
    End Sub
End Class
