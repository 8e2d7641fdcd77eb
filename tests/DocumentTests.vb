Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Xunit

' Opening documents and outside programs and the system information report, from a
' shown frmMain on the sample install. What the desktop opener was handed is read from the stand-in opener's
' record; what the word processor built is read from the window it shows (caption and text).
Public Class DocumentTests
    Implements IDisposable

    ''' <summary>
    ''' Path the recording opener writes to. The constructor names it in XDG_OPEN_LOG and deletes
    ''' it, so Opened sees only what the current test handed over.
    ''' </summary>
    Private ReadOnly m_log As String = Path.Combine(Path.GetTempPath(), "ct2012z1-tests", "xdg-open.log")
    Private ReadOnly m_form As frmMain

    ''' <summary>
    ''' The log is deleted and the variable set before ShowMain, so anything the form hands to the
    ''' opener from then on lands in this test's log.
    ''' </summary>
    Public Sub New()
        SampleInstall.Install("1")
        ' The recording opener, whatever opener the machine has.
        Dim sOpener As String = Path.Combine(RepoDir, "stubs", "opener")
        ' xUnit builds a new instance for each test. Without this check, PATH would gain one more
        ' copy of the folder every time.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(sOpener & ":") Then
            Environment.SetEnvironmentVariable("PATH", sOpener & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", m_log)
        File.Delete(m_log)
        m_form = ShowMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot, because closing a form removes it from OpenForms while the loop
        ' runs. Word processor windows a test left open are closed here, before the main form
        ' goes.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f IsNot m_form Then f.Close()
        Next
        m_form.Dispose()
    End Sub

    Private Sub Click(ByVal sHandler As String)
        ' Calls the named handler as a menu or button would, with a Nothing sender and
        ' EventArgs.Empty.
        CallPrivate(m_form, sHandler, Nothing, EventArgs.Empty)
    End Sub

    Private Function Opened() As String()
        ' No log file means nothing was opened since the constructor deleted it, so the result is
        ' an empty array rather than an exception.
        Return If(File.Exists(m_log), File.ReadAllLines(m_log), New String() {})
    End Function

    ' The text of the word processor's window with this caption (the window is closed).
    Private Function WpWindow(ByVal sCaption As String, Optional ByRef iCaret As Integer = 0) As String
        ' Single throws unless exactly one window has this caption. Closing the window below lets
        ' a later click that opens the same document be read the same way. Closing the view also
        ' sets the application's Visible to False, so the next open shows a fresh window.
        Dim f As Form = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Text = sCaption)
        ' The window holds one TextBox. Its SelectionStart is where the view put the caret: Word's
        ' selection start, or Ichitaro's cursor.
        Dim t As TextBox = CType(f.Controls(0), TextBox)
        iCaret = t.SelectionStart
        ' Text and caret are read before Close, since the close handler drops the view's
        ' references to the form and box.
        WpWindow = t.Text
        f.Close()
    End Function

    ' A sample document's text from its 【問題】 mark up to its 【解答】 mark.
    Private Shared Function ProblemPart(ByVal sFile As String) As String
        ' The bookmark markers are stripped the way the document loader strips them, so the text
        ' matches what the window shows. If either mark is missing, IndexOf gives -1 and Substring
        ' throws.
        Dim s As String = Regex.Replace(File.ReadAllText(sFile), "\[\[/?[^\[\]]+\]\]", "")
        Dim a As Integer = s.IndexOf("【問題】")
        Return s.Substring(a, s.IndexOf("【解答】") - a)
    End Function

    <Fact>
    Public Sub ResultRowHandsPdfTextAndAnalysisToOpenerAndEnablesButtonsForExistingFiles()
        m_form.grdResult.CurrentCell = New DataGridCell(0, 1)   ' M000H21
        ' Lets the grid's pending current-cell events run, so the button states are those of the
        ' new row.
        Application.DoEvents()
        Assert.True(m_form.btnShowPDF.Enabled AndAlso m_form.btnShowText.Enabled AndAlso m_form.btnShowWpAppAll.Enabled AndAlso
                    m_form.btnShowWpApp.Enabled AndAlso m_form.btnShowWpAppAns.Enabled AndAlso m_form.btnShowWpAppExp.Enabled AndAlso
                    m_form.btnShowInfo.Enabled)
        ' The sample has this row's sound file; the button stays hidden, as the code sets.
        Assert.True(File.Exists(DataPath("Data", "VOICE", "H", "M000", "M000H21.mp3")))
        Assert.False(m_form.btnListenSound.Visible)

        m_form.btnShowPDF.PerformClick()
        m_form.btnShowText.PerformClick()
        m_form.btnShowInfo.PerformClick()
        ' Order follows the clicks. The PDF and the info page are looked up under the H20 name,
        ' while the text file uses the row's own H21 name.
        Assert.Equal({DataPath("Data", "PDF", "H", "M000", "M000H20.pdf"), DataPath("Data", "TXT", "H", "M000", "M000H21.txt"),
                      DataPath("Data", "INFO", "H", "M000", "M000H20.htm")}, Opened())
    End Sub

    <Fact>
    Public Sub ResultRowOpensQuestionAnswersExplanationAndAllPartsInWord()
        m_form.grdResult.CurrentCell = New DataGridCell(0, 1)
        Application.DoEvents()
        ' The window shows text without markers, so the file is compared in the same form.
        Dim sDoc As String = Regex.Replace(File.ReadAllText(DataPath("Data", "WORD", "H", "M000", "M000H21.doc")), "\[\[/?[^\[\]]+\]\]", "")

        m_form.btnShowWpApp.PerformClick()
        Assert.Equal(sDoc, WpWindow("M000H21.doc - Word"))

        Dim iCaret As Integer
        m_form.btnShowWpAppExp.PerformClick()
        Assert.Equal(sDoc, WpWindow("M000H21.doc - Word", iCaret))
        ' The explanation button reopens the same document and puts the selection at 【解説】.
        Assert.Equal(sDoc.IndexOf("【解説】"), iCaret)

        m_form.btnShowWpAppAns.PerformClick()
        Assert.StartsWith("【解答】" & vbCrLf & "2011年 本試験 日本史B　解答", WpWindow("M000H20a.doc - Word"))

        m_form.btnShowWpAppAll.PerformClick()
        ' The all-parts button builds a new document. Each application counts its new documents
        ' from 1, so it is 文書1. The document holds a header and then each problem part, each
        ' followed by CRLF.
        Assert.Equal("M000H20" & vbCrLf & "2011年 本試験 日本史B" & vbCrLf & vbCrLf &
                     ProblemPart(DataPath("Data", "WORD", "H", "M000", "M000H21.doc")) & vbCrLf &
                     ProblemPart(DataPath("Data", "WORD", "H", "M000", "M000H22.doc")) & vbCrLf, WpWindow("文書1 - Word"))
    End Sub

    <Fact>
    Public Sub TrayRowOpensItsOwnFilesFromItsMenuAndIchitaroWhenChosen()
        Assert.True(CBool(CallPrivate(m_form, "SetTestTrayFromResult", 3)))   ' M000H41, the tray's current row
        ' Switches the subject's word processor, so the Wp menu items drive Ichitaro instead of
        ' Word.
        pb_typSubject.sWpApp = WPAPP_ICHITARO

        Click("conMenuWel_PDF_Click")
        Assert.Equal({DataPath("Data", "PDF", "H", "M000", "M000H40.pdf")}, Opened())

        Dim iCaret As Integer
        Click("conMenuWel_WpExp_Click")
        Dim sDoc As String = WpWindow("M000H41.jtd - 一太郎", iCaret)
        Assert.Equal(sDoc.IndexOf("【解説】"), iCaret)

        Click("conMenuWel_WpAll_Click")
        Assert.Equal("M000H40" & vbCrLf & "2011年 追試験 日本史B" & vbCrLf & vbCrLf &
                     ProblemPart(DataPath("Data", "ICHITARO", "H", "M000", "M000H41.jtd")) & vbCrLf, WpWindow("文書1 - 一太郎"))
    End Sub

    <Fact>
    Public Sub MissingFileDisablesItsButtonAndOpeningItNamesTheFile()
        ' The file goes before the row is chosen, so the button state is computed with it missing.
        File.Delete(DataPath("Data", "PDF", "H", "F000", "F000H10.pdf"))
        m_form.grdResult.UnSelect(m_form.grdResult.CurrentRowIndex)   ' as the paging buttons do before a move
        m_form.grdResult.CurrentCell = New DataGridCell(4, 1)   ' F000H11
        Application.DoEvents()
        Assert.False(m_form.btnShowPDF.Enabled)
        Assert.True(m_form.btnShowText.Enabled)

        Using a As New MsgBoxAnswerer()
            ' The message shows the path with backslashes under the subject's document folder.
            ' Returning False goes with nothing reaching the opener.
            Assert.False(CBool(CallPrivate(m_form, "OpenFilePDF", m_form.grdResult, True)))
            Assert.Equal({"指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & pb_typSubject.sTestDocDir & "\PDF\H\F000\F000H10.pdf"}, a.Texts)
        End Using
        Assert.Empty(Opened())
    End Sub

    <Fact>
    Public Sub FileMenuDialogsStartInTheirFoldersAndHandTheChosenFileToOpener()
        ' One entry per dialog shown: its start folder, its preset name, and how many files its
        ' first filter pattern finds there.
        Dim dirs As New List(Of String), names As New List(Of String), listed As New List(Of Integer)
        Dim sPick As String = DataPath("Data", "PDF", "H", "M000", "M000H20.pdf")
        ' Picks the file in the open dialog as a user would type it and press Open.
        Using t As New Timer With {.Interval = 100}
            ' The timer ticks inside each modal dialog's message loop.
            AddHandler t.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                                   ' Ticks between dialogs find no modal form and do nothing.
                                   If f Is Nothing Then Return
                                   dirs.Add(m_form.OpenFileDialog.InitialDirectory)
                                   names.Add(m_form.OpenFileDialog.FileName)
                                   ' The files its filter lists, matched by case as Mono's dialog matches them.
                                   listed.Add(Directory.GetFiles(dirs.Last().Replace("\", "/"), m_form.OpenFileDialog.Filter.Split("|"c)(1), SearchOption.AllDirectories).Length)
                                   ' The active control of the dialog is its file name box.
                                   f.ActiveControl.Text = sPick
                                   CType(f.AcceptButton, IButtonControl).PerformClick()
                               End Sub
            t.Start()
            For Each sMenu As String In {"MenuFOpenPDF_Click", "MenuFOpenWord_Click", "MenuFOpenIchitaro_Click", "MenuFOpenText_Click", "MenuFOpenLib_Click"}
                Click(sMenu)
            Next
        End Using
        Dim sData As String = pb_typSubject.sTestDocDir & "\"
        ' One folder per menu in click order. The library dialog starts in the install folder's
        ' Utilities.
        Assert.Equal({sData & "PDF\H", sData & "Word\H", sData & "Ichitaro\H", sData & "TXT\H", pb_typSubject.sInstallDir & "\Utilities"}, dirs)
        ' Each dialog starts with an empty name, so an earlier pick does not carry over.
        Assert.Equal(Enumerable.Repeat("", 5), names)
        ' Only the four data folders are checked for matching files. The Utilities count is left
        ' out.
        Assert.DoesNotContain(0, listed.Take(4))
        Assert.Equal(Enumerable.Repeat(sPick, 5), Opened())
    End Sub

    <Fact>
    Public Sub ClosingSavesTheUnlockedSimpleDisplay()
        m_form.grdResult.UnSelect(m_form.grdResult.CurrentRowIndex)   ' as the paging buttons do before a move
        m_form.grdResult.CurrentCell = New DataGridCell(1, 1)
        Application.DoEvents()
        ' Unlocks the simple display so its text can be edited and is saved on close.
        m_form.btnLockKaniHyouji.PerformClick()
        m_form.txtKaniHyouji.Text = "書き換えた問題文"
        m_form.Close()
        ' The closing sets this global. Left set, the next form would start as if it were closing.
        pb_bClosingForm = False   ' the program's global, set by the closing; the next form starts without it

        ' A new form reads back the saved text for the same row.
        Using f As New frmMain()
            f.Show()
            f.grdResult.UnSelect(f.grdResult.CurrentRowIndex)   ' as the paging buttons do before a move
            f.grdResult.CurrentCell = New DataGridCell(1, 1)
            Application.DoEvents()
            Assert.Equal("書き換えた問題文", f.txtKaniHyouji.Text)
        End Using

        ' A save that fails (the database file has gone) is reported.
        Using f As New frmMain(), a As New MsgBoxAnswerer()
            f.Show()
            Application.DoEvents()
            f.btnLockKaniHyouji.PerformClick()
            f.txtKaniHyouji.Text = "保存できない問題文"
            ' With the database moved away, the save on close fails. It must be reported exactly
            ' once.
            File.Move(DataPath("Database", "IndexTbl_H.mdb"), DataPath("Database", "moved.mdb"))
            f.Close()
            pb_bClosingForm = False
            Assert.Single(a.Texts, Function(s) s.StartsWith("frmMain:frmMain_FormClosing："))
        End Using
    End Sub

    <Fact>
    Public Sub HelpPagesAndManualGoToOpenerAndMissingPagesAreNamed()
        Click("MenuHAtFirst_Click")
        Click("MenuHTut_Click")
        Click("MenuHPDFManual_Click")
        ' The opener receives these paths with forward slashes.
        Dim sProgram As String = pb_typSubject.sInstallDir.Replace("\", "/")
        Assert.Equal({sProgram & "/HtmlFiles/first.htm", sProgram & "/HtmlFiles/tutorial/index.htm", sProgram & "/ManualCT12.pdf"}, Opened())

        ' The search tips page ships beside the program; the test host's folder (StartupPath here) has none.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(New Uri(GetType(frmMain).Assembly.CodeBase).LocalPath), "Files", "search_tips.htm")))
        ' Deleting first.htm makes the At First menu report it missing. The help button looks
        ' under StartupPath, which has no search tips page.
        File.Delete(DataPath("Program", "HtmlFiles", "first.htm"))
        Using a As New MsgBoxAnswerer()
            Click("MenuHAtFirst_Click")
            Click("btnGoHelp_Click")
            Assert.Equal({"ファイル（first.htm）が見つかりません",
                          "ヘルプファイルが見つかりません" & vbCrLf & vbCrLf & Application.StartupPath & "\Files\search_tips.htm"}, a.Texts)
        End Using
        ' Neither failure reaches the opener; only the first three opens are logged.
        Assert.Equal(3, Opened().Length)
    End Sub

    <Fact>
    Public Sub InstallDataCancelledKeepsTheProgramAndStartsNoCopyTool()
        ' The answerer presses Cancel, so no copy tool runs and the program stays open.
        Using a As New MsgBoxAnswerer(DialogResult.Cancel)
            Click("MenuTInstData_Click")
            Assert.Equal({"問題のインストールを行うためには一度プログラムを終了します。"}, a.Texts)
        End Using
        Assert.False(File.Exists(DataPath("Program", "CT2012CopyTool.log")))
        Assert.True(m_form.Visible)
    End Sub

    <Fact>
    Public Sub SystemInfoReportHoldsThisMachinesProcessorAndMemory()
        Dim sReport As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "センターTen2012システム情報.txt")
        ' Deleted first, so the file read below is this run's report.
        File.Delete(sReport)
        Using a As New MsgBoxAnswerer()
            Click("MenuHSystemInfo_Click")
            Assert.StartsWith("システム情報を取得しました。", a.Texts.Last())
        End Using
        Dim s As String = File.ReadAllText(sReport, Text.Encoding.GetEncoding("shift_jis"))
        ' The processor caption comes from /proc/cpuinfo's model name. When there is none, an
        ' empty caption is expected.
        Dim model As Match = Regex.Match(File.ReadAllText("/proc/cpuinfo"), "^model name\s*:\s*(.*)$", RegexOptions.Multiline)
        Assert.Contains("■CPU" & vbCrLf & "CreationClassName:Win32_Processor" & vbCrLf & "MaxClockSpeed:", s)
        Assert.Contains("Caption:" & If(model.Success, model.Groups(1).Value.Trim(), "") & vbCrLf, s)
        ' The report gives total physical memory in bytes, as ComputerInfo gives it.
        Assert.Contains("■メモリ" & vbCrLf & "合計物理メモリ:" & New Microsoft.VisualBasic.Devices.ComputerInfo().TotalPhysicalMemory & "バイト", s)
    End Sub

End Class
