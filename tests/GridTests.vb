Imports System.IO
Imports System.Reflection
Imports Xunit

' The result grid, the test tray, the preview and the result export, driven through
' frmMain's own handlers on a shown frmMain over the sample install (subject 1: six questions, FileID/MondaiID
' 1/10100, 1/10200, 2/20100, 3/10100, 4/10100, 4/10200 in the start order).
Public Class GridTests
    Implements IDisposable

    Private m_form As frmMain
    ' Every message box is answered (and recorded), so a test that meets one goes on.
    Private ReadOnly m_box As MsgBoxAnswerer

    ''' <summary>
    ''' The sample data for subject "1" is installed before ShowMain, so the window loads the
    ''' six-row result set the class comment describes. The shared flag pb_bClosingForm is cleared
    ''' so that a close from an earlier test does not carry over. The answerer is created only after
    ''' the window is up, so the texts it records start with the test's own actions.
    ''' </summary>
    Public Sub New()
        SampleInstall.Install("1")
        pb_bClosingForm = False
        m_form = ShowMain()
        m_box = New MsgBoxAnswerer(DialogResult.OK)
    End Sub

    ''' <summary>
    ''' The answerer goes first, then whichever form m_form holds at the end. One test replaces
    ''' m_form with a second window after closing the first. The closing flag is cleared again so
    ''' the next instance starts from False.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_box.Dispose()
        If m_form IsNot Nothing Then m_form.Dispose()
        pb_bClosingForm = False
    End Sub

    ''' <summary>
    ''' Calls a frmMain handler by name with a Nothing sender and empty args. DoEvents then pumps
    ''' the queue, so repaints and posted work from the handler are done before the assertions read
    ''' the controls.
    ''' </summary>
    Private Sub Click(ByVal sHandler As String)
        CallPrivate(m_form, sHandler, Nothing, EventArgs.Empty)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The control is read from the private field named "_" &amp; sName, which holds the control
    ''' behind each WithEvents member. A name with no such field makes GetField return Nothing, and
    ''' GetValue then throws.
    ''' </summary>
    Private Function Ctl(ByVal sName As String) As Object
        Return GetType(frmMain).GetField("_" & sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m_form)
    End Function

    ''' <summary>
    ''' Unlike Ctl, the field name is used as given, with no underscore added. This suits plain
    ''' private fields such as pv_sWhichDragFrom.
    ''' </summary>
    Private Sub SetField(ByVal sName As String, ByVal value As Object)
        GetType(frmMain).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m_form, value)
    End Sub

    Private ReadOnly Property Result As DataGridExLib.clsDataGridEx
        Get
            ' The result grid, whose six rows come from the sample install.
            Return CType(Ctl("grdResult"), DataGridExLib.clsDataGridEx)
        End Get
    End Property

    Private ReadOnly Property Tray As DataGridExLib.clsDataGridEx
        Get
            ' The tray grid, which starts empty and is filled only by the put button, a header
            ' double-click or a drop.
            Return CType(Ctl("grdWel"), DataGridExLib.clsDataGridEx)
        End Get
    End Property

    ' "FileID/MondaiID" of each row of a grid, in the order shown.
    Private Shared Function Keys(ByVal g As DataGrid) As String()
        ' Reads the grid's bound table through DataSource and DataMember, in table order. Columns
        ' pb_sMappingNameTbl(10) and (11) hold the two keys, so row 2 of the result gives
        ' "2/20100".
        Dim t As DataTable = CType(g.DataSource, DataSet).Tables(g.DataMember)
        Return t.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(pb_sMappingNameTbl(10)) & "/" & r(pb_sMappingNameTbl(11)))).ToArray()
    End Function

    Private Shared Function Checks(ByVal g As DataGrid) As Boolean()
        ' Column 0 is the check column. Each cell is read through the grid's indexer, one per
        ' table row. The result grid therefore always gives six values and a tray with three rows
        ' gives three.
        Return Enumerable.Range(0, CType(g.DataSource, DataSet).Tables(g.DataMember).Rows.Count).Select(Function(i) CBool(g(i, 0))).ToArray()
    End Function

    ' A press and release of the left button on a cell (column -1: the row header), given to the grid as the
    ' mouse gives it (the grid raises MouseDown/MouseUp for frmMain's handlers, then acts itself).
    Private Sub Press(ByVal sGrid As String, ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal iUpRow As Integer = -2)
        ' The default of -2 is a marker that no row index can take, and it means "release on the
        ' pressed row". Any other value releases on another row, which the tray uses as a drag
        ' from iRow to iUpRow.
        Dim g As DataGrid = CType(Ctl(sGrid), DataGrid)
        Mouse(g, "OnMouseDown", CellPoint(g, iRow, iCol))
        Mouse(g, "OnMouseUp", CellPoint(g, If(iUpRow = -2, iRow, iUpRow), iCol))
    End Sub

    Private Shared Sub Mouse(ByVal g As Control, ByVal sWhat As String, ByVal e As EventArgs)
        ' The protected OnXxx method is taken from Control, and invoking it still dispatches to
        ' the grid's override. The grid therefore raises its events to frmMain and does its own
        ' work, as it would for real input.
        GetType(Control).GetMethod(sWhat, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {e})
        Application.DoEvents()
    End Sub

    Private Sub DoubleClickRowHeader(ByVal iRow As Integer)
        ' The press and release on the row header make iRow the row that the following
        ' double-click acts on, in the order a real double-click delivers them.
        Mouse(Result, "OnMouseDown", CellPoint(Result, iRow, -1))
        Mouse(Result, "OnMouseUp", CellPoint(Result, iRow, -1))
        Mouse(Result, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Shared Function CellPoint(ByVal g As DataGrid, ByVal iRow As Integer, ByVal iCol As Integer) As MouseEventArgs
        ' For the row header, column 0's bounds are used and x is put 5 pixels left of that cell,
        ' inside the header. Otherwise x is the cell's horizontal middle, so a cell at X=40,
        ' Width=20 gives x=50, while the header click gives 35. y is always the vertical middle.
        Dim r As Rectangle = g.GetCellBounds(iRow, Math.Max(iCol, 0))
        Dim x As Integer = If(iCol < 0, r.X - 5, r.X + r.Width \ 2)
        Return New MouseEventArgs(MouseButtons.Left, 1, x, r.Y + r.Height \ 2, 0)
    End Function

    ' Whether the grid, drawn as on the screen, shows the check box of a row ticked (the tick's dark pixels).
    Private Shared Function DrawnTicked(ByVal g As DataGrid, ByVal iRow As Integer) As Boolean
        ' The whole grid is rendered to a bitmap, as it would appear on screen, and only the check
        ' cell of the row is scanned. Any pixel with brightness under 0.3 counts as the tick, so
        ' an unticked box must draw nothing that dark inside the cell.
        Dim r As Rectangle = g.GetCellBounds(iRow, 0)
        Using bmp As New Bitmap(g.Width, g.Height)
            g.DrawToBitmap(bmp, New Rectangle(Point.Empty, g.Size))
            Return Enumerable.Range(r.X, r.Width).Any(Function(x) Enumerable.Range(r.Y, r.Height).Any(Function(y) bmp.GetPixel(x, y).GetBrightness() < 0.3))
        End Using
    End Function

    ' Checked rows 0 and 2 put into the tray with the button.
    Private Sub PutRows0And2()
        ' Each press on column 0 toggles that row's check, so rows 0 and 2 end up ticked only if
        ' they were clear before. With the start state the tray then gets 1/10100 and 2/20100.
        Press("grdResult", 0, 0)
        Press("grdResult", 2, 0)
        Click("btnPutTray_Click")
    End Sub

    <Fact>
    Public Sub PagingButtonsMoveTheCurrentRowCounterAndPreview()
        ' The counter label holds the row count, which is the six sample rows.
        Assert.Equal("6", CType(Ctl("lblRecords"), Label).Text)
        ' The record box is 1-based, so the last row, index 5, shows "6" along with that row's
        ' file number.
        Click("btnMoveLast_Click")
        Assert.Equal(5, Result.CurrentRowIndex)
        Assert.Equal("6", CType(Ctl("txtRecCount"), TextBox).Text)
        Assert.Equal("F000H11", CType(Ctl("txtFileNo"), TextBox).Text)
        Assert.True(Result.IsSelected(5))
        Click("btnMovePrev_Click")
        Assert.Equal("5", CType(Ctl("txtRecCount"), TextBox).Text)
        Click("btnMoveFirst_Click")
        Assert.Equal(0, Result.CurrentRowIndex)
        ' First, then Next, lands on index 1, shown as "2", and the preview shows that row's
        ' question.
        Click("btnMoveNext_Click")
        Assert.Equal("2", CType(Ctl("txtRecCount"), TextBox).Text)
        Assert.Equal("第1問 問2", CType(Ctl("txtSetsumon"), TextBox).Text)
        ' Moving the current row leaves no earlier row selected.
        Assert.False(Result.IsSelected(0))
    End Sub

    <Fact>
    Public Sub CheckColumnClickButtonsAndContextMenu()
        ' A press on column 0 of row 1 ticks only that row.
        Press("grdResult", 1, 0)
        Assert.Equal({False, True, False, False, False, False}, Checks(Result))
        Press("grdResult", 1, 0)
        Assert.False(CBool(Result(1, 0)))
        Click("btnAllChecked_Click")
        Assert.True(Checks(Result).All(Function(b) b))
        Click("btnAllUnChecked_Click")
        Assert.True(Checks(Result).All(Function(b) Not b))
        ' Context menu, single row: the current row.
        Press("grdResult", 3, 2)
        ' The preceding press on column 2 made row 3 current without toggling its check, so
        ' CheckOn ticks exactly that row.
        Click("conMenuResult_CheckOn_Click")
        Assert.Equal({False, False, False, True, False, False}, Checks(Result))
        Click("conMenuResult_CheckOff_Click")
        Assert.False(CBool(Result(3, 0)))
        ' Context menu, selected rows.
        Result.Select(1)
        ' Select adds to whatever selection is already there, so the real selection is captured in
        ' sel rather than assumed.
        Result.Select(4)
        Dim sel As Boolean() = Enumerable.Range(0, 6).Select(Function(i) Result.IsSelected(i)).ToArray()
        Click("conMenuResult_AllCheckOn_Click")
        Assert.Equal(sel, Checks(Result))
        ' Rows 1 and 4 are in the selection and row 5 is not, which makes the previous assertion
        ' meaningful.
        Assert.Equal({True, True, False}, {sel(1), sel(4), sel(5)})
        Click("conMenuResult_AllCheckOff_Click")
        Assert.True(Checks(Result).All(Function(b) Not b))
    End Sub

    <Fact>
    Public Sub ACheckClickIsDrawnAtOnce()
        ' Each press is checked in the drawn image straight away, with no extra repaint between
        ' press and check.
        Press("grdResult", 1, 0)
        Assert.True(DrawnTicked(Result, 1))
        Press("grdResult", 1, 0)
        Assert.False(DrawnTicked(Result, 1))
        Press("grdResult", 1, 0)
        Assert.True(DrawnTicked(Result, 1))
        ' A click on a ticked box in the tray clears it, on the screen and for the make-test wizard.
        PutRows0And2()
        Press("grdWel", 1, 0)
        Assert.False(DrawnTicked(Tray, 1))
        Assert.Equal({True, False, True}, Checks(Tray))
    End Sub

    <Fact>
    Public Sub CheckedRowsHeaderDoubleClickAndDragGoIntoTheTray()
        PutRows0And2()
        ' Checked rows go in result order, and each arrives ticked.
        Assert.Equal({"1/10100", "2/20100"}, Keys(Tray))
        Assert.True(Checks(Tray).All(Function(b) b))
        ' A double-click on the row header of row 4.
        DoubleClickRowHeader(4)
        Assert.Equal({"1/10100", "2/20100", "4/10100"}, Keys(Tray))
        ' A drag from row 5 dropped on the tray (the press arms it; the move names the grid it comes from).
        Mouse(Result, "OnMouseDown", CellPoint(Result, 5, 2))
        ' The source name is set directly, as the handler would set it from the move. The drop
        ' data carries "5", the dragged row, and row 5's key 4/10200 is appended.
        SetField("pv_sWhichDragFrom", "Result")
        CallPrivate(m_form, "grdWel_DragDrop", Tray, New DragEventArgs(New DataObject(DataFormats.Text, "5"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal({"1/10100", "2/20100", "4/10100", "4/10200"}, Keys(Tray))
    End Sub

    <Fact>
    Public Sub NoMouseMoveReachesTheGridWhileItsDragRuns()
        ' A real drag (Mono's loop). Inside it the grid gets the move Mono hands it before a drop is done
        ' (there the program started a second drag, and the drop was lost); two Esc keys end the drag(s).
        Dim p As MouseEventArgs = CellPoint(Result, 5, 2)
        Dim iMoves As Integer
        ' XplatUI's four-parameter PostMessage is found by reflection to put messages straight
        ' into the window's queue.
        Dim post As MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(BindingFlags.NonPublic Or BindingFlags.Static).First(Function(m) m.Name = "PostMessage" AndAlso m.GetParameters().Length = 4)
        Dim inDrag As Action = Sub()
                                   For i As Integer = 1 To 2
                                       ' 0x100 is the Windows key-down message and 27 the Escape
                                       ' key code; two are posted so each drag that might be
                                       ' running is ended.
                                       post.Invoke(Nothing, {Result.Handle, [Enum].ToObject(post.GetParameters()(1).ParameterType, &H100), New IntPtr(27), IntPtr.Zero})
                                   Next
                                   ' This move arrives on the UI thread while the drag loop runs,
                                   ' which is the move the grid must not see.
                                   GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Result, {p})
                               End Sub
        ' The press arms the drag, and the handler is attached only afterwards, so only moves are
        ' counted.
        Mouse(Result, "OnMouseDown", p)
        AddHandler Result.MouseMove, Sub() iMoves += 1
        ' The one-shot timer fires after 500 ms on a pool thread. BeginInvoke hands inDrag to the
        ' UI thread, where it runs inside the drag loop that the next OnMouseMove starts and
        ' blocks in.
        Using tm As New Threading.Timer(Sub() Result.BeginInvoke(inDrag), Nothing, 500, Threading.Timeout.Infinite)
            Mouse(Result, "OnMouseMove", p)
        End Using
        ' The single counted move is the one that started the drag, so the move posted during the
        ' drag reached no handler.
        Assert.Equal(1, iMoves)
    End Sub

    <Fact>
    Public Sub ARowAlreadyInTheTrayIsRefusedWithItsMessage()
        PutRows0And2()
        DoubleClickRowHeader(0)
        ' 1/10100 is already in the tray, so the header double-click adds nothing and gives
        ' exactly one message.
        Assert.Equal({"すでに追加されています"}, m_box.Texts.ToArray())
        ' Two checked rows, one of them new: one message, only the new row added.
        Press("grdResult", 3, 0)
        ' Earlier texts are dropped so that only the put button's message is compared.
        m_box.Texts.Clear()
        Click("btnPutTray_Click")
        Assert.Equal({"重複している問題があります。" & vbCrLf & "重複していない問題のみ追加します。"}, m_box.Texts.ToArray())
        ' Only 3/10100 is new and is appended after the two existing rows.
        Assert.Equal({"1/10100", "2/20100", "3/10100"}, Keys(Tray))
    End Sub

    <Fact>
    Public Sub TheEmptyTrayTakesAndGivesTheFocus()
        ' As clicks on it and then on the result grid do (Mono's grid threw at each, and the program ended).
        Assert.True(Tray.Focus())
        Assert.True(Result.Focus())
    End Sub

    <Fact>
    Public Sub TrayUpDownDragClearAndContextMenuChecks()
        PutRows0And2()
        DoubleClickRowHeader(4)
        Press("grdWel", 2, 2)
        ' Row 2 (4/10100) moves up one place, the current row follows it to index 1, and the
        ' preview shows its file.
        Click("btnUp_Click")
        Assert.Equal({"1/10100", "4/10100", "2/20100"}, Keys(Tray))
        Assert.Equal(1, Tray.CurrentRowIndex)
        Assert.Equal("F000H11", CType(Ctl("txtFileNo"), TextBox).Text)
        Click("btnDown_Click")
        Assert.Equal({"1/10100", "2/20100", "4/10100"}, Keys(Tray))
        ' Drag row 0 onto row 2.
        Press("grdWel", 0, 2, 2)
        Assert.Equal({"2/20100", "4/10100", "1/10100"}, Keys(Tray))
        Assert.Equal(2, Tray.CurrentRowIndex)
        ' Context menu on selected rows.
        Tray.Select(0)
        Tray.Select(1)
        ' The current row 2 may also be selected, so the actual selection is read back instead of
        ' assumed.
        Dim sel As Boolean() = Enumerable.Range(0, 3).Select(Function(i) Tray.IsSelected(i)).ToArray()
        Click("conMenuWel_AllCheckOff_Click")
        ' The tray rows all start ticked, so after the menu command each check is the inverse of
        ' its selection.
        Assert.Equal(sel.Select(Function(b) Not b).ToArray(), Checks(Tray))
        Assert.Equal({True, True}, {sel(0), sel(1)})
        ' Rows that were not selected were still ticked, so AllCheckOn leaves all three ticked.
        Click("conMenuWel_AllCheckOn_Click")
        Assert.Equal({True, True, True}, Checks(Tray))
        ' Clear asks first.
        m_box.Answer = DialogResult.No
        ' With No, the one confirmation is shown and all three rows stay. Texts was never cleared
        ' here, so the single entry also shows that no earlier step raised a message.
        Click("btnWelClear_Click")
        Assert.Equal({"トレイにある問題を削除しますか？"}, m_box.Texts.ToArray())
        Assert.Equal(3, Keys(Tray).Length)
        m_box.Answer = DialogResult.Yes
        Click("btnWelClear_Click")
        Assert.Empty(Keys(Tray))
    End Sub

    <Fact>
    Public Sub PreviewShowsTheCurrentRowOfEitherGrid()
        ' Row 3 is 3/10100, and a press on a non-check column makes it current without toggling
        ' it. The whole preview pane then fills from that row.
        Press("grdResult", 3, 2)
        Assert.Equal("2011年 追試験 日本史B", CType(Ctl("txtPreTitle"), TextBox).Text)
        Assert.Equal("M000H41", CType(Ctl("txtFileNo"), TextBox).Text)
        Assert.Equal("第1問 問1", CType(Ctl("txtSetsumon"), TextBox).Text)
        Assert.Equal("大宝律令", CType(Ctl("txtMondaiNaiyou"), TextBox).Text)
        Assert.Equal("要復習", CType(Ctl("txtMemo"), TextBoxBase).Text)
        Assert.Equal("大宝律令の制定により、律令国家の仕組みが整った。", CType(Ctl("txtKaniHyouji"), RichTextBox).Text)
        Assert.NotEqual("", CType(Ctl("txtBunrui1"), TextBox).Text)
        Assert.NotEqual("", CType(Ctl("txtBunrui2"), TextBox).Text)
        PutRows0And2()
        ' Tray row 1 is 2/20100, so the tray's current row drives the same preview.
        Press("grdWel", 1, 2)
        Assert.Equal("M000H22", CType(Ctl("txtFileNo"), TextBox).Text)
        Assert.Equal("史料問題", CType(Ctl("txtBikou"), TextBoxBase).Text)
    End Sub

    <Fact>
    Public Sub AClickAfterAMemoSaveLeavesOnlyTheClickedRowSelected()
        Press("grdResult", 2, 2)
        ' The memo is unlocked for row 2 and then edited.
        Click("btnLockMemo_Click")
        CType(Ctl("txtMemo"), TextBoxBase).Text = "新しいメモ"
        ' The click on row 4 takes the focus (the memo is saved, the grid edits again), then presses.
        CallPrivate(m_form, "txtMemo_LostFocus", Nothing, EventArgs.Empty)
        Result.Focus()
        Press("grdResult", 4, 2)
        ' Only row 4 is selected afterwards, so row 2 keeps no selection from the edit.
        Assert.Equal({4}, Enumerable.Range(0, 6).Where(Function(i) Result.IsSelected(i)).ToArray())
        Assert.Equal("F000H11", CType(Ctl("txtFileNo"), TextBox).Text)
    End Sub

    <Fact>
    Public Sub WordsOfAQuestionTextSearchAreHighlighted()
        CType(Ctl("cboFreeWord"), ComboBox).Text = "土器"
        ' The search keyword is stored in the simple display box, which colours each match.
        Click("btnGo_Click")
        Dim t As RichTextBoxExLib.clsRichTextBoxEx = CType(Ctl("txtKaniHyouji"), RichTextBoxExLib.clsRichTextBoxEx)
        Assert.Equal("土器", t.Keyword)
        t.Select(t.Text.IndexOf("土器"), 2)
        Assert.Equal(Color.Red.ToArgb(), t.SelectionColor.ToArgb())
        ' The first two characters are taken to be outside any match, so they keep the box's
        ' normal colour.
        t.Select(0, 2)
        Assert.Equal(t.ForeColor.ToArgb(), t.SelectionColor.ToArgb())
    End Sub

    <Fact>
    Public Sub LockButtonsMakeTheBoxesWritableAndEditsAreSaved()
        Dim memo As TextBoxBase = CType(Ctl("txtMemo"), TextBoxBase)
        PutRows0And2()
        Press("grdResult", 2, 2)
        ' Unlocking makes the box writable and changes its colour, and a second click reverses
        ' both.
        Click("btnLockMemo_Click")
        Assert.False(memo.ReadOnly)
        Assert.Equal(Color.LightYellow, memo.BackColor)
        memo.Text = "新しいメモ"
        ' The save on leaving the box writes the new memo to column 3 of every grid row with the
        ' same question. Tray row 1 is result row 2.
        Click("txtMemo_LostFocus")
        ' The memo column of both grids follows.
        Assert.Equal("新しいメモ", Result(2, 3))
        Assert.Equal("新しいメモ", Tray(1, 3))
        Click("btnLockMemo_Click")
        Assert.True(memo.ReadOnly)
        Assert.Equal(Color.White, memo.BackColor)
        Click("btnLockBikou_Click")
        CType(Ctl("txtBikou"), TextBoxBase).Text = "備考を書いた"
        Click("txtBikou_LostFocus")
        ' The simple display is also saved when the window closes.
        Click("btnLockKaniHyouji_Click")
        Assert.False(CType(Ctl("txtKaniHyouji"), RichTextBox).ReadOnly)
        CType(Ctl("txtKaniHyouji"), RichTextBox).Text = "書き換えた問題文"
        ' The simple display is never left by the focus, so closing the window is what saves it.
        ' The flag is reset so the new window can start.
        m_form.Close()
        m_form.Dispose()
        pb_bClosingForm = False

        ' A fresh window reads back from the database all three texts saved above.
        m_form = ShowMain()
        Press("grdResult", 2, 2)
        Assert.Equal("新しいメモ", CType(Ctl("txtMemo"), TextBoxBase).Text)
        Assert.Equal("備考を書いた", CType(Ctl("txtBikou"), TextBoxBase).Text)
        Assert.Equal("書き換えた問題文", CType(Ctl("txtKaniHyouji"), RichTextBox).Text)
        Assert.Equal("新しいメモ", Result(2, 3))
    End Sub

    <Fact>
    Public Sub StoredTextOfAQuestionWithoutFilesIsNeitherShownNorSavedOver()
        Dim sDB As String = DataPath("Database", "IndexTbl_H.mdb")
        ' ExamText for FileID 3 is read first, to compare against after the edit.
        Dim sStored As String = CStr(Sql(sDB, "SELECT ExamText FROM MainIndex WHERE FileID=3").Rows(0)(0))
        ' Deleting the files whose names start M000H4 removes the data files of row 3, M000H41.
        For Each sFile As String In Directory.GetFiles(DataPath("Data"), "M000H4*", SearchOption.AllDirectories)
            File.Delete(sFile)
        Next
        Press("grdResult", 3, 2)
        ' With its files gone, that row's simple display is empty rather than showing the stored
        ' ExamText.
        Assert.Equal("", m_form.txtKaniHyouji.Text)
        ' Unlocked and left blank, it writes nothing.
        m_form.btnLockKaniHyouji.PerformClick()
        Click("txtKaniHyouji_LostFocus")
        ' An unlock and leave that changed nothing keeps the stored text in the database.
        Assert.Equal(sStored, Sql(sDB, "SELECT ExamText FROM MainIndex WHERE FileID=3").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub MemoSavedAfterSortingShowsOnTheRowShown()
        ' A click on the 年度・科目 header sorts the 2005 rows (the table's last two) to the top.
        Dim r As Rectangle = Result.GetCellBounds(0, 1)
        ' The point is 5 pixels above row 0's cell in column 1, inside the column header, so the
        ' press and release sort on that column.
        Dim header As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y - 5, 0)
        Mouse(Result, "OnMouseDown", header)
        Mouse(Result, "OnMouseUp", header)
        Press("grdResult", 1, 2)
        ' After the sort, row 1 shows FileID 4, whose file is F000H11.
        Assert.Equal("F000H11", CType(Ctl("txtFileNo"), TextBox).Text)
        Click("btnLockMemo_Click")
        CType(Ctl("txtMemo"), TextBoxBase).Text = "並べ替え後のメモ"
        Click("txtMemo_LostFocus")
        ' The saved memo appears on the row shown at index 1, not on table row 1.
        Assert.Equal("並べ替え後のメモ", Result(1, 3))
    End Sub

    <Fact>
    Public Sub PaneHidesAndShowsAndTheSimpleDisplayEnlarges()
        Dim pane As Control = CType(Ctl("PanelRight"), Control)
        Dim tabs As Control = CType(Ctl("TabCtrPreview"), Control)
        ' The button hides the right pane, and the menu item shows it again.
        Click("btnPreviewControl_Click")
        Assert.False(pane.Visible)
        Click("MenuEPreview_Click")
        Assert.True(pane.Visible)
        ' The starting visibility of the tabs is read rather than assumed. Each of the three
        ' commands then toggles it once.
        Dim bShown As Boolean = tabs.Visible
        Click("btnSizeKaniHyouji_Click")
        Assert.Equal(Not bShown, tabs.Visible)
        Click("txtKaniHyouji_DoubleClick")
        Assert.Equal(bShown, tabs.Visible)
        Click("MenuEMaxMin_Click")
        Assert.Equal(Not bShown, tabs.Visible)
    End Sub

    <Fact>
    Public Sub SimpleDisplayContextMenuEdits()
        Dim t As RichTextBox = CType(Ctl("txtKaniHyouji"), RichTextBox)
        ' The box is unlocked first so that the menu commands may change its text.
        Click("btnLockKaniHyouji_Click")
        Dim s As String = t.Text
        t.Select(0, 2)
        Click("conMenuKaniHyouji_Copy_Click")
        ' Copy puts the first two characters on the clipboard, and Delete removes the selection.
        Click("conMenuKaniHyouji_Delete_Click")
        Assert.Equal(s.Substring(2), t.Text)
        ' The caret is at 0 after the delete, so Paste puts the two characters back at the front.
        Click("conMenuKaniHyouji_Paste_Click")
        Assert.Equal(s, t.Text)
        t.Select(0, 2)
        Click("conMenuKaniHyouji_Cut_Click")
        Assert.Equal(s.Substring(2), t.Text)
        Click("conMenuKaniHyouji_Undo_Click")
        Assert.Equal(s, t.Text)
        Click("conMenuKaniHyouji_SelectAll_Click")
        Assert.Equal(t.TextLength, t.SelectionLength)
    End Sub

    <Fact>
    Public Sub ResultExportWritesHeaderAndOneLinePerRow()
        ' Any file from an earlier run is removed, so the reads below see only this export.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ct2012z1-tests", "result.csv")
        File.Delete(sFile)
        ' The save dialog (Mono's) is answered with the file name.
        Dim dlg As FileDialog = CType(Ctl("SaveFileDialog"), FileDialog)
        ' The file-name box and the Save button are private fields of the dialog and are reached
        ' by reflection.
        Dim fName As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox)
        Dim bSave As Button = CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button)
        ' A Windows Forms timer ticks on the UI thread, even while the modal dialog's loop runs.
        ' Until the dialog is visible it does nothing; then it stops itself, types the path and
        ' presses Save once.
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    If Not bSave.Visible Then Exit Sub
                                    tm.Stop()
                                    fName.Text = sFile
                                    bSave.PerformClick()
                                End Sub
            tm.Start()
            ' This call blocks until the dialog closes and the export is written.
            Click("btnExpResult_Click")
        End Using
        Dim lines As String() = File.ReadAllLines(sFile)
        Assert.Equal("""年度・科目"",""設問番号"",""メモ"",""単元・内容"",""分類１"",""分類２"",""分類３"",""分類４"",""分類５""", lines(0))
        ' One header line plus one line per result row gives seven.
        Assert.Equal(7, lines.Length)
        Assert.StartsWith("""2011年 本試験 日本史B"",""第1問 問1"",""頻出テーマ"",""縄文文化"",""", lines(1))
        ' The last line is result row 5.
        Assert.StartsWith("""2005年 本試験 日本史A"",""第1問 問2"",", lines(6))
    End Sub

    ' The rules the tray rests on.
    <Fact>
    Public Sub Rule_DuplicateCheckNeedsBothKeys()
        PutRows0And2()
        ' CheckDoubleBooking returns False when the pair is already in the tray. A pair matching
        ' on only one key returns True, so both FileID and MondaiID must match for a refusal.
        Assert.False(CBool(CallPrivate(m_form, "CheckDoubleBooking", "1", "10100")))
        Assert.True(CBool(CallPrivate(m_form, "CheckDoubleBooking", "1", "20100")))
        Assert.True(CBool(CallPrivate(m_form, "CheckDoubleBooking", "2", "10100")))
    End Sub

    <Fact>
    Public Sub Rule_SwapRecordMovesOneRowAndShiftsTheOthers()
        PutRows0And2()
        DoubleClickRowHeader(4)
        ' The last argument is the highest column index. Row 2 moves to index 0, and rows 0 and 1
        ' shift down one.
        SwapRecord(2, 0, Tray, UBound(pb_sMappingNameTbl))
        Assert.Equal({"4/10100", "1/10100", "2/20100"}, Keys(Tray))
        ' Moving index 0 back to 2 undoes the previous call exactly.
        SwapRecord(0, 2, Tray, UBound(pb_sMappingNameTbl))
        Assert.Equal({"1/10100", "2/20100", "4/10100"}, Keys(Tray))
    End Sub

End Class
