' Runs the tray grid grdWel. The tray collects rows from the result grid grdResult, or from the
' history view, and feeds them to the test-making wizard. InitGridWel builds the tray's bound
' table "t_Wel" with one column per pb_sMappingNameTbl entry, and column 0 is a Boolean checkbox.
' SetTestTrayFromResult copies one result row into the tray after CheckDoubleBooking rejects a
' GRDCOL_FILEID/GRDCOL_MONDAIID pair that is already there. The mouse handlers store the pressed
' row and column so MouseUp can either reorder rows by dragging or toggle the checkbox.
' OpenMakeTest copies the checked rows into pb_sMakeTestData and opens frmMakeTestWiz.
' pv_iActiveGrid and pv_bMultiRowAccessed are shared with the rest of frmMain: one tracks which
' grid is highlighted, the other mutes cell-change handling during bulk checkbox edits.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Drawing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "終了Form内で使われる変数"
#End Region

#Region "テストトレイ画面の処理"
    ''' <summary>
    ''' Builds the empty tray once. It creates DataSet "ts_Wel" with table "t_Wel" and a table style
    ''' mapped to the same name, then binds the grid. Rows added later take their column look from
    ''' this style, so a table rebound under the name "t_Wel" keeps these widths and the checkbox
    ''' column.
    ''' </summary>
    Private Sub InitGridWel()

        Dim ts_Wel As DataSet
        Dim dt_Wel As DataTable
        ' Widths by column index. Index 0 is ignored because the checkbox width is measured
        ' instead. Indexes 10 to 14 are 0, which keeps those columns bound but hidden. Entries are
        ' read by pb_sMappingNameTbl index, so the table expects at most fifteen columns.
        Dim ar_iColWid As Integer() = {35, 170, 100, 80, 100, 80, 80, 80, 80, 80, 0, 0, 0, 0, 0}
        Dim iCol As Integer
        Dim p_Col As DataGridColumnStyle()
        Dim pt_Wel As DataGridTableStyle

        ts_Wel = New DataSet("ts_Wel")

        Try
            With grdWel
                .CaptionVisible = False
                .RowHeadersVisible = False
                .RowHeaderWidth = 20
            End With

            dt_Wel = ts_Wel.Tables.Add("t_Wel")
            pt_Wel = New DataGridTableStyle
            pt_Wel.MappingName = "t_Wel"
            pt_Wel.SelectionBackColor = Color.LightGray
            pt_Wel.SelectionForeColor = Color.Black
            pt_Wel.AllowSorting = False

            ' One style per mapping name. Each name is used as the DataTable column name, the
            ' style's MappingName and the header text, so all three stay aligned by index.
            ReDim p_Col(UBound(pb_sMappingNameTbl))
            For iCol = LBound(p_Col) To UBound(p_Col)
                If iCol = 0 Then
                    p_Col(iCol) = New DataGridBoolColumn
                    dt_Wel.Columns.Add(pb_sMappingNameTbl(iCol), Type.GetType("System.Boolean"))
                Else
                    p_Col(iCol) = New DataGridTextBoxColumn
                    dt_Wel.Columns.Add(pb_sMappingNameTbl(iCol), Type.GetType("System.String"))
                End If

                p_Col(iCol).MappingName = pb_sMappingNameTbl(iCol)
                p_Col(iCol).HeaderText = pb_sMappingNameTbl(iCol)

                If iCol = 0 Then
                    ' The checkbox column is sized to its header text: measured width plus 2
                    ' pixels, using grdResult's font.
                    p_Col(iCol).Width = TextRenderer.MeasureText(pb_sMappingNameTbl(iCol), grdResult.Font).Width + 2
                Else
                    p_Col(iCol).Width = ar_iColWid(iCol)
                End If

                p_Col(iCol).NullText = " "
                ' Every column is read-only. The checkbox is changed in code by grdWel_MouseUp and
                ' the check-all menu handlers, not by direct editing.
                p_Col(iCol).ReadOnly = True
                pt_Wel.GridColumnStyles.Add(p_Col(iCol))
            Next

            grdWel.TableStyles.Add(pt_Wel)
            grdWel.SetDataBinding(ts_Wel, "t_Wel")
            grdWel.AllowDrop = True
            grdWel.AllowSorting = False

        Catch ex As Exception
            MessageBox.Show("frmMain:InitGridWel：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds every row checked in grdResult to the tray. A duplicate is skipped and the user is
    ''' warned, and the other checked rows are still added.
    ''' </summary>
    Private Sub AddWelRecords()
        Dim ii As Integer
        Dim iMaxRecord As Integer
        Dim irow As Integer()
        Dim bPrintedMsg As Boolean = False

        ' Moves focus to txtDummy before the grids are read. A wait cursor is shown and restored
        ' on both the normal and the error path.
        Me.ActiveControl = txtDummy
        Dim cPrevCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try

            ' The result grid's bound table is found through its DataSource and DataMember, so the
            ' loop covers all its rows, not only the visible ones.
            Dim ds_Def As DataSet = DirectCast(grdResult.DataSource, DataSet)
            Dim dt_Def As DataTable = ds_Def.Tables(grdResult.DataMember)

            iMaxRecord = dt_Def.Rows.Count

            ' irow always keeps one spare trailing slot. After three checked rows, for example 2,
            ' 5 and 7, it holds {2,5,7,0}, so UBound is 3, and the next loop stops at UBound-1 to
            ' skip the spare slot.
            ReDim irow(0)
            For ii = 0 To iMaxRecord - 1
                If grdResult.Item(ii, GRDCOL_CHECK) = True Then
                    irow(UBound(irow)) = ii
                    ReDim Preserve irow(UBound(irow) + 1)
                End If
            Next

            For ii = LBound(irow) To UBound(irow) - 1
                ' A False result means the row was a duplicate, or that SetTestTrayFromResult
                ' already showed its own error box.
                If Not SetTestTrayFromResult(irow(ii)) Then
                    ' UBound equals the number of checked rows, so the "some duplicated, only new
                    ' ones added" message is for two or more rows and is shown once per call
                    ' through bPrintedMsg.
                    If 1 < UBound(irow) Then
                        If bPrintedMsg Then
                        Else
                            MsgBox("重複している問題があります。" & vbCrLf & "重複していない問題のみ追加します。", MsgBoxStyle.Exclamation, "メッセージ")
                            bPrintedMsg = True
                        End If
                    Else
                        MsgBox("すでに追加されています", MsgBoxStyle.Exclamation, "メッセージ")
                    End If
                End If
            Next

        Catch ex As Exception
            Cursor.Current = cPrevCursor
            MessageBox.Show("frmMain:AddWelRecords：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        irow = Nothing
        Cursor.Current = cPrevCursor
    End Sub

    ''' <summary>
    ''' Copies result row iRow into the tray. It returns True only when a row was actually added. A
    ''' duplicate pair, or any exception, gives False.
    ''' </summary>
    Private Function SetTestTrayFromResult(ByVal iRow As Integer) As Boolean
        Dim ds_Def As DataSet = DirectCast(grdResult.DataSource, DataSet)
        Dim dt_Def As DataTable = ds_Def.Tables(grdResult.DataMember)

        Dim ds_Wel As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_Wel As DataTable = ds_Wel.Tables(grdWel.DataMember)

        Dim ii As Integer
        Dim bAddWel As Boolean = False
        Dim slineinfo As String()

        Try
            ' slineinfo is indexed like pb_sMappingNameTbl. Slot 0 stays empty because the tray
            ' supplies its own checkbox value, and slots 1 onward are read from the result grid's
            ' cell at the same column index.
            ReDim slineinfo(UBound(pb_sMappingNameTbl))
            For ii = LBound(slineinfo) + 1 To UBound(slineinfo)
                slineinfo(ii) = mdlCommon.GetStringFromDataGrid(grdResult, iRow, ii)
            Next

            ' The GRDCOL_SEARCHJK column is replaced with the current pv_sNowJK value. A blank
            ' value is stored as a single space rather than an empty string.
            If Trim(pv_sNowJK) = "" Then
                slineinfo(GRDCOL_SEARCHJK) = " "
            Else
                slineinfo(GRDCOL_SEARCHJK) = pv_sNowJK
            End If

            If CheckDoubleBooking(slineinfo(GRDCOL_FILEID), slineinfo(GRDCOL_MONDAIID)) Then
                ' New rows enter the tray already checked. The object array lists column 0 plus
                ' indexes 1 to 14, so it matches a fifteen-column table.
                dt_Wel.Rows.Add(New Object() {True, _
                                          slineinfo(1), slineinfo(2), slineinfo(3), _
                                          slineinfo(4), slineinfo(5), slineinfo(6), _
                                          slineinfo(7), slineinfo(8), slineinfo(9), _
                                          slineinfo(10), slineinfo(11), slineinfo(12), _
                                          slineinfo(13), slineinfo(14)})

                ' The tray is rebound after each added row. This raises grdWel_DataSourceChanged,
                ' which resets the previous-row fields.
                grdWel.SetDataBinding(ds_Wel, "t_Wel")
                bAddWel = True
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:SetTestTrayFromResult：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bAddWel

    End Function

    ''' <summary>
    ''' Validates the tray's checked rows, copies them into pb_sMakeTestData, opens frmMakeTestWiz
    ''' modally, and then refreshes the history tree.
    ''' </summary>
    Private Sub OpenMakeTest()
        Dim ii, jj, iRecCnt, iCheckCnt As Integer

        Dim MakeTestWiz As New frmMakeTestWiz

        Dim ds_WelD As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_WelD As DataTable = ds_WelD.Tables(grdWel.DataMember)

        ' Focus moves to txtDummy, and DoEvents lets pending UI messages run before the tray table
        ' is read.
        Me.ActiveControl = txtDummy

        Application.DoEvents()

        ' An empty tray is refused with a message before any rows are counted.
        iRecCnt = GetRecordsCount(grdWel)
        If iRecCnt = 0 Then
            MsgBox("作成する問題をテストトレイに追加してください", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        Else
            iCheckCnt = 0
            For ii = 0 To iRecCnt - 1
                If dt_WelD.Rows(ii).Item(pb_sMappingNameTbl(0)) = True Then
                    iCheckCnt = iCheckCnt + 1
                End If
            Next
            If iCheckCnt = 0 Then
                MsgBox("チェックが１つもつけられていません", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            ElseIf 20 < iCheckCnt And iCheckCnt < 100 Then
                Dim frmAMT As New frmAlertMakeTest
                frmAMT.ShowDialog()
                If frmAMT.IsMakeTest() = False Then
                    Exit Sub
                End If
            ElseIf 100 <= iCheckCnt Then
                MsgBox("一度に100問以上のテスト作成はできません。" & vbCrLf & "テスト作成の問題数を減らしてください。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If

            ' One row per checked tray row. There are UBound(pb_sMappingNameTbl) columns because
            ' the checkbox is left out. With fifteen mapping names and 3 checked rows, the array
            ' is indexed (0..2, 0..13).
            ReDim pb_sMakeTestData(iCheckCnt - 1, UBound(pb_sMappingNameTbl) - 1)

            iCheckCnt = 0  'テストトレイからの数
            For ii = 0 To iRecCnt - 1
                If dt_WelD.Rows(ii).Item(LBound(pb_sMappingNameTbl)) = True Then
                    For jj = LBound(pb_sMakeTestData, 2) To UBound(pb_sMakeTestData, 2)
                        ' Column jj of the output comes from table column jj+1, which shifts past
                        ' the checkbox. Appending "" turns a DBNull cell into an empty string
                        ' before CStr.
                        pb_sMakeTestData(iCheckCnt, jj) = CStr(dt_WelD.Rows(ii).Item(jj + 1) & "")
                    Next
                    iCheckCnt = iCheckCnt + 1
                End If
            Next

            'テスト作成画面へ渡す
            MakeTestWiz.ShowDialog()
            SetHistoryTree()
        End If

    End Sub

#Region "追加時のチェック"
    ''' <summary>
    ''' Returns True when no tray row has both the same GRDCOL_FILEID and the same GRDCOL_MONDAIID
    ''' value. Matching only one of the two is not a duplicate. The result is preset to False, so an
    ''' exception inside the loop also reports a duplicate.
    ''' </summary>
    Private Function CheckDoubleBooking(ByVal sFileID As String, ByVal sMondaiID As String) As Boolean
        Dim ds_Wel As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_Wel As DataTable = ds_Wel.Tables(grdWel.DataMember)

        Dim jj, iRecCnt As Integer

        CheckDoubleBooking = False

        Try
            iRecCnt = dt_Wel.Rows.Count
            For jj = 0 To iRecCnt - 1
                If dt_Wel.Rows(jj).Item(GRDCOL_FILEID) = sFileID And dt_Wel.Rows(jj).Item(GRDCOL_MONDAIID) = sMondaiID Then
                    Exit Function 'Falseが返される（重複している）
                End If
            Next
            Return True '重複していない

        Catch ex As Exception
            MessageBox.Show("frmMain:CheckDoubleBooking：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#End Region

#Region "グリッド制御部"

    ''' <summary>
    ''' Makes the tray the highlighted grid. The selection colours are swapped (result grid
    ''' gray/black, tray RoyalBlue/white) only when pv_iActiveGrid was not already 1, and True is
    ''' returned only in that case. The preview refresh and the focus change happen on every call.
    ''' </summary>
    Private Function grdWelActive() As Boolean
        grdWelActive = False

        Try

            If pv_iActiveGrid <> 1 Then
                pv_iActiveGrid = 1
                With grdResult
                    .TableStyles(0).SelectionBackColor = Color.LightGray
                    .TableStyles(0).SelectionForeColor = Color.Black
                End With
                With grdWel
                    .TableStyles(0).SelectionBackColor = Color.RoyalBlue
                    .TableStyles(0).SelectionForeColor = Color.White
                End With
                grdWelActive = True
            End If
            ShowCurrentPreview(grdWel, IsOtherSelectedTray(grdWel.CurrentCell.RowNumber))
            grdWel.Focus()

        Catch ex As Exception
            MessageBox.Show("frmMain:grdWelActive：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "変数"
    '##############################################################################
    '##                              変数
    '##############################################################################

    'ドロップ際の行項目取得

    'ドラッグ

    'アクティブなグリッド

    '(True:作業範囲指定中)
#End Region

#Region "ドロップ関連"

    ''' <summary>
    ''' Remembers where the mouse was pressed for grdWel_MouseUp, and prepares the context menu on a
    ''' right click. With an empty tray, only the Enabled flags are cleared and the visibility from
    ''' the last right click is kept.
    ''' </summary>
    Private Sub grdWel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWel.MouseDown
        Dim bIsEnabled As Boolean
        Dim iCurRow As Integer
        Dim iMostDownRow As Integer
        Dim hInfo As System.Windows.Forms.DataGrid.HitTestInfo
        Dim bIsRangeSelect As Boolean

        Try
            If 0 = GetRecordsCount(grdWel) Then
                conMenuWel_TrayDel.Enabled = False
                conMenuWel_PDF.Enabled = False
                conMenuWel_Text.Enabled = False
                conMenuWel_WpAll.Enabled = False
                conMenuWel_WpAns.Enabled = False
                '------------------------------------------------
                Exit Sub
            End If

            ' pv_iWelMouseDownRow and pv_iWelMouseDownCol are -1 outside any row or column. A
            ' column of -1 means the row header.
            hInfo = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)
            pv_iWelMouseDownRow = hInfo.Row
            pv_iWelMouseDownCol = hInfo.Column

            iCurRow = grdWel.CurrentCell.RowNumber
            iMostDownRow = GetRecordsCount(grdWel)
            '----------------------------------

            Select Case e.Button
                Case MouseButtons.Right
                    bIsRangeSelect = False

                    ' A right click below the rows leaves the single-row items disabled.
                    If -1 = pv_iWelMouseDownRow Then
                        bIsEnabled = False
                    Else
                        ' On a row header, Shift, Ctrl or an existing multi-row selection switches
                        ' to range mode. A plain header click clears the other selections through
                        ' UnselectedTray instead. A right click on a data cell never enters range
                        ' mode.
                        If -1 = pv_iWelMouseDownCol Then
                            If My.Computer.Keyboard.ShiftKeyDown _
                            OrElse My.Computer.Keyboard.CtrlKeyDown Then
                                bIsRangeSelect = True
                            ElseIf IsMultiSelectedTray() Then
                                bIsRangeSelect = True
                            Else
                                UnselectedTray(pv_iWelMouseDownRow)
                            End If
                        End If
                        ' Trim here receives a Boolean, which converts to "True" or "False" and
                        ' back. The net effect is that the items are enabled only when
                        ' pb_typSubject.sTestDocDir is non-empty.
                        bIsEnabled = Trim(pb_typSubject.sTestDocDir <> "")
                        With grdWel
                            .CurrentRowIndex = pv_iWelMouseDownRow
                        End With
                    End If
                    '----------------------------------------
                    If True = bIsRangeSelect Then
                        conMenuWel_TrayDel.Visible = False
                        conMenuWel_PDF.Visible = False
                        conMenuWel_Text.Visible = False
                        conMenuWel_WpAll.Visible = False
                        conMenuWel_WpAns.Visible = False
                        conMenuWel_AllCheckOn.Visible = True
                        conMenuWel_AllCheckOff.Visible = True
                    Else
                        conMenuWel_TrayDel.Visible = False
                        conMenuWel_PDF.Visible = True
                        conMenuWel_Text.Visible = True
                        conMenuWel_WpAll.Visible = True
                        conMenuWel_WpAns.Visible = True
                        conMenuWel_AllCheckOn.Visible = False
                        conMenuWel_AllCheckOff.Visible = False
                        conMenuWel_TrayDel.Enabled = bIsEnabled
                        conMenuWel_PDF.Enabled = bIsEnabled
                        conMenuWel_Text.Enabled = bIsEnabled
                        conMenuWel_WpAll.Enabled = bIsEnabled
                        conMenuWel_WpAns.Enabled = bIsEnabled
                    End If
                    '----------------------------------------

                    Exit Select

                Case MouseButtons.Left

                    If -1 = pv_iWelMouseDownRow Then Exit Sub
                    ' A left press on a data column of another row moves the current row there.
                    ' Column 0 (the checkbox) and the row header are left to the grid's own
                    ' selection handling.
                    If 0 < pv_iWelMouseDownCol AndAlso iCurRow <> pv_iWelMouseDownRow Then
                        With grdWel
                            .UnSelect(iCurRow)
                            .CurrentRowIndex = pv_iWelMouseDownRow
                        End With
                    End If

                    Exit Select

            End Select

            grdWelActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_MouseDown：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Completes a left-button gesture started in grdWel_MouseDown. Releasing on a different row
    ''' moves the record; releasing on the same row in column 0 toggles its checkbox.
    ''' </summary>
    Private Sub grdWel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWel.MouseUp
        Dim iMouseUpRow As Integer
        Dim iMouseUpCol As Integer
        Dim hInfo As System.Windows.Forms.DataGrid.HitTestInfo

        Try
            If 0 = GetRecordsCount(grdWel) Then Exit Sub
            hInfo = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)

            iMouseUpRow = hInfo.Row
            iMouseUpCol = hInfo.Column
            If e.Button <> MouseButtons.Left Then Exit Sub
            ' Both the press and the release must be inside a row. A press that started outside
            ' the rows leaves a stored row of -1 and ends here.
            If iMouseUpRow < 0 Or pv_iWelMouseDownRow < 0 Then Exit Sub

            If iMouseUpRow <> pv_iWelMouseDownRow Then
                ' Drag reorder. For example, pressing on row 2 and releasing on row 5 passes rows
                ' 2 and 5 to SwapRecord, and row 5 then becomes the current row.
                SwapRecord(pv_iWelMouseDownRow, iMouseUpRow, grdWel, UBound(pb_sMappingNameTbl))

                If pv_iWelMouseDownRow <> iMouseUpRow Then
                    With grdWel
                        .UnSelect(pv_iWelMouseDownRow)
                        .CurrentRowIndex = iMouseUpRow
                    End With
                End If
            ElseIf 0 = iMouseUpCol Then
                ' Same Boolean-to-string conversion as in MouseDown. The box toggles only while
                ' pb_typSubject.sTestDocDir is non-empty; otherwise it is forced to unchecked.
                If Trim(pb_typSubject.sTestDocDir <> "") Then
                    '-------Checkbox
                    grdWel(iMouseUpRow, GRDCOL_CHECK) = Not grdWel(iMouseUpRow, GRDCOL_CHECK)
                Else
                    grdWel(iMouseUpRow, GRDCOL_CHECK) = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_MouseUp：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Text data is the only format accepted, because grdWel_DragDrop reads the dragged result row
    ''' index as text.
    ''' </summary>
    Private Sub grdWel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdWel.DragEnter

        Try

            If e.Data.GetDataPresent(DataFormats.Text) Then

                e.Effect = DragDropEffects.Copy

            Else

                ' don't allow

                e.Effect = DragDropEffects.None

            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_DragEnter：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdWel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdWel.DragDrop
        Dim iDropItem As Integer

        Try

            ' pv_sWhichDragFrom names the source grid of the current drag. It is cleared in
            ' Finally, so a later drop with no new drag start falls into the error branch.
            If pv_sWhichDragFrom = "Result" Then

                ' The dropped text is the row index in grdResult that SetTestTrayFromResult
                ' copies.
                iDropItem = CInt(e.Data.GetData(DataFormats.Text))

                ' Rows cannot be added while pb_typSubject.sTestDocDir is empty, but only when
                ' pv_sDropDownRow converts to a value of 0 or more.
                If CDbl(pv_sDropDownRow) >= 0 AndAlso pb_typSubject.sTestDocDir = "" Then
                    MsgBox("セットアップされていない年度のデータはトレイに入れることはできません", MsgBoxStyle.Exclamation, "エラー")
                    Exit Sub
                Else
                    If SetTestTrayFromResult(iDropItem) = False Then
                        MsgBox("すでに追加されています", MsgBoxStyle.Exclamation, "メッセージ")
                    End If

                End If


            ElseIf pv_sWhichDragFrom = "History" Then

                ' A drop from the history view is handed entirely to SetTestTrayFromHistory.
                SetTestTrayFromHistory(False)

            Else
                MsgBox("ドラッグ＆ドロップのコピー先が不正です", MsgBoxStyle.Exclamation, "エラー")
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_DragDrop：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' erase previous drag operation content
            pv_sWhichDragFrom = ""
        End Try

    End Sub

    Private Sub grdWel_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWel.CurrentCellChanged
        Try
            ' The check-all handlers set pv_bMultiRowAccessed while they edit many rows, so the
            ' cell snapping and the preview refresh below are skipped during those edits.
            If pv_bMultiRowAccessed Then Exit Sub
            '---------------------------------------------------------------
            If GRDCOL_VISIBLE < grdWel.CurrentCell.ColumnNumber Then
                grdWel.CurrentCell = New DataGridCell(grdWel.CurrentCell.RowNumber, GRDCOL_CHECK)
            End If
            grdWelActive()
            '------------------------------------------------------------------
            ShowCurrentPreview(grdWel, IsOtherSelectedTray(grdWel.CurrentCell.RowNumber))
            '------------------------------------------
        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_CurrentCellChanged：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each rebinding of the tray resets pv_grdPrevDataBef and pv_iPrevRowBef, so nothing stored
    ''' for the previous binding is reused.
    ''' </summary>
    Private Sub grdWel_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWel.DataSourceChanged
        Try
            pv_grdPrevDataBef = Nothing
            pv_iPrevRowBef = 0
        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_DataSourceChanged：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Every repaint reselects the current row and refreshes the preview. Any exception is ignored,
    ''' so painting never opens a message box.
    ''' </summary>
    Private Sub grdWel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdWel.Paint
        Try
            grdWel.Select(grdWel.CurrentCell.RowNumber)
            ShowCurrentPreview(grdWel, IsOtherSelectedTray(grdWel.CurrentCell.RowNumber))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delete is marked handled, and no other key is intercepted.
    ''' </summary>
    Private Sub grdWel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdWel.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete

                    e.Handled = True
            End Select
        Catch ex As Exception
            MessageBox.Show("frmMain:grdWel_KeyDown：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    '------------------------------------------------------------------------
    ' クリアボタン
    '------------------------------------------------------------------------

    Private Sub btnWelClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWelClear.Click
        ' The replacement DataSet's own name does not matter. Its table is named "t_Wel" so the
        ' table style from InitGridWel keeps applying.
        Dim oDS_MakeTest As New DataSet("データセット２")
        Dim otblMakeTest As DataTable
        Dim iGyou As Integer

        ' With no rows there is nothing to clear, so no sound or confirmation is shown.
        If 1 > GetRecordsCount(grdWel) Then Exit Sub

        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Try
            Call PlaySound("Click4.wav")

            If vbNo = MsgBox("トレイにある問題を削除しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "確認") Then
                Exit Sub
            End If

            ' The tray is emptied by binding a fresh table with the same column layout as
            ' InitGridWel, rather than by deleting rows one at a time.
            otblMakeTest = oDS_MakeTest.Tables.Add("t_Wel")
            For iGyou = LBound(pb_sMappingNameTbl) To UBound(pb_sMappingNameTbl)
                If 0 = iGyou Then
                    otblMakeTest.Columns.Add(pb_sMappingNameTbl(iGyou), Type.GetType("System.Boolean"))
                Else
                    otblMakeTest.Columns.Add(pb_sMappingNameTbl(iGyou), Type.GetType("System.String"))
                End If
            Next
            grdWel.SetDataBinding(oDS_MakeTest, "t_Wel")
            ' The tray is marked active before activity passes to the result grid through
            ' grdResultActive.
            pv_iActiveGrid = 1
            grdResultActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:btnWelClear_Click：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    '##############################################################################
    '##              １つ上
    '##############################################################################
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim iGyouSuu As Integer
        Dim iActiveRow As Integer

        Me.ActiveControl = txtDummy
        Application.DoEvents()
        Try

            If 0 = GetRecordsCount(grdWel) Then Exit Sub

            iGyouSuu = GetRecordsCount(grdWel)
            iActiveRow = grdWel.CurrentCell.RowNumber

            ' Moves the current row up one place. From row 3, rows 3 and 2 go to SwapRecord and
            ' the current row becomes 2. On row 0 nothing moves, but the tray is still activated.
            If 0 < iGyouSuu And 0 < iActiveRow Then
                Call PlaySound("Click4.wav")
                SwapRecord(iActiveRow, iActiveRow - 1, grdWel, UBound(pb_sMappingNameTbl))
                grdWel.UnSelect(iActiveRow)
                With grdWel
                    .CurrentRowIndex = .CurrentRowIndex - 1
                End With

            End If

            grdWelActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:btnUp_Click：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    '##############################################################################
    '##              １つ下
    '##############################################################################
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim iGyouSuu As Integer
        Dim iActiveRow As Integer

        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Try
            If 0 = GetRecordsCount(grdWel) Then Exit Sub

            iGyouSuu = GetRecordsCount(grdWel)
            iActiveRow = grdWel.CurrentCell.RowNumber

            ' Mirror of btnUp_Click. The last row, at index count-1, cannot move down.
            If 0 < iGyouSuu And iActiveRow < iGyouSuu - 1 Then
                Call PlaySound("Click4.wav")

                SwapRecord(iActiveRow, iActiveRow + 1, grdWel, UBound(pb_sMappingNameTbl))
                grdWel.UnSelect(iActiveRow)

                With grdWel
                    .CurrentRowIndex = .CurrentRowIndex + 1
                End With

            End If

            grdWelActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:btnDown_Click：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    '##############################################################################
    '##              テスト作成 ボタン
    '##############################################################################
    Private Sub btnMakeTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click
        ' The sound plays even when OpenMakeTest refuses to continue.
        Call PlaySound("Type.wav")
        Call OpenMakeTest()
    End Sub
#End Region

#Region "コンテキストメニュー"
    ''' <summary>
    ''' Checks every selected tray row. The current cell is saved first and put back afterwards.
    ''' pv_bMultiRowAccessed is set so grdWel_CurrentCellChanged does nothing meanwhile, and it is
    ''' reset in Finally even on error.
    ''' </summary>
    Private Sub conMenuWel_AllCheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_AllCheckOn.Click
        Dim oColumnIndex As Object
        Dim oRowIndex As Object
        Dim iRowsCount As Integer
        Dim i As Integer

        Try

            pv_bMultiRowAccessed = True
            grdWel.SuspendLayout()
            oRowIndex = grdWel.CurrentCell.RowNumber
            oColumnIndex = grdWel.CurrentCell.ColumnNumber
            '--------------------------------
            iRowsCount = grdWel.BindingContext(grdWel.DataSource, grdWel.DataMember).Count
            For i = 0 To iRowsCount - 1

                If grdWel.IsSelected(i) Then
                    grdWel(i, GRDCOL_CHECK) = True
                End If

            Next i

            '--------------------------------
            grdWel.CurrentCell = New DataGridCell(CInt(oRowIndex), CInt(oColumnIndex))
            grdWel.ResumeLayout()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuWel_AllCheckOn_Click：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            pv_bMultiRowAccessed = False
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as conMenuWel_AllCheckOn_Click, but clears the checkbox of every selected row.
    ''' </summary>
    Private Sub conMenuWel_AllCheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_AllCheckOff.Click
        Dim oColumnIndex As Object
        Dim oRowIndex As Object
        Dim iRowsCount As Integer
        Dim i As Integer

        Try

            pv_bMultiRowAccessed = True
            grdWel.SuspendLayout()
            oRowIndex = grdWel.CurrentCell.RowNumber
            oColumnIndex = grdWel.CurrentCell.ColumnNumber
            '--------------------------------
            iRowsCount = grdWel.BindingContext(grdWel.DataSource, grdWel.DataMember).Count
            For i = 0 To iRowsCount - 1

                If grdWel.IsSelected(i) Then
                    grdWel(i, GRDCOL_CHECK) = False
                End If

            Next i

            '--------------------------------
            grdWel.CurrentCell = New DataGridCell(CInt(oRowIndex), CInt(oColumnIndex))
            grdWel.ResumeLayout()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuWel_AllCheckOff_Click：" & Err.Number & ControlChars.CrLf & Err.Description, _
                "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            pv_bMultiRowAccessed = False
        End Try
    End Sub

#Region "ファイル読込"
    ''' <summary>
    ''' Each file-open handler plays a sound, and then works only when the tray has at least one
    ''' row, passing grdWel and True to its opener.
    ''' </summary>
    Private Sub conMenuWel_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_PDF.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFilePDF(grdWel, True)
        End If
    End Sub
    Private Sub conMenuWel_Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_Text.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileTXT(grdWel, True)
        End If

    End Sub
    Private Sub conMenuWel_WpAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_WpAll.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileDOCAll(grdWel, True)
        End If
    End Sub
    Private Sub conMenuWel_WpTan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_WpTan.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileDOC(grdWel, True)
        End If
    End Sub
    Private Sub conMenuWel_WpAns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_WpAns.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileAns(grdWel, True)
        End If
    End Sub
    Private Sub conMenuWel_WpExp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_WpExp.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileExp(grdWel, True)
        End If
    End Sub
    Private Sub conMenuWel_Info_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuWel_Info.Click
        Call PlaySound("Type.wav")
        If GetRecordsCount(grdWel) > 0 Then
            OpenFileInfo(grdWel, True)
        End If
    End Sub
#End Region
#End Region

End Class
