' Stand-in for the Jet 4.0 OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0), which does not
' exist here. The database file is an SQLite file opened through Mono.Data.Sqlite; the program's Jet SQL is
' rewritten where SQLite differs: ? parameters, LEFT/RIGHT/ISNULL functions, LIKE with Jet's [ ] escapes,
' and saved queries (views) named in FROM, which are replaced by their own FROM clause.
Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    ' Jet binds parameters by position; their names and types are not needed.
    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly _items As New List(Of OleDbParameter)

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter
            _items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            _items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            _items.Clear()
        End Sub

        Friend ReadOnly Property Items As List(Of OleDbParameter)
            Get
                Return _items
            End Get
        End Property
    End Class

    Public Class OleDbConnection
        Friend Inner As SqliteConnection
        Friend Views As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetLike))
            SqliteFunction.RegisterFunction(GetType(JetLeft))
            SqliteFunction.RegisterFunction(GetType(JetRight))
            SqliteFunction.RegisterFunction(GetType(JetIsNull))
        End Sub

        Public Property ConnectionString As String = ""

        Public Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim path As String = ""
            ' Only the Data Source key is read, and Provider, password and every other key are
            ' ignored, while the real OleDbConnection throws ArgumentException when no Provider is
            ' given.
            For Each part As String In ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    ' Backslashes become slashes so a Windows path resolves on Linux, where the
                    ' real provider uses the path as written.
                    path = part.Substring(eq + 1).Trim().Replace("\", "/")
                End If
            Next
            ' A missing or unnamed file throws InvalidOperationException here, whereas the Jet
            ' provider reports "Could not find file" as an OleDbException, so a Catch for
            ' OleDbException does not see it.
            If path = "" OrElse Not IO.File.Exists(path) Then
                Throw New InvalidOperationException("Could not find file '" & path & "'.")
            End If
            Dim conn As New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True;")
            conn.Open()
            Views.Clear()
            Using cmd As SqliteCommand = conn.CreateCommand()
                cmd.CommandText = "SELECT name, sql FROM sqlite_master WHERE type='view'"
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        Dim m As Match = Regex.Match(rd.GetString(1), "\bFROM\b(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                        If m.Success Then Views(rd.GetString(0)) = m.Groups(1).Value.Trim().TrimEnd(";"c)
                    End While
                End Using
            End Using
            Inner = conn
        End Sub

        Public Sub Close()
            If Inner Is Nothing Then Exit Sub
            Inner.Close()
            Inner.Dispose()
            Inner = Nothing
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepare()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ' Builds the SQLite command: string literals are kept as written, each ? outside them becomes
        ' the next positional parameter, and the Jet-only parts of the text around them are rewritten.
        Friend Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim sql As String = CommandText
            Dim result As New StringBuilder
            Dim code As New StringBuilder
            Dim nParam As Integer = 0
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    result.Append(RewriteCode(code.ToString())) : code.Clear()
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        j += 1
                    End While
                    Dim stopAt As Integer = Math.Min(j + 1, sql.Length)
                    result.Append(sql, i, stopAt - i)
                    i = stopAt
                ElseIf c = "?"c Then
                    code.Append("@p" & nParam)
                    nParam += 1
                    i += 1
                Else
                    code.Append(c)
                    i += 1
                End If
            End While
            result.Append(RewriteCode(code.ToString()))

            If Parameters.Items.Count < nParam Then
                ' Too few values throws InvalidOperationException here, where the real provider
                ' raises an OleDbException with this message.
                Throw New InvalidOperationException("No value given for one or more required parameters.")
            End If
            Dim cmd As SqliteCommand = Connection.Inner.CreateCommand()
            cmd.CommandText = result.ToString()
            For k As Integer = 0 To nParam - 1
                Dim v As Object = Parameters.Items(k).Value
                ' A parameter whose Value is Nothing is sent as NULL here; the real OleDb provider
                ' rejects such a parameter as having no default value.
                If v Is Nothing Then v = DBNull.Value
                cmd.Parameters.Add(New SqliteParameter("@p" & k, v))
            Next
            Return cmd
        End Function

        Private Function RewriteCode(ByVal code As String) As String
            ' LEFT and RIGHT are join keywords in SQLite and ISNULL is an operator there.
            code = Regex.Replace(code, "\b(LEFT|RIGHT|ISNULL)\s*\(", "JET$1(", RegexOptions.IgnoreCase)
            For Each kv As KeyValuePair(Of String, String) In Connection.Views
                code = Regex.Replace(code, "\bFROM\s+" & Regex.Escape(kv.Key) & "(?!\w)", _
                                     "FROM " & kv.Value.Replace("$", "$$"), RegexOptions.IgnoreCase)
            Next
            Return code
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' Opens and closes a closed connection itself, leaves an open one open. The table gets its
        ' columns even when no row comes back; repeated column names get 1, 2 ... appended.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim conn As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = conn IsNot Nothing AndAlso conn.Inner Is Nothing
            If wasClosed Then conn.Open()
            Try
                Dim names As New List(Of String)
                Dim declTypes As New List(Of String)
                Dim rows As New List(Of Object())
                Using cmd As SqliteCommand = SelectCommand.Prepare()
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        For i As Integer = 0 To rd.FieldCount - 1
                            names.Add(rd.GetName(i))
                            Dim decl As String = ""
                            Try
                                decl = rd.GetDataTypeName(i)
                            Catch ex As Exception
                            End Try
                            declTypes.Add(If(decl, "").ToUpperInvariant())
                        Next
                        While rd.Read()
                            Dim vals(rd.FieldCount - 1) As Object
                            For i As Integer = 0 To rd.FieldCount - 1
                                vals(i) = rd.GetValue(i)
                            Next
                            rows.Add(vals)
                        End While
                    End Using
                End Using

                Dim table As DataTable = dataSet.Tables(srcTable)
                If table Is Nothing Then table = dataSet.Tables.Add(srcTable)
                Dim cols(names.Count - 1) As DataColumn
                For i As Integer = 0 To names.Count - 1
                    Dim name As String = names(i)
                    If i > 0 AndAlso names.IndexOf(name) < i Then
                        Dim n As Integer = 1
                        While names.Contains(name & n) OrElse table.Columns.Contains(name & n)
                            n += 1
                        End While
                        name = name & n
                        names(i) = name
                    End If
                    If table.Columns.Contains(name) Then
                        cols(i) = table.Columns(name)
                    Else
                        cols(i) = table.Columns.Add(name, ColumnType(declTypes(i), rows, i))
                    End If
                Next
                For Each vals As Object() In rows
                    Dim row As DataRow = table.NewRow()
                    For i As Integer = 0 To cols.Length - 1
                        If vals(i) Is Nothing OrElse TypeOf vals(i) Is DBNull Then
                            row(cols(i)) = DBNull.Value
                        Else
                            row(cols(i)) = Convert.ChangeType(vals(i), cols(i).DataType, Globalization.CultureInfo.InvariantCulture)
                        End If
                    Next
                    table.Rows.Add(row)
                Next
                Return rows.Count
            Finally
                If wasClosed Then conn.Close()
            End Try
        End Function

        ' Jet gives Long (Int32) for whole-number columns, Double for other numbers, String for text.
        Private Shared Function ColumnType(ByVal decl As String, ByVal rows As List(Of Object()), ByVal i As Integer) As Type
            Dim allInt As Boolean = True
            Dim allNum As Boolean = True
            Dim any As Boolean = False
            For Each vals As Object() In rows
                Dim v As Object = vals(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                any = True
                If TypeOf v Is Long Then
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then allInt = False
                ElseIf TypeOf v Is Double Then
                    allInt = False
                Else
                    allInt = False
                    allNum = False
                End If
            Next
            If Not any Then
                If decl.Contains("INT") Then Return GetType(Integer)
                If decl.Contains("REAL") OrElse decl.Contains("DOUB") OrElse decl.Contains("FLOA") Then Return GetType(Double)
                Return GetType(String)
            End If
            If allInt Then Return GetType(Integer)
            If allNum Then Return GetType(Double)
            Return GetType(String)
        End Function
    End Class

    ' Jet LIKE: % and _ wildcards, [list] and [!list] character lists (so [*] [?] [#] [-] [%] [_] [[]
    ' match the character itself), case-insensitive. SQLite calls like(pattern, value).
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLike
        Inherits SqliteFunction

        Private Shared ReadOnly Cache As New Dictionary(Of String, Regex)

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Dim pattern As String = Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture)
            Dim value As String = Convert.ToString(args(1), Globalization.CultureInfo.InvariantCulture)
            Dim re As Regex = Nothing
            SyncLock Cache
                If Not Cache.TryGetValue(pattern, re) Then
                    re = New Regex(ToRegex(pattern), RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
                    Cache(pattern) = re
                End If
            End SyncLock
            ' A match gives 1 here, while Jet gives -1 for True, so only a test against zero
            ' behaves alike.
            Return If(re.IsMatch(value), 1L, 0L)
        End Function

        Friend Shared Function ToRegex(ByVal p As String) As String
            Dim sb As New StringBuilder("^")
            Dim i As Integer = 0
            While i < p.Length
                Dim c As Char = p(i)
                Dim close As Integer = If(c = "["c, p.IndexOf("]"c, i + 2), -1)
                If c = "%"c Then
                    sb.Append("[\s\S]*")
                ElseIf c = "_"c Then
                    sb.Append("[\s\S]")
                ElseIf c = "["c AndAlso close > 0 Then
                    Dim body As String = p.Substring(i + 1, close - i - 1)
                    sb.Append("[")
                    If body.Length > 1 AndAlso body(0) = "!"c Then
                        sb.Append("^")
                        body = body.Substring(1)
                    End If
                    Dim k As Integer = 0
                    While k < body.Length
                        If k + 2 < body.Length AndAlso body(k + 1) = "-"c Then
                            sb.Append(ClassChar(body(k))).Append("-").Append(ClassChar(body(k + 2)))
                            k += 3
                        Else
                            sb.Append(ClassChar(body(k)))
                            k += 1
                        End If
                    End While
                    sb.Append("]")
                    i = close
                Else
                    sb.Append(Regex.Escape(c.ToString()))
                End If
                i += 1
            End While
            Return sb.Append("$").ToString()
        End Function

        Private Shared Function ClassChar(ByVal c As Char) As String
            If "\]^-[".IndexOf(c) >= 0 Then Return "\" & c
            Return c.ToString()
        End Function
    End Class

    ' Jet LEFT/RIGHT. A number's digits come back as a number, so LEFT(Bunrui1,1)=3 compares as Jet does.
    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeft
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetPart(args, True)
        End Function

        Friend Shared Function JetPart(ByVal args() As Object, ByVal fromLeft As Boolean) As Object
            If TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture)
            ' A negative length is clamped to 0 and gives an empty string here, where Jet's Left
            ' and Right raise an invalid procedure call.
            Dim n As Integer = Math.Max(0, Math.Min(CInt(Convert.ToInt64(args(1))), s.Length))
            Dim r As String = If(fromLeft, s.Substring(0, n), s.Substring(s.Length - n))
            Dim num As Long
            If (TypeOf args(0) Is Long OrElse TypeOf args(0) Is Double) AndAlso _
               Long.TryParse(r, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, num) Then
                Return num
            End If
            Return r
        End Function
    End Class

    <SqliteFunction(Name:="JETRIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetRight
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetLeft.JetPart(args, False)
        End Function
    End Class

    <SqliteFunction(Name:="JETISNULL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsNull
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' True is 1 here, but Jet's IsNull gives -1 for True, so a comparison with -1 or True
            ' finds nothing.
            Return If(args(0) Is Nothing OrElse TypeOf args(0) Is DBNull, 1L, 0L)
        End Function
    End Class

End Namespace
