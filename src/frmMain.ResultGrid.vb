' Manages the main form's result grid (grdResult): it builds the grid's column styles, moves the
' current row from the navigation buttons and turns mouse actions into row checks, drags, tray
' additions and context-menu choices. grdResult and grdWel share one notion of the active grid
' through pv_iActiveGrid, and grdResultActive recolors both grids' selection and refreshes the
' preview. MouseDown records the hit row and column in pv_sDropDownRow and pv_sDropDownCol, and
' MouseUp, MouseMove, DoubleClick and the tray menu item read them later, so they depend on
' MouseDown having run first. pv_bAllowDragDrop carries a pending drag from MouseDown to
' MouseMove, and pv_bMultiRowAccessed silences CurrentCellChanged while bulk check handlers
' rewrite rows.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports RichTextBoxExLib
Imports DataGridExLib
Imports SearchTreeLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' grdResultの初期化（ヘッダーセット、列幅セット）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGridResult()
        Dim iColumnSizeTbl() As Integer
        With grdResult

            '起動時の最初の１回だけ勝手に実行される
            Dim wkColumnSizeTBL(14) As Integer
            ' Width table indexed by column position. Entry 0 is never read because the check
            ' column's width is measured from its header instead. Entries 10 to 14 are zero, so
            ' those columns take no visible space. The loop below indexes this table by every
            ' position of pb_sMappingNameTbl, so that table must not have more than 15 entries.
            wkColumnSizeTBL(0) = 35
            wkColumnSizeTBL(1) = 170
            wkColumnSizeTBL(2) = 100
            wkColumnSizeTBL(3) = 80
            wkColumnSizeTBL(4) = 100
            wkColumnSizeTBL(5) = 80
            wkColumnSizeTBL(6) = 80
            wkColumnSizeTBL(7) = 80
            wkColumnSizeTBL(8) = 80
            wkColumnSizeTBL(9) = 80
            wkColumnSizeTBL(10) = 0
            wkColumnSizeTBL(11) = 0
            wkColumnSizeTBL(12) = 0
            wkColumnSizeTBL(13) = 0
            wkColumnSizeTBL(14) = 0
            iColumnSizeTbl = wkColumnSizeTBL

            .CaptionVisible = False
            .RowHeadersVisible = False
            .RowHeaderWidth = 20

            ' The style applies only while the grid's DataMember is "t_MainIndex", the name
            ' AllRowCheckControl rebinds to. RoyalBlue on White is the active-grid selection that
            ' grdResultActive restores.
            Dim ts As New DataGridTableStyle
            ts.MappingName = "t_MainIndex"
            ts.SelectionBackColor = System.Drawing.Color.RoyalBlue
            ts.SelectionForeColor = System.Drawing.Color.White
            ts.AllowSorting = True

            ' One column style for each entry of pb_sMappingNameTbl. Position 0 becomes a Boolean
            ' checkbox column and every other position becomes a text column, with the mapping
            ' name also used as the header.
            Dim tcs(UBound(pb_sMappingNameTbl)) As DataGridColumnStyle
            Dim i As Integer
            For i = LBound(tcs) To UBound(tcs)
                If i = 0 Then
                    tcs(i) = New DataGridBoolColumn
                Else
                    tcs(i) = New DataGridTextBoxColumn
                End If
                tcs(i).MappingName = pb_sMappingNameTbl(i)
                tcs(i).HeaderText = pb_sMappingNameTbl(i)
                If i = 0 Then
                    ' The check column is sized to its header text plus 2 pixels in the grid font.
                    ' For example, a header measuring 30 px gives a 32 px column.
                    tcs(i).Width = System.Windows.Forms.TextRenderer.MeasureText(pb_sMappingNameTbl(i), .Font).Width + 2
                Else
                    tcs(i).Width = iColumnSizeTbl(i)
                End If
                ' A single space replaces the grid's default null text, so DBNull cells look
                ' empty.
                tcs(i).NullText = " "
                ' Every column is read-only. The check value is changed only by code (MouseUp,
                ' menus, AllRowCheckControl), not by in-cell editing.
                tcs(i).ReadOnly = True
                ts.GridColumnStyles.Add(tcs(i))
            Next
            .TableStyles.Add(ts)

            .AllowDrop = False
            .AllowSorting = True

        End With
        ' Zero marks grdResult as the active grid. grdResultActive recolors only when this value
        ' is non-zero, so the colors set above count as already active.
        pv_iActiveGrid = 0
    End Sub

    Private Sub ShowRecords()
        ' The DataSource must be a DataSet holding a table named by DataMember. Otherwise the cast
        ' or the table lookup throws, and there is no handler here. Option Strict Off lets the
        ' integer row count go straight into the label text.
        Dim ds As DataSet = CType(grdResult.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(grdResult.DataMember)

        lblRecords.Text = dt.Rows.Count
    End Sub

    Private Sub AllRowCheckControl(ByVal bChecked As Boolean)
        Dim iRow As Integer
        Dim iCount As Integer

        ' The comparison runs before Trim, so Trim receives the Boolean's string form and If
        ' converts it back. The net effect is to leave without changes when sTestDocDir is empty.
        If Trim(pb_typSubject.sTestDocDir = "") Then Exit Sub

        ' Focus moves to txtDummy, and the wait cursor is shown, before the rows are rewritten.
        ' DoEvents lets both take effect first.
        ActiveControl = txtDummy
        Dim myCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Try
            ' Form controls stay disabled for the loop. They are re-enabled after the Try block,
            ' so this happens on both the success and the error path.
            EnabledFormControl(False)
            Dim ds As DataSet = CType(grdResult.DataSource, DataSet)
            Dim dt As DataTable = ds.Tables(grdResult.DataMember)
            iCount = dt.Rows.Count()
            ' Writes bChecked into the check column (pb_sMappingNameTbl(0)) of every DataTable
            ' row, not only the selected ones. Sorting or selection in the grid does not limit it.
            For iRow = 0 To iCount - 1
                dt.Rows(iRow)(pb_sMappingNameTbl(0)) = bChecked
            Next
            ' Rebinds the same DataSet under "t_MainIndex", the name the table style maps, so the
            ' styled columns stay in use after the bulk write.
            grdResult.SetDataBinding(ds, "t_MainIndex")

        Catch ex As Exception
            Cursor.Current = myCursor
            MessageBox.Show("frmMain:AllRowCheckControl：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EnabledFormControl(True)
        Cursor.Current = myCursor

    End Sub

    'grdResultがActiveになったら他のDataGridの選択色を灰色にする
    Private Function grdResultActive() As Boolean
        ' Returns True only when focus actually switched from another grid. Every caller shown
        ' here ignores the result.
        grdResultActive = False
        Try
            If pv_iActiveGrid <> 0 Then
                pv_iActiveGrid = 0

                ' The grid that loses focus keeps its selection, but shown in grey on black. That
                ' is how the form shows which grid is inactive.
                With grdWel
                    .TableStyles(0).SelectionBackColor = Color.LightGray
                    .TableStyles(0).SelectionForeColor = Color.Black
                End With

                With grdResult
                    .TableStyles(0).SelectionBackColor = System.Drawing.Color.RoyalBlue
                    .TableStyles(0).SelectionForeColor = System.Drawing.Color.White
                End With
                grdResultActive = True
            End If
            ' The preview is refreshed on every call, even when grdResult was already active.
            ' Focus goes back to the grid last.
            ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))

            grdResult.Focus()
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResultActive：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click
        Dim iRowCurs As Integer
        Dim iRowCount As Integer

        ' Focus is parked on txtDummy first, and the grid gets it back inside grdResultActive.
        ActiveControl = txtDummy
        Application.DoEvents()
        Try
            iRowCount = GetRecordsCount(grdResult)
            iRowCurs = grdResult.CurrentCell.RowNumber
            ' Moves only when the grid has rows and the current row is not already the first one.
            ' For example, at row 0 nothing moves, but grdResultActive still runs.
            If (0 < iRowCount) And (0 < iRowCurs) Then
                PlaySound("Click4.wav")
                ' The old row is unselected before moving, so only the new current row stays
                ' highlighted.
                grdResult.UnSelect(iRowCurs)
                grdResult.CurrentRowIndex = 0
            End If
            Call grdResultActive()
        Catch ex As Exception
            MessageBox.Show("frmMain:btnMoveFirst_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click
        Dim iRowCurs As Integer
        Dim iRowCount As Integer

        ActiveControl = txtDummy
        Application.DoEvents()
        Try
            iRowCount = GetRecordsCount(grdResult)
            iRowCurs = grdResult.CurrentCell.RowNumber
            ' At row 3, this steps to row 2. At row 0, it does nothing.
            If (0 < iRowCount) And (0 < iRowCurs) Then
                PlaySound("Click4.wav")
                grdResult.UnSelect(iRowCurs)
                grdResult.CurrentRowIndex -= 1
            End If
            Call grdResultActive()
        Catch ex As Exception
            MessageBox.Show("frmMain:btnMovePrev_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click
        Dim iRowCurs As Integer
        Dim iRowCount As Integer

        ActiveControl = txtDummy
        Application.DoEvents()
        Try
            iRowCount = GetRecordsCount(grdResult)
            iRowCurs = grdResult.CurrentCell.RowNumber
            ' Moves only when the current row is before the last one. For example, with 5 rows and
            ' current row 4, the test 4 < 4 fails.
            If (0 < iRowCount) And (iRowCurs < (iRowCount - 1)) Then
                PlaySound("Click4.wav")
                grdResult.UnSelect(iRowCurs)
                grdResult.CurrentRowIndex = iRowCount - 1
            End If
            Call grdResultActive()
        Catch ex As Exception
            MessageBox.Show("frmMain:btnMoveLast_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click
        Dim iRowCurs As Integer
        Dim iRowCount As Integer

        ActiveControl = txtDummy
        Application.DoEvents()
        Try
            iRowCount = GetRecordsCount(grdResult)
            iRowCurs = grdResult.CurrentCell.RowNumber
            ' With 5 rows, row 2 advances to 3 and row 4 stays put. The preview refresh still
            ' happens through grdResultActive.
            If (0 < iRowCount) And (iRowCurs < (iRowCount - 1)) Then
                PlaySound("Click4.wav")
                grdResult.UnSelect(iRowCurs)
                grdResult.CurrentRowIndex += 1
            End If
            Call grdResultActive()
        Catch ex As Exception
            MessageBox.Show("frmMain:btnMoveNext_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------------------------
    '結果ライン
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub grdResult_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResult.MouseDown
        Dim htiResult As DataGrid.HitTestInfo
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iRowCount As Integer
        Dim iRowCurs As Integer
        Dim bEnable As Boolean
        Dim bAllCheckMenu As Boolean

        Try
            ' An empty grid is ignored, and the hit position is not recorded.
            iRowCount = GetRecordsCount(grdResult)
            If iRowCount < 1 Then Exit Sub

            htiResult = CType(sender, DataGrid).HitTest(e.X, e.Y)
            ' These fields hold the hit row and column for later events and menu handlers. CInt
            ' converts them wherever they are compared. A row of -1 means the press was on no row.
            pv_sDropDownRow = htiResult.Row
            pv_sDropDownCol = htiResult.Column

            iRowCurs = grdResult.CurrentCell.RowNumber
            iRow = iRowCurs
            iRowCount = GetRecordsCount(grdResult)
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Right
                    bAllCheckMenu = False
                    ' A right-click on no row leaves bAllCheckMenu False and bEnable False. The
                    ' single-row menu items are then shown but disabled.
                    If CInt(pv_sDropDownRow) = -1 Then
                        bEnable = False
                    Else
                        ' A column of -1 on a valid row means the press landed outside every cell.
                        ' Only then can the bulk check menu replace the single-row items: when
                        ' Shift or Ctrl is held, or when several rows are selected.
                        If CInt(pv_sDropDownCol) = -1 Then
                            If My.Computer.Keyboard.ShiftKeyDown = True OrElse My.Computer.Keyboard.CtrlKeyDown = True Then
                                bAllCheckMenu = True
                            Else
                                If IsMultiSelectedResult() = True Then
                                    bAllCheckMenu = True
                                Else
                                    UnselectedResult(CInt(pv_sDropDownRow))
                                End If
                            End If
                        End If

                        ' Same Trim pattern as in AllRowCheckControl: True when sTestDocDir is not
                        ' empty. The current row then moves to the right-clicked row, which the
                        ' CheckOn and CheckOff menu items act on.
                        bEnable = Trim(pb_typSubject.sTestDocDir <> "")
                        With grdResult
                            .CurrentRowIndex = CInt(pv_sDropDownRow)
                        End With

                    End If

                    ' Exactly one group is visible: either the two bulk items or the seven
                    ' single-row items. Only the single-row group has its Enabled state updated.
                    ' The WpTan, WpExp and Info items are left unchanged here.
                    If bAllCheckMenu = True Then
                        conMenuResult_TrayIn.Visible = False
                        conMenuResult_CheckOn.Visible = False
                        conMenuResult_CheckOff.Visible = False
                        conMenuResult_PDF.Visible = False
                        conMenuResult_Text.Visible = False
                        conMenuResult_WpAll.Visible = False
                        conMenuResult_WpAns.Visible = False
                        conMenuResult_AllCheckOn.Visible = True
                        conMenuResult_AllCheckOff.Visible = True
                    Else
                        conMenuResult_TrayIn.Visible = True
                        conMenuResult_CheckOn.Visible = True
                        conMenuResult_CheckOff.Visible = True
                        conMenuResult_PDF.Visible = True
                        conMenuResult_Text.Visible = True
                        conMenuResult_WpAll.Visible = True
                        conMenuResult_WpAns.Visible = True
                        conMenuResult_AllCheckOn.Visible = False
                        conMenuResult_AllCheckOff.Visible = False

                        conMenuResult_TrayIn.Enabled = bEnable
                        conMenuResult_CheckOn.Enabled = bEnable
                        conMenuResult_CheckOff.Enabled = bEnable
                        conMenuResult_PDF.Enabled = bEnable
                        conMenuResult_Text.Enabled = bEnable
                        conMenuResult_WpAll.Enabled = bEnable
                        conMenuResult_WpAns.Enabled = bEnable
                    End If

                Case Windows.Forms.MouseButtons.Left
                    If CInt(pv_sDropDownRow) = -1 Then Exit Sub
                    ' A left press on any column except the check column arms a drag and makes the
                    ' pressed row current. A press on column 0 arms nothing and keeps the current
                    ' row, so MouseUp can toggle the check.
                    If 0 < CInt(pv_sDropDownCol) Then
                        pv_bAllowDragDrop = True    '結果ラインがドラッグ中
                        If iRowCurs <> CInt(pv_sDropDownRow) Then
                            grdResult.UnSelect(iRowCurs)
                            grdResult.CurrentRowIndex = CInt(pv_sDropDownRow)
                        End If
                    End If
            End Select

            Call grdResultActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResult.MouseUp
        Dim htiResult As DataGrid.HitTestInfo
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iRowCount As Integer

        Try
            iRowCount = GetRecordsCount(grdResult)
            If iRowCount < 1 Then Exit Sub
            htiResult = CType(sender, DataGrid).HitTest(e.X, e.Y)
            iRow = htiResult.Row
            iCol = htiResult.Column

            If iRow < 0 Then Exit Sub
            ' Acts only when the button is released on the same row it was pressed on. A press on
            ' one row and release on another therefore never toggles a check.
            If iRow <> CDbl(pv_sDropDownRow) Then Exit Sub

            '-----------------------------------------------------------------------------------------------
            '  チェック列のクリックでチェックを切り替える(checkNO<->YES)
            '-----------------------------------------------------------------------------------------------
            If iCol = 0 Then
                ' Toggles the GRDCOL_CHECK cell of the released row while sTestDocDir is not
                ' empty. When it is empty, the cell is forced to False.
                If Trim(pb_typSubject.sTestDocDir <> "") Then
                    grdResult(iRow, GRDCOL_CHECK) = Not (grdResult(iRow, GRDCOL_CHECK))
                Else
                    grdResult(iRow, GRDCOL_CHECK) = False
                End If
            End If
            ' Reached only when the release row matches the press row. Other releases leave the
            ' flag for MouseMove to clear.
            pv_bAllowDragDrop = False
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_MouseUp：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResult.MouseMove
        Dim iRowCount As Integer

        Try
            iRowCount = GetRecordsCount(grdResult)
            If iRowCount < 1 Then Exit Sub

            ' The first move after an armed press starts one copy drag carrying the pressed row.
            ' pv_sWhichDragFrom tells the drop target which grid it came from.
            If pv_bAllowDragDrop = True And 0 <= CInt(pv_sDropDownRow) Then
                pv_sWhichDragFrom = "Result"
                grdResult.DoDragDrop(pv_sDropDownRow, DragDropEffects.Copy)
            End If
            ' Cleared after DoDragDrop returns, and on any move without an armed press. So one
            ' press starts at most one drag.
            pv_bAllowDragDrop = False

        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_MouseMove：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick
        Dim row As Integer
        Dim iRowCount As Integer

        Try
            iRowCount = GetRecordsCount(grdResult)
            If iRowCount < 1 Then Exit Sub
            ' Exits when the last press hit no row, or when it hit a cell (column 0 or more). Only
            ' a double-click on a row outside every cell adds the current row to the tray. A False
            ' result is reported as already added.
            If (-1 = CInt(pv_sDropDownRow)) Or (-1 < CInt(pv_sDropDownCol)) Then Exit Sub
            row = grdResult.CurrentCell.RowNumber
            If SetTestTrayFromResult(row) = False Then
                MsgBox("すでに追加されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "メッセージ")
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_DoubleClick：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged
        Try

            ' Set by the bulk check handlers, so restoring their saved cell does not refresh the
            ' preview here.
            If pv_bMultiRowAccessed = True Then
                Exit Sub
            End If

            ' Columns above 9 are the zero-width ones. Landing on one is redirected to the check
            ' column of the same row.
            If grdResult.CurrentCell.ColumnNumber > 9 Then
                grdResult.CurrentCell = New DataGridCell(grdResult.CurrentCell.RowNumber, GRDCOL_CHECK)
            End If

            ' The position is shown 1-based. For example, row 0 shows as 1.
            txtRecCount.Text = grdResult.CurrentCell.RowNumber + 1

            Call grdResultActive()
            Call ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))

        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_CurrentCellChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "結果選択画面の処理"

    ''' <summary>
    ''' New data invalidates the remembered previous preview, so the grid reference is cleared and
    ''' the row reset to 0 before the preview is rebuilt.
    ''' </summary>
    Private Sub grdResult_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DataSourceChanged
        Try
            pv_grdPrevDataBef = Nothing
            pv_iPrevRowBef = 0
            txtRecCount.Text = CStr(grdResult.CurrentCell.RowNumber + 1)
            ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_DataSourceChanged：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdResult.Paint
        Try
            ' Each repaint re-selects the current row and refreshes the preview. Errors here are
            ' dropped without a message, unlike the other handlers.
            grdResult.Select(grdResult.CurrentCell.RowNumber)
            ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdResult.KeyDown
        Try
            ' Delete is marked as handled, and every other key passes through unchanged.
            If e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_KeyDown：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExpResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpResult.Click
        PlaySound("Click4.wav")
        ' Runs MenuTResultExp's own Click handler through PerformClick, then reactivates this
        ' grid.
        MenuTResultExp.PerformClick()
        grdResultActive()
    End Sub

    Private Sub btnPutTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPutTray.Click
        PlaySound("Click4.wav")
        AddWelRecords()
        grdResultActive()
    End Sub

#Region "すべてチェックオンボタン処理"
    ''' <summary>
    ''' Checks every row in the table, not just the selected ones (see AllRowCheckControl).
    ''' </summary>
    Private Sub btnAllChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllChecked.Click
        PlaySound("Click4.wav")
        AllRowCheckControl(True)
        grdResultActive()
    End Sub
#End Region

#Region "すべてチェックをオフにするボタン処理"
    Private Sub btnAllUnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllUnChecked.Click
        PlaySound("Click4.wav")
        AllRowCheckControl(False)
        grdResultActive()
    End Sub
#End Region

#Region "ファイル操作メニュー処理"

    Private Sub conMenuResult_TrayIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_TrayIn.Click
        Try

            PlaySound("Type.wav")

            ' Uses the row recorded by the last MouseDown rather than the current cell. The menu
            ' item is enabled only when that press hit a row.
            If Not SetTestTrayFromResult(CInt(pv_sDropDownRow)) Then
                MsgBox("すでに追加されています", MsgBoxStyle.Exclamation, "メッセージ")
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_TrayIn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_CheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_CheckOn.Click
        Try
            ' Acts on the current row, which a right-click on a row has already moved to the
            ' clicked row.
            grdResult.Item(grdResult.CurrentCell.RowNumber, GRDCOL_CHECK) = True
        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_CheckOn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_CheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_CheckOff.Click
        Try
            grdResult.Item(grdResult.CurrentCell.RowNumber, GRDCOL_CHECK) = False
        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_CheckOff_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_AllCheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_AllCheckOn.Click
        Dim irow, icol As Object
        Dim i As Integer

        Try

            ' While this flag is True, CurrentCellChanged does nothing. That covers the cell
            ' restore below.
            pv_bMultiRowAccessed = True

            With grdResult
                .SuspendLayout()
                irow = .CurrentCell.RowNumber
                icol = .CurrentCell.ColumnNumber

                ' Despite the name, only rows selected in the grid get checked. The loop runs over
                ' the binding count, for example indices 0 to 9 for 10 rows.
                For i = 0 To .BindingContext(.DataSource, .DataMember).Count - 1
                    If .IsSelected(i) Then
                        .Item(i, GRDCOL_CHECK) = True
                    End If
                Next

                ' The saved row and column are put back, because writing through Item can move the
                ' current cell. CInt unboxes the values saved as Object.
                .CurrentCell = New DataGridCell(CInt(irow), CInt(icol))
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_AllCheckOn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reset in Finally, so an error cannot leave CurrentCellChanged silenced.
            pv_bMultiRowAccessed = False
        End Try

    End Sub

    Private Sub conMenuResult_AllCheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_AllCheckOff.Click
        Dim irow, icol As Object
        Dim i As Integer

        Try

            pv_bMultiRowAccessed = True

            With grdResult
                .SuspendLayout()
                irow = .CurrentCell.RowNumber
                icol = .CurrentCell.ColumnNumber

                ' Mirror of AllCheckOn: only selected rows are cleared, and the current cell is
                ' saved and restored the same way.
                For i = 0 To .BindingContext(.DataSource, .DataMember).Count - 1
                    If .IsSelected(i) Then
                        .Item(i, GRDCOL_CHECK) = False
                    End If
                Next

                .CurrentCell = New DataGridCell(CInt(irow), CInt(icol))
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_CheckOff_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            pv_bMultiRowAccessed = False
        End Try

    End Sub

    Private Sub conMenuResult_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_PDF.Click
        ' Each file-open item does nothing on an empty grid. Otherwise it hands grdResult and True
        ' to the shared opener for its file type.
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFilePDF(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_Text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_Text.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileTXT(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_WpAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_WpAll.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileDOCAll(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_WpTan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_WpTan.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileDOC(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_WpAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_WpAns.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileAns(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_WpExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_WpExp.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileExp(grdResult, True)
        End If
    End Sub

    Private Sub conMenuResult_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuResult_Info.Click
        If GetRecordsCount(grdResult) > 0 Then
            PlaySound("Type.wav")
            Call OpenFileInfo(grdResult, True)
        End If
    End Sub

#End Region

#End Region

End Class
