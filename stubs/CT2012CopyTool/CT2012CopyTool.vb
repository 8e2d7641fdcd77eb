' Stand-in for CT2012CopyTool.exe, the maker's question-data installer (not available), which the
' program starts from its install folder with the argument "Z1" just before it closes. This
' stand-in installs nothing: it appends one line with the time and its arguments to
' CT2012CopyTool.log beside the exe and exits 0.
Module CT2012CopyTool

    Function Main(ByVal args() As String) As Integer
        ' Mono starts this exe by the path the program built, "<install dir>\CT2012CopyTool.exe", and
        ' keeps the "\" in Location and BaseDirectory, so "\" is read as a separator here.
        Dim sExe As String = System.Reflection.Assembly.GetExecutingAssembly().Location.Replace("\", "/")
        Dim sLog As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sExe), "CT2012CopyTool.log")
        Try
            System.IO.File.AppendAllText(sLog, Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & String.Join(" ", args) & Environment.NewLine)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("CT2012CopyTool: " & ex.Message)
            Return 1
        End Try
    End Function

End Module
