Imports System.IO
Imports Xunit

' The history tree and the history CSV, on the sample install's history of subject 1 (stubs/Setup):
' 2012/10/01 set "1" (M000H21/10100, M000H22/20100) and set "2" (F000H11/10100, M000H41/10100),
' 2012/10/05 set "3" (M000H21/10200, F000H11/10200). Each test starts the main window as the program does.
Public Class HistoryTests

    Private Shared Function Start() As frmMain
        ' Callers own the returned window and dispose it with Using. The tree is fully expanded so
        ' the date, set and question levels are all open.
        SampleInstall.Install("1")
        Dim f As frmMain = ShowMain()
        f.tvHistory.ExpandAll()
        Return f
    End Function

    ' What a mouse press on the node sets (tvHistory_MouseDown), before the context menu or a double-click.
    Private Shared Sub Pick(ByVal f As frmMain, ByVal node As TreeNode)
        ' Both fields are set directly instead of simulating the press. FullPath joins the node
        ' texts with the tree's PathSeparator.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(frmMain).GetField("pv_TvnSelectedNode", flags).SetValue(f, node)
        GetType(frmMain).GetField("pv_sTvFullPath", flags).SetValue(f, node.FullPath)
    End Sub

    Private Shared Sub Menu(ByVal f As frmMain, ByVal handler As String)
        ' Handlers are called with a Nothing sender and empty args, then the queue is pumped.
        CallPrivate(f, handler, Nothing, EventArgs.Empty)
        Application.DoEvents()
    End Sub

    Private Shared Function Tray(ByVal f As frmMain) As DataTable
        ' The tray's bound table, read in table order.
        Return CType(f.grdWel.DataSource, DataSet).Tables(f.grdWel.DataMember)
    End Function

    Private Shared Function History() As HistoryIndex()
        ' An empty string from GetAllHistory means success, and the rows come back through the
        ' ByRef argument.
        Dim rows As HistoryIndex() = Nothing
        Assert.Equal("", GetAllHistory(rows, ""))
        Return rows
    End Function

    Private Shared Function Rows(ByVal sDate As String, ByVal sSetName As String) As Integer
        ' "/" in a custom date format is the culture's date separator, so the match needs a
        ' culture whose separator is "/".
        Return History().Count(Function(h) h.dateDate.ToString("yyyy/MM/dd") = sDate AndAlso h.sSetName = sSetName)
    End Function

    <Fact>
    Public Sub TreeIsBuiltFromTheHistoryRows()
        Using f As frmMain = Start()
            Dim tv As TreeView = f.tvHistory
            ' Dates form the top level and sets the second. Each question node's text joins the
            ' title, question, file number and MondaiID with "|".
            Assert.Equal({"2012/10/01", "2012/10/05"}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"1", "2"}, tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"2011年 本試験 日本史B|第1問 問1|M000H21|10100", "2011年 本試験 日本史B|第2問 問1|M000H22|20100"},
                         tv.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal(2, tv.Nodes(1).Nodes(0).Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub QuestionsGoIntoTheTrayWithTheirData_DuplicatesAreRefused()
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.OK)
            Dim tv As TreeView = f.tvHistory
            ' The set "2" through the context menu: both questions, with what the database holds for them.
            Pick(f, tv.Nodes(0).Nodes(1))
            Menu(f, "conMenuTrVw_Kakunou_Click")
            Dim t As DataTable = Tray(f)
            Assert.Equal(2, t.Rows.Count)
            ' The tray columns run check, title, question, memo and so on. Index 10 is FileID, 11
            ' MondaiID, 12 the file number and 13 the year.
            Assert.Equal({"True", "2005年 本試験 日本史A", "第1問 問1", " ", "律令国家", "律令国家", "", "", "", "", "4", "10100", "F000H11", "2005", " "},
                         t.Rows(0).ItemArray.Select(Function(o) CStr(o)))
            Assert.Equal("要復習", t.Rows(1)(3))
            ' New questions raise no message.
            Assert.Empty(a.Texts)
            ' The set again: nothing new, one message.
            Menu(f, "conMenuTrVw_Kakunou_Click")
            Assert.Equal(2, t.Rows.Count)
            Assert.Equal({"重複している問題があります。" & vbCrLf & "重複していない問題のみ追加します。"}, a.Texts)
            ' A double-click on a question already there.
            Pick(f, tv.Nodes(0).Nodes(1).Nodes(1))
            ' The double-click on a question that is already there gives its own single message.
            Menu(f, "tvHistory_DoubleClick")
            Assert.Equal("すでに追加されています", a.Texts.Last())
            ' The whole date: the two questions of set "1" are added, the duplicates are not.
            Pick(f, tv.Nodes(0))
            Menu(f, "conMenuTrVw_Kakunou_Click")
            ' The date node adds set "1"'s FileIDs 1 and 2 after set "2"'s 4 and 3, and skips the
            ' duplicates.
            Assert.Equal({"4", "3", "1", "2"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(10))))
            ' A double-click on a new question adds it alone.
            Pick(f, tv.Nodes(1).Nodes(0).Nodes(0))
            Menu(f, "tvHistory_DoubleClick")
            ' The set's first question is 1/10200, appended as row 4.
            Assert.Equal("10200", t.Rows(4)(11))
        End Using
    End Sub

    <Fact>
    Public Sub QuestionsSentToATrayClearedWithARowSelectedAreAllShown()
        ' Yes answers the clear confirmation.
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.Yes)
            Pick(f, f.tvHistory.Nodes(0))
            Menu(f, "conMenuTrVw_Kakunou_Click")
            ' Row 3 is selected before the clear, so a selection index beyond the new rows could
            ' remain.
            f.grdWel.Select(3)
            Menu(f, "btnWelClear_Click")
            ' The set "3", two questions, into the cleared tray: the grid shows both, and the tray's own
            ' selection check gives no error box.
            Pick(f, f.tvHistory.Nodes(1))
            ' Set "3"'s two questions, M000H21/10200 and F000H11/10200, are added to the cleared
            ' tray.
            CallPrivate(f, "conMenuTrVw_Kakunou_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, f.grdWel.VisibleRowCount)
            ' Called directly with a row index; no box beyond the clear confirmation may appear.
            CallPrivate(f, "IsOtherSelectedTray", 1)
            Assert.Equal({"トレイにある問題を削除しますか？"}, a.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub RenamingASetRenamesItInTheDatabase_ANameUsedThatDayIsRefused()
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.OK)
            Dim tv As TreeView = f.tvHistory
            Dim setNode As TreeNode = tv.Nodes(0).Nodes(0)
            Pick(f, setNode)
            ' The label edit is driven by calling both handlers with the event args a real edit
            ' carries.
            CallPrivate(f, "tvHistory_BeforeLabelEdit", tv, New NodeLabelEditEventArgs(setNode))
            CallPrivate(f, "tvHistory_AfterLabelEdit", tv, New NodeLabelEditEventArgs(setNode, "小テスト"))
            ' Both history rows of the set take the new name.
            Assert.Equal(2, Rows("2012/10/01", "小テスト"))
            Assert.Equal(0, Rows("2012/10/01", "1"))
            ' The tree is rebuilt, so the node is fetched again from the new tree.
            CallPrivate(f, "SetHistoryTree")
            tv.ExpandAll()
            ' Set "2" may not take the same name on that day.
            setNode = tv.Nodes(0).Nodes(1)
            Pick(f, setNode)
            CallPrivate(f, "tvHistory_BeforeLabelEdit", tv, New NodeLabelEditEventArgs(setNode))
            CallPrivate(f, "tvHistory_AfterLabelEdit", tv, New NodeLabelEditEventArgs(setNode, "小テスト"))
            Assert.Equal({"同日、同名の名前がすでに登録されています"}, a.Texts)
            ' The refused rename leaves set "2"'s two rows under their old name.
            Assert.Equal(2, Rows("2012/10/01", "2"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRemovesTheQuestionSetOrDate()
        ' Cancel shows the confirmation and deletes nothing, leaving all six rows.
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.Cancel)
            Dim tv As TreeView = f.tvHistory
            Pick(f, tv.Nodes(0).Nodes(0).Nodes(0))
            Menu(f, "conMenuTrVw_DeleteNode_Click")
            Assert.Equal({"指定した履歴を削除してよろしいですか？"}, a.Texts)
            Assert.Equal(6, History().Length)
            a.Answer = DialogResult.OK
            ' A question of set "1".
            Menu(f, "conMenuTrVw_DeleteNode_Click")
            Assert.Equal({"M000H22"}, History().Where(Function(h) h.sSetName = "1").Select(Function(h) h.sFileNo))
            Assert.Equal(1, tv.Nodes(0).Nodes(0).Nodes.Count)
            ' Set "1", the first of its date: the date stays with set "2".
            Pick(f, tv.Nodes(0).Nodes(0))
            ' Set "2" still lives under that date, so the date node stays.
            Menu(f, "conMenuTrVw_DeleteNode_Click")
            Assert.Equal(0, Rows("2012/10/01", "1"))
            Assert.Equal({"2012/10/01", "2012/10/05"}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"2"}, tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' The date 2012/10/05.
            Pick(f, tv.Nodes(1))
            ' Deleting the date removes set "3"'s two rows, leaving set "2"'s.
            Menu(f, "conMenuTrVw_DeleteNode_Click")
            Assert.Equal(2, History().Length)
            Assert.Equal({"2012/10/01"}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ExportThenImportGivesTheSameSetsUnderNewKeys()
        Dim csv As String = SampleInstall.DataPath("history.csv")
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.OK), d As New FileDialogAnswerer
            ' A memo with quotes (and a comma after one) comes back as it was.
            Sql(DataPath("Database", "IndexTbl_H.mdb"), "UPDATE TestLogIndex SET TestMemo=? WHERE TestKey=1", "「""要注意"", 再出題」")
            f.SaveFileDialog.FileName = csv
            Menu(f, "btnExpHistry_Click")
            Assert.True(File.Exists(csv))
            f.OpenFileDialog.FileName = csv
            Menu(f, "MenuTHistoryImp_Click")
            Assert.Empty(a.Texts)
            Dim h As HistoryIndex() = History()
            ' The import adds the six rows again instead of merging them.
            Assert.Equal(12, h.Length)
            ' New rows get TestKeys 7 to 12 after the existing six, and sets 4 to 6, two rows
            ' each, after the existing three.
            Assert.Equal({7, 8, 9, 10, 11, 12}, h.Skip(6).Select(Function(x) x.iTestKey))
            Assert.Equal({4, 4, 5, 5, 6, 6}, h.Skip(6).Select(Function(x) x.iTestID))
            For i As Integer = 0 To 5
                Assert.Equal(h(i).dateDate, h(i + 6).dateDate)
                Assert.Equal(h(i).sSetName, h(i + 6).sSetName)
                Assert.Equal(h(i).sFileNo & h(i).sMondaiID & h(i).sNyushiInfo & h(i).sTestMemo, h(i + 6).sFileNo & h(i + 6).sMondaiID & h(i + 6).sNyushiInfo & h(i + 6).sTestMemo)
            Next
            ' The tree is rebuilt with the imported tests.
            Assert.Equal(12, f.tvHistory.Nodes.Cast(Of TreeNode).Sum(Function(d1) d1.Nodes.Cast(Of TreeNode).Sum(Function(s) s.Nodes.Count)))
        End Using
    End Sub

    <Fact>
    Public Sub ImportAndExportRefuseOtherSubjectsNonHistoryAndWrongExtensions()
        Using f As frmMain = Start(), a As New MsgBoxAnswerer(DialogResult.OK), d As New FileDialogAnswerer
            Dim other As String = SampleInstall.DataPath("other.csv"), notHistory As String = SampleInstall.DataPath("list.csv")
            ' An empty return means the export succeeded.
            Assert.Equal("", ExportHistory(other))
            ' Every "000H" is replaced with "000W" in the file numbers, so the file no longer
            ' matches the current subject.
            File.WriteAllText(other, File.ReadAllText(other, Text.Encoding.Default).Replace("000H", "000W"), Text.Encoding.Default)
            File.WriteAllText(notHistory, "FileNo,Mondai" & vbCrLf & "M000H21,1" & vbCrLf, Text.Encoding.Default)
            ' The same content with a .txt name, to test the extension check.
            File.Copy(other, SampleInstall.DataPath("history.txt"))
            For Each file As String In {other, notHistory, SampleInstall.DataPath("history.txt")}
                f.OpenFileDialog.FileName = file
                Menu(f, "MenuTHistoryImp_Click")
            Next
            f.SaveFileDialog.FileName = SampleInstall.DataPath("export.txt")
            Menu(f, "MenuTHistoryExp_Click")
            ' One message per refused file, in import order, and then one for the .txt export.
            Assert.Equal({"科目が異なる履歴データです", "正しい履歴データではありません", "CSVファイルを指定してください", "拡張子はCSVにしてください"}, a.Texts)
            ' The history is unchanged and the export file was never written.
            Assert.Equal(6, History().Length)
            Assert.False(File.Exists(SampleInstall.DataPath("export.txt")))
        End Using
    End Sub

    ''' <summary>Answers the program's open/save dialogs with their Open/Save button, for the FileName the test gave them.</summary>
    Private Class FileDialogAnswerer
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, so it keeps firing inside a modal dialog's
        ''' loop.
        ''' </summary>
        Private WithEvents m_timer As New Timer With {.Interval = 50}

        Friend Sub New()
            m_timer.Start()
        End Sub

        Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
            ' The open forms are copied first because clicking a dialog's button closes it and
            ' changes the collection. Only forms of type DialogForm that have an accept button are
            ' pressed.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If f.GetType().Name = "DialogForm" AndAlso f.AcceptButton IsNot Nothing Then CType(f.AcceptButton, Button).PerformClick()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer also stops it, so no later dialog is answered.
            m_timer.Dispose()
        End Sub
    End Class

End Class
