' Stand-in for the product's installer and its question disc: lays out one install in a folder of its own
' (registry values, folders, the five database files made from src/Database/schema.sql, and a small sample of
' classifications, questions of each subject, their documents, templates and previews, and a few made tests of subject 1).
' Usage: mono Setup.exe <installFolder> [normal|admin] [--configured] [--succession] [--schema <schema.sql>]
' --succession also lays out a newer edition's database IndexTbl_<sub>_v101.mdb beside each one: the same questions, no memos.
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports Mono.Data.Sqlite

''' <summary>
''' Lays out a test install from scratch. Main re-runs itself under mono without MONO_IOMAP when
''' that is set, reads the arguments, takes schema.sql from src/Database beside the folder four
''' levels above its own, then deletes and recreates the install root and writes the registry
''' values. For each of the five subjects, SampleQuestions builds six questions that MakeDatabase
''' stores in one SQLite transaction and MakeDocuments writes as files into both Data and Source.
''' The succession copy takes a fresh SampleQuestions list, so clearing its memos leaves the first
''' list intact. Exit code 2 means no install folder, 1 a missing schema or too shallow a root.
''' </summary>
Module Program

    Private Const REG_KEY As String = "SOFTWARE\LANRILOR\CT2012\Society1"
    Private ReadOnly Utf8 As New UTF8Encoding(False)
    Private ReadOnly Subs As String() = {"H", "W", "S", "K", "L"}
    Private ReadOnly SubNames As String() = {"日本史", "世界史", "現代社会", "政治経済", "倫理"}

    ' Classification codes: d000 large (Lebel 3), dd00 middle (Lebel 2), others small (Lebel 1).
    Private ReadOnly BunruiCodes As Integer() = {1000, 1100, 1101, 1102, 1200, 1201, 2000, 2100, 2101}
    Private ReadOnly BunruiNames As String()() = {
        New String() {"原始・古代", "原始社会", "旧石器文化", "縄文文化", "律令国家", "大宝律令", "中世", "鎌倉幕府", "執権政治"},
        New String() {"古代文明", "オリエント", "メソポタミア文明", "エジプト文明", "地中海世界", "ローマ帝国", "近代ヨーロッパ", "市民革命", "フランス革命"},
        New String() {"現代の社会", "青年期", "自我の確立", "職業と生き方", "情報社会", "メディア・リテラシー", "国際社会", "地球環境", "温暖化対策"},
        New String() {"政治", "日本国憲法", "基本的人権", "平和主義", "国会と内閣", "議院内閣制", "経済", "市場経済", "需要と供給"},
        New String() {"源流思想", "ギリシア思想", "ソクラテス", "プラトン", "中国思想", "孔子", "日本の思想", "仏教の受容", "聖徳太子"}}

    Private Class Question
        Public FileID, MondaiID, NendoCode, ShikenID As Integer
        Public DaimonNo, NyushiInfo, Mondai, MondaiThema, MainMemo, ExtraMemo, ExamText, Answer As String
        Public Bunrui As Integer()
    End Class

    Function Main(ByVal args As String()) As Integer
        ' With MONO_IOMAP set (as the program runs), Mono writes a new file into an existing folder that differs
        ' only in case (WORD/Word, ICHITARO/Ichitaro), which spoils the layout: run again without it.
        If Environment.GetEnvironmentVariable("MONO_IOMAP") <> "" Then
            Dim psi As New Diagnostics.ProcessStartInfo("mono", String.Join(" ", ({Reflection.Assembly.GetExecutingAssembly().Location}).Concat(args).Select(Function(a) """" & a & """")))
            psi.UseShellExecute = False
            psi.EnvironmentVariables.Remove("MONO_IOMAP")
            Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
                p.WaitForExit()
                Return p.ExitCode
            End Using
        End If
        Dim target As String = Nothing, level As String = "normal", configured As Boolean = False, schemaPath As String = Nothing, succession As Boolean = False
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--configured" : configured = True
                Case "--succession" : succession = True
                Case "--schema" : i += 1 : schemaPath = args(i)
                Case "normal", "admin" : level = args(i)
                Case Else : target = args(i)
            End Select
            i += 1
        End While
        If target Is Nothing Then
            Console.Error.WriteLine("usage: mono Setup.exe <installFolder> [normal|admin] [--configured] [--succession] [--schema <schema.sql>]")
            Return 2
        End If

        Dim stubsDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        If schemaPath Is Nothing Then schemaPath = Path.Combine(Path.GetDirectoryName(stubsDir), "src", "Database", "schema.sql")
        If Not File.Exists(schemaPath) Then
            Console.Error.WriteLine("schema not found: " & schemaPath)
            Return 1
        End If

        Dim root As String = Path.GetFullPath(target).TrimEnd("/"c)
        If root.Split("/"c).Length < 3 Then
            Console.Error.WriteLine("refusing to use " & root & " as install folder")
            Return 1
        End If
        If Directory.Exists(root) Then Directory.Delete(root, True)

        Dim installDir As String = Path.Combine(root, "Program")
        Dim databaseDir As String = Path.Combine(root, "Database")
        Dim dataDir As String = Path.Combine(root, "Data")
        Dim sourceDir As String = Path.Combine(root, "Source")
        Dim tempDir As String = Path.Combine(root, "Template")
        For Each d As String In {installDir, databaseDir, dataDir, sourceDir, tempDir}
            Directory.CreateDirectory(d)
        Next

        WriteRegistry(installDir, databaseDir, dataDir, sourceDir, tempDir, level, configured)

        Dim schema As String = File.ReadAllText(schemaPath, Utf8)
        For s As Integer = 0 To Subs.Length - 1
            Dim qs As List(Of Question) = SampleQuestions(s)
            MakeDatabase(Path.Combine(databaseDir, "IndexTbl_" & Subs(s) & ".mdb"), schema, s, qs)
            If succession Then
                Dim plain As List(Of Question) = SampleQuestions(s)
                For Each q As Question In plain
                    q.MainMemo = ""
                    q.ExtraMemo = ""
                Next
                MakeDatabase(Path.Combine(databaseDir, "IndexTbl_" & Subs(s) & "_v101.mdb"), schema, s, plain)
            End If
            MakeDocuments(dataDir, s, qs)
            MakeDocuments(sourceDir, s, qs)
        Next
        MakeTemplates(tempDir)
        MakeProgramFiles(installDir, stubsDir)

        Console.WriteLine("Installed into " & root & " (user level " & level & If(configured, ", configured", "") & ")")
        Return 0
    End Function

    Private Sub WriteRegistry(ByVal installDir As String, ByVal databaseDir As String, ByVal dataDir As String, ByVal sourceDir As String,
                              ByVal tempDir As String, ByVal level As String, ByVal configured As Boolean)
        For Each hive As RegistryKey In {Registry.LocalMachine, Registry.CurrentUser}
            Try
                hive.DeleteSubKeyTree(REG_KEY)
            Catch ex As ArgumentException
            End Try
        Next
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(REG_KEY)
            k.SetValue("InstallDir", installDir)
            k.SetValue("DatabaseDir", databaseDir)
            k.SetValue("DataDir", dataDir)
            k.SetValue("SourceDir", sourceDir)
            k.SetValue("TempDir", tempDir)
            Using info As RegistryKey = k.CreateSubKey("INFO")
                info.SetValue("CompanyName", "Sample Publisher Ltd.")
                info.SetValue("ProductName", "CT2012Z1")
                info.SetValue("ProductVersion", "1.00")
                info.SetValue("UserName", "Sample User")
                info.SetValue("SerialNum", "0000-0000-0000-0000")
            End Using
        End Using
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_KEY)
            k.SetValue("UserLevel", level)
            If configured Then
                ' The values the first-run wizard writes with its defaults and Word chosen.
                k.SetValue("WpApp", "Word")
                k.SetValue("TestMakeOption", "Auto")
                k.SetValue("TestMakeRecord", "yes")
                k.SetValue("DefaultTemplate", "B5縦-無地.dot")
                k.SetValue("TestMondaiUnit", "1")
                k.SetValue("TestMondaiOrder", "0")
                k.SetValue("TestOutputInfo", "11111100000")
            End If
        End Using
    End Sub

    ' DaimonNo: year code, "000", subject letter, paper (1 main A, 2 main B, 3 supplementary A, 4 supplementary B),
    ' large-question digit. MondaiID: large-question digit, then two digits each for middle and small question.
    Private Function SampleQuestions(ByVal s As Integer) As List(Of Question)
        Dim qs As New List(Of Question)
        Dim texts As String()() = {
            New String() {"縄文時代の人々は土器を使い、狩猟・採集の生活を送った。",
                          "旧石器時代の遺跡から出土した石器の約80%が打製石器であった。",
                          "執権北条氏の政治について、[史料]を読んで答えよ。",
                          "大宝律令の制定により、律令国家の仕組みが整った。",
                          "律令制下の税制について述べた文として正しいものを選べ。",
                          "鎌倉幕府の成立と御家人について述べよ。"},
            New String() {"エジプト文明ではヒエログリフが用いられ、パピルスに記録が残された。",
                          "メソポタミア文明では人口の約90%が河川の流域に住んでいた。",
                          "フランス革命の人権宣言について、[史料]を読んで答えよ。",
                          "ローマ帝国の成立とその統治の仕組みについて述べよ。",
                          "地中海世界における交易と都市国家の発展を述べた文を選べ。",
                          "市民革命がヨーロッパ社会に与えた影響を述べよ。"},
            New String() {"職業選択と生き方について述べた文として適当なものを選べ。",
                          "青年期の自我の確立について、約70%の高校生が悩みを持つという調査がある。",
                          "地球温暖化対策の国際的な取り組みについて、[資料]を読んで答えよ。",
                          "メディア・リテラシーの意義について述べた文として正しいものを選べ。",
                          "情報社会における個人情報の保護について述べよ。",
                          "地球環境問題と国際社会の協力について述べよ。"},
            New String() {"日本国憲法の平和主義について述べた文として正しいものを選べ。",
                          "基本的人権の保障について、約60%の国民が関心を持つという調査がある。",
                          "需要と供給の関係について、[資料]を読んで答えよ。",
                          "議院内閣制の仕組みについて述べた文として適当なものを選べ。",
                          "国会と内閣の関係について述べよ。",
                          "市場経済の長所と短所について述べよ。"},
            New String() {"プラトンのイデア論について述べた文として正しいものを選べ。",
                          "ソクラテスの「無知の知」について、約50%の生徒が誤解しているという調査がある。",
                          "聖徳太子の十七条憲法について、[史料]を読んで答えよ。",
                          "孔子の説いた仁と礼について述べた文として適当なものを選べ。",
                          "中国思想の諸子百家について述べよ。",
                          "日本における仏教の受容について述べよ。"}}
        Dim n As String() = BunruiNames(s)
        ' FileID, MondaiID, year, ShikenID, paper, large question, theme, MainMemo, ExtraMemo, answer, classifications
        Dim rows As Object()() = {
            New Object() {1, 10100, 2011, 102, 2, 1, n(3), "頻出テーマ", "", "③", New Integer() {1102, 2101}},
            New Object() {1, 10200, 2011, 102, 2, 1, n(2), "", "", "①", New Integer() {1101}},
            New Object() {2, 20100, 2011, 102, 2, 2, n(8), "", "史料問題", "④", New Integer() {2101}},
            New Object() {3, 10100, 2011, 202, 4, 1, n(5), "要復習", "", "②", New Integer() {1201, 1101}},
            New Object() {4, 10100, 2005, 101, 1, 1, n(4), "", "", "②", New Integer() {1200}},
            New Object() {4, 10200, 2005, 101, 1, 1, n(7), "", "", "①", New Integer() {}}}
        For r As Integer = 0 To rows.Length - 1
            Dim o As Object() = rows(r)
            Dim year As Integer = CInt(o(2)), shiken As Integer = CInt(o(3)), id As Integer = CInt(o(1))
            Dim yearCode As Char = If(year >= 2008, ChrW(AscW("J"c) + year - 2008), ChrW(AscW("A"c) + year - 2000))
            Dim exam As String = If(shiken < 200, "本試験", "追試験")
            ' Only 日本史 and 世界史 have the A/B subjects.
            Dim ab As String = If(s > 1, "", If(shiken Mod 10 = 1, "A", "B"))
            qs.Add(New Question With {
                .FileID = CInt(o(0)), .MondaiID = id, .NendoCode = year, .ShikenID = shiken,
                .DaimonNo = yearCode & "000" & Subs(s) & o(4) & o(5),
                .NyushiInfo = year & "年 " & exam & " " & SubNames(s) & ab,
                .Mondai = "第" & (id \ 10000) & "問 問" & ((id \ 100) Mod 100),
                .MondaiThema = CStr(o(6)), .MainMemo = CStr(o(7)), .ExtraMemo = CStr(o(8)),
                .ExamText = texts(s)(r), .Answer = CStr(o(9)), .Bunrui = CType(o(10), Integer())})
        Next
        Return qs
    End Function

    Private Sub MakeDatabase(ByVal file As String, ByVal schema As String, ByVal s As Integer, ByVal qs As List(Of Question))
        Using conn As New SqliteConnection("Data Source=" & file & ";Version=3;")
            conn.Open()
            Using tx As SqliteTransaction = conn.BeginTransaction()
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = schema
                    cmd.ExecuteNonQuery()
                End Using
                For b As Integer = 0 To BunruiCodes.Length - 1
                    Dim code As Integer = BunruiCodes(b)
                    Dim lebel As Integer = If(code Mod 1000 = 0, 3, If(code Mod 100 = 0, 2, 1))
                    Dim name As String = BunruiNames(s)(b)
                    If lebel = 1 Then name = BunruiNames(s)(Array.IndexOf(BunruiCodes, (code \ 100) * 100)) & "／" & name
                    Exec(conn, "INSERT INTO BunruiIndex VALUES(@a,@b,@c,@d,@e,@f)", code, name, BunruiNames(s)(b), lebel,
                         (code \ 1000) * 1000, If(lebel = 3, CObj(DBNull.Value), (code \ 100) * 100))
                Next
                For Each q As Question In qs
                    Dim bu(4) As Object
                    For k As Integer = 0 To 4
                        bu(k) = If(k < q.Bunrui.Length, CObj(q.Bunrui(k)), DBNull.Value)
                    Next
                    Exec(conn, "INSERT INTO MainIndex VALUES(@a,@b,@c,@d,@e,@f,@g,@h,@i,@j,@k,@l,@m,@n,@o,@p)",
                         q.FileID, q.MondaiID, q.DaimonNo, q.NendoCode, q.ShikenID, q.NyushiInfo, q.Mondai, q.MondaiThema,
                         q.MainMemo, q.ExtraMemo, q.ExamText, bu(0), bu(1), bu(2), bu(3), bu(4))
                Next
                If s = 0 Then MakeHistory(conn, qs)
                tx.Commit()
            End Using
        End Using
    End Sub

    ' A few made tests of subject 1, as the make-test wizard records them (AddTestLogIndex): one TestID and time per
    ' test, SetName = TestID, FileNo = DaimonNo, MondaiNo = its last character, blank memo stored as " ".
    ' Two tests on 2012/10/01, one on 2012/10/05; each entry is a question index into qs.
    Private Sub MakeHistory(ByVal conn As SqliteConnection, ByVal qs As List(Of Question))
        Dim tests As Object()() = {
            New Object() {"2012/10/01 09:30:00", New Integer() {0, 2}},
            New Object() {"2012/10/01 14:00:00", New Integer() {4, 3}},
            New Object() {"2012/10/05 10:15:00", New Integer() {1, 5}}}
        Dim key As Integer = 0
        For t As Integer = 0 To tests.Length - 1
            For Each i As Integer In CType(tests(t)(1), Integer())
                Dim q As Question = qs(i)
                key += 1
                Exec(conn, "INSERT INTO TestLogIndex VALUES(@a,@b,@c,@d,@e,@f,@g,@h,@i,@j,@k,@l)",
                     key, t + 1, tests(t)(0), q.DaimonNo, q.MondaiID, CStr(q.NendoCode), q.NyushiInfo, q.Mondai,
                     q.DaimonNo.Substring(6), " ", If(q.MainMemo = "", " ", q.MainMemo), CStr(t + 1))
            Next
        Next
    End Sub

    Private Sub Exec(ByVal conn As SqliteConnection, ByVal sql As String, ByVal ParamArray values As Object())
        Using cmd As SqliteCommand = conn.CreateCommand()
            cmd.CommandText = sql
            For k As Integer = 0 To values.Length - 1
                cmd.Parameters.Add(New SqliteParameter("@" & ChrW(AscW("a"c) + k), values(k)))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Word-processor document: UTF-8 text, CRLF lines; bookmark NAME covers the text between [[NAME]] and [[/NAME]].
    Private Class DocWriter
        Private ReadOnly sb As New StringBuilder
        Private pending As String = ""
        Public Sub Mark(ByVal name As String)
            pending &= "[[" & name & "]][[/" & name & "]]"
        End Sub
        Public Sub Line(ByVal text As String)
            sb.Append(pending).Append(text).Append(vbCrLf)
            pending = ""
        End Sub
        Public Sub Heading(ByVal name As String)
            Line("[[" & name & "]]" & name & "[[/" & name & "]]")
        End Sub
        Public Overrides Function ToString() As String
            Return sb.ToString() & pending
        End Function
    End Class

    ' Per large question <D>: .doc/.jtd with 【問題】【解答】【解説】 and the a/b/c<MondaiID>a|b and
    ' a/b/c<digit>0000a|b marks around each part, a .txt (an .mp3 for the first paper's first question); per paper <P6>: answers <P6>0a, PDF, INFO page.
    Private Sub MakeDocuments(ByVal baseDir As String, ByVal s As Integer, ByVal qs As List(Of Question))
        Dim sb As String = Subs(s)
        For Each t As String In {"PDF", "TXT", "WORD", "Word", "ICHITARO", "Ichitaro", "INFO"}
            Directory.CreateDirectory(Path.Combine(baseDir, t, sb))
        Next
        Directory.CreateDirectory(Path.Combine(baseDir, "TXT", sb, "N000"))

        For Each daimon As String In qs.Select(Function(q) q.DaimonNo).Distinct()
            Dim part As List(Of Question) = qs.Where(Function(q) q.DaimonNo = daimon).ToList()
            Dim digit As String = daimon.Substring(6, 1)
            Dim doc As New DocWriter
            doc.Heading("【問題】")
            For Each letter As String In {"a", "b", "c"}
                If letter <> "a" Then doc.Line("")
                If letter = "b" Then doc.Heading("【解答】")
                If letter = "c" Then doc.Heading("【解説】")
                doc.Mark(letter & digit & "0000a")
                If letter = "a" Then doc.Line("第" & digit & "問　次の各問いに答えよ。")
                For Each q As Question In part
                    Dim no As String = "問" & ((q.MondaiID \ 100) Mod 100) & "　"
                    doc.Mark(letter & q.MondaiID & "a")
                    Select Case letter
                        Case "a" : doc.Line(no & q.ExamText)
                        Case "b" : doc.Line(no & q.Answer)
                        Case "c" : doc.Line(no & "正解は" & q.Answer & "。" & q.MondaiThema & "に関する基本事項を確認する問題である。")
                    End Select
                    doc.Mark(letter & q.MondaiID & "b")
                Next
                doc.Mark(letter & digit & "0000b")
            Next
            Dim y4 As String = daimon.Substring(0, 4)
            WriteText(Path.Combine(baseDir, "WORD", sb, y4, daimon & ".doc"), doc.ToString())
            WriteText(Path.Combine(baseDir, "Word", sb, y4, daimon & ".doc"), doc.ToString())
            WriteText(Path.Combine(baseDir, "ICHITARO", sb, y4, daimon & ".jtd"), doc.ToString())
            WriteText(Path.Combine(baseDir, "Ichitaro", sb, y4, daimon & ".jtd"), doc.ToString())
            Dim txt As New StringBuilder(part(0).NyushiInfo & vbCrLf)
            For Each q As Question In part
                txt.Append(q.Mondai & "　" & q.ExamText & vbCrLf)
            Next
            WriteText(Path.Combine(baseDir, "TXT", sb, y4, daimon & ".txt"), txt.ToString())
            If daimon.EndsWith("21") Then WriteBytes(Path.Combine(baseDir, "VOICE", sb, y4, daimon & ".mp3"), SilentMp3())
        Next

        For Each paper As String In qs.Select(Function(q) q.DaimonNo.Substring(0, 6)).Distinct()
            Dim part As List(Of Question) = qs.Where(Function(q) q.DaimonNo.StartsWith(paper)).ToList()
            Dim y4 As String = paper.Substring(0, 4)
            Dim ans As New DocWriter
            ans.Heading("【解答】")
            ans.Line(part(0).NyushiInfo & "　解答")
            For Each q As Question In part
                ans.Line(q.Mondai & "　" & q.Answer)
            Next
            WriteText(Path.Combine(baseDir, "WORD", sb, y4, paper & "0a.doc"), ans.ToString())
            WriteText(Path.Combine(baseDir, "Word", sb, y4, paper & "0a.doc"), ans.ToString())
            WriteText(Path.Combine(baseDir, "ICHITARO", sb, y4, paper & "0a.jtd"), ans.ToString())
            WriteText(Path.Combine(baseDir, "Ichitaro", sb, y4, paper & "0a.jtd"), ans.ToString())
            WriteBytes(Path.Combine(baseDir, "PDF", sb, y4, paper & "0.pdf"), MinimalPdf("Exam paper " & paper & "0"))
            WriteText(Path.Combine(baseDir, "INFO", sb, y4, paper & "0.htm"),
                      Html(part(0).NyushiInfo, "<p>" & part(0).NyushiInfo & "の出題情報（" & part.Count & "問）</p>"))
        Next
    End Sub

    ' Templates (empty documents) and their preview bitmaps.
    Private Sub MakeTemplates(ByVal tempDir As String)
        For Each name As String In {"B5縦-無地", "A4縦-2段"}
            WriteText(Path.Combine(tempDir, "Word", name & ".dot"), "")
            WriteText(Path.Combine(tempDir, "WORD", name & ".dot"), "")
            WriteText(Path.Combine(tempDir, "Ichitaro", name & ".jtt"), "")
            WriteText(Path.Combine(tempDir, "ICHITARO", name & ".jtt"), "")
            WriteBytes(Path.Combine(tempDir, name & ".bmp"), BlankBmp(120, 170))
        Next
        WriteBytes(Path.Combine(tempDir, "カスタム設定.bmp"), BlankBmp(120, 170))
        ' The program loads these as "<TempDir>\<name>.bmp". MONO_IOMAP maps "\" for System.IO only, not for the
        ' native image loader behind Image.FromFile, so each bitmap is also linked under that literal name.
        For Each bmp As String In Directory.GetFiles(tempDir, "*.bmp")
            Mono.Unix.Native.Syscall.symlink(bmp, tempDir & "\" & Path.GetFileName(bmp))
        Next
    End Sub

    Private Sub MakeProgramFiles(ByVal installDir As String, ByVal stubsDir As String)
        Directory.CreateDirectory(Path.Combine(installDir, "Utilities"))
        WriteText(Path.Combine(installDir, "HtmlFiles", "first.htm"), Html("はじめに", "<p>CT2012Z1 の使い方の入口です。</p><p><a href=""tutorial/index.htm"">チュートリアル</a></p>"))
        WriteText(Path.Combine(installDir, "HtmlFiles", "tutorial", "index.htm"), Html("チュートリアル", "<p>問題を検索し、トレイに入れてテストを作成します。</p>"))
        WriteBytes(Path.Combine(installDir, "ManualCT12.pdf"), MinimalPdf("CT2012Z1 manual"))
        For Each tool As String In {"CTRegTool", "CT2012CopyTool"}
            Dim built As String = Path.Combine(stubsDir, tool, "bin", "Debug", "net48")
            For Each f As String In {tool & ".exe", tool & ".exe.config"}
                If File.Exists(Path.Combine(built, f)) Then File.Copy(Path.Combine(built, f), Path.Combine(installDir, f), True)
            Next
        Next
    End Sub

    Private Function Html(ByVal title As String, ByVal body As String) As String
        Return "<html><head><meta charset=""utf-8""><title>" & title & "</title></head><body><h1>" & title & "</h1>" & body & "</body></html>" & vbCrLf
    End Function

    Private Sub WriteText(ByVal file As String, ByVal text As String)
        WriteBytes(file, Utf8.GetBytes(text))
    End Sub

    Private Sub WriteBytes(ByVal file As String, ByVal data As Byte())
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, data)
    End Sub

    ' One A4 page with one line of ASCII text.
    Private Function MinimalPdf(ByVal text As String) As Byte()
        Dim content As String = "BT /F1 18 Tf 72 770 Td (" & text & ") Tj ET"
        Dim objs As String() = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
        Dim sb As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For k As Integer = 0 To objs.Length - 1
            offsets.Add(sb.Length)
            sb.Append((k + 1) & " 0 obj" & vbLf & objs(k) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = sb.Length
        sb.Append("xref" & vbLf & "0 " & (objs.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Integer In offsets
            sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        sb.Append("trailer" & vbLf & "<< /Size " & (objs.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return Encoding.ASCII.GetBytes(sb.ToString())
    End Function

    ' A quarter second of silence: MPEG-1 Layer III frames (128 kbit/s, 44.1 kHz) with empty audio data.
    Private Function SilentMp3() As Byte()
        Dim data(417 * 10 - 1) As Byte
        For f As Integer = 0 To 9
            data(f * 417) = &HFF : data(f * 417 + 1) = &HFB : data(f * 417 + 2) = &H90 : data(f * 417 + 3) = &H64
        Next
        Return data
    End Function

    ' White 24-bit bitmap.
    Private Function BlankBmp(ByVal w As Integer, ByVal h As Integer) As Byte()
        Dim stride As Integer = (w * 3 + 3) And Not 3
        Using ms As New MemoryStream, bw As New BinaryWriter(ms)
            bw.Write(New Byte() {66, 77}) : bw.Write(54 + stride * h) : bw.Write(0) : bw.Write(54)
            bw.Write(40) : bw.Write(w) : bw.Write(h) : bw.Write(CShort(1)) : bw.Write(CShort(24)) : bw.Write(0)
            bw.Write(stride * h) : bw.Write(2835) : bw.Write(2835) : bw.Write(0) : bw.Write(0)
            Dim px(stride * h - 1) As Byte
            For k As Integer = 0 To px.Length - 1
                px(k) = 255
            Next
            bw.Write(px)
            bw.Flush()
            Return ms.ToArray()
        End Using
    End Function

End Module
