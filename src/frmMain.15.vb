Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "終了Form内で使われる変数"
#End Region

#Region "結果選択画面の処理"

    Private Sub grdResult_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DataSourceChanged
        Try
            ' Clears the saved previous grid and row, so the next preview does not compare against
            ' data from the old source.
            pv_grdPrevDataBef = Nothing
            pv_iPrevRowBef = 0
            ' Shows the 1-based position of the current row, not the total row count.
            txtRecCount.Text = CStr(grdResult.CurrentCell.RowNumber + 1)
            ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_DataSourceChanged：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdResult_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdResult.Paint
        Try
            ' Runs on every repaint so the current row stays selected. Errors are ignored here so
            ' a failure does not raise a message box on each repaint.
            grdResult.Select(grdResult.CurrentCell.RowNumber)
            ShowCurrentPreview(grdResult, IsOtherSelectedResult(grdResult.CurrentCell.RowNumber))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdResult.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                ' Marking Delete as handled keeps the grid from acting on the key.
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:grdResult_KeyDown：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExpResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpResult.Click
        PlaySound("Click4.wav")
        ' Runs whatever is bound to the menu item's Click, so the button and the menu stay in
        ' step.
        MenuTResultExp.PerformClick()
        grdResultActive()
    End Sub

    Private Sub btnPutTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPutTray.Click
        PlaySound("Click4.wav")
        AddWelRecords()
        grdResultActive()
    End Sub

#Region "すべてチェックオンボタン処理"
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

            ' pv_sDropDownRow holds a row index as text. If it is empty, CInt throws and the error
            ' is shown by the Catch below.
            If Not SetTestTrayFromResult(CInt(pv_sDropDownRow)) Then
                MsgBox("すでに追加されています", MsgBoxStyle.Exclamation, "メッセージ")
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_TrayIn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_CheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_CheckOn.Click
        Try
            grdResult.Item(grdResult.CurrentCell.RowNumber, 0) = True
        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_CheckOn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_CheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_CheckOff.Click
        Try
            grdResult.Item(grdResult.CurrentCell.RowNumber, 0) = False
        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_CheckOff_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub conMenuResult_AllCheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_AllCheckOn.Click
        Dim irow, icol As Object
        Dim i As Integer

        Try

            ' The flag is set only while the selected rows are changed and is cleared in Finally,
            ' even on error.
            pv_bMultiRowAccessed = True

            With grdResult
                .SuspendLayout()
                ' The current cell is saved before the loop and restored after it, so the user
                ' stays on the same cell.
                irow = .CurrentCell.RowNumber
                icol = .CurrentCell.ColumnNumber

                For i = 0 To .BindingContext(.DataSource, .DataMember).Count - 1
                    ' Only selected rows are changed. The current row alone changes only if it is
                    ' selected.
                    If .IsSelected(i) Then
                        .Item(i, 0) = True
                    End If
                Next

                .CurrentCell = New DataGridCell(CInt(irow), CInt(icol))
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuResult_AllCheckOn_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            pv_bMultiRowAccessed = False
        End Try

    End Sub

    Private Sub conMenuResult_AllCheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuResult_AllCheckOff.Click
        Dim irow, icol As Object
        Dim i As Integer

        Try

            ' Same flag handling as the check-on handler above.
            pv_bMultiRowAccessed = True

            With grdResult
                .SuspendLayout()
                irow = .CurrentCell.RowNumber
                icol = .CurrentCell.ColumnNumber

                For i = 0 To .BindingContext(.DataSource, .DataMember).Count - 1
                    If .IsSelected(i) Then
                        .Item(i, 0) = False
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

#Region "テストトレイ画面の処理"
    Private Sub InitGridWel()

        Dim ts_Wel As DataSet
        Dim dt_Wel As DataTable
        ' One width per tray column. Column 0 is sized from its header text instead, and columns
        ' 10 to 14 are 0 wide, so the duplicate key and the pv_sNowJK value stay hidden.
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

            ' Widths come from ar_iColWid by the same index, so pb_sMappingNameTbl may have at
            ' most 15 entries.
            ReDim p_Col(UBound(pb_sMappingNameTbl))
            For iCol = LBound(p_Col) To UBound(p_Col)
                If iCol = 0 Then
                    p_Col(iCol) = New DataGridBoolColumn
                    ' Column 0 is the Boolean check column that OpenMakeTest reads. All other
                    ' columns are strings.
                    dt_Wel.Columns.Add(pb_sMappingNameTbl(iCol), Type.GetType("System.Boolean"))
                Else
                    p_Col(iCol) = New DataGridTextBoxColumn
                    dt_Wel.Columns.Add(pb_sMappingNameTbl(iCol), Type.GetType("System.String"))
                End If

                p_Col(iCol).MappingName = pb_sMappingNameTbl(iCol)
                p_Col(iCol).HeaderText = pb_sMappingNameTbl(iCol)

                If iCol = 0 Then
                    p_Col(iCol).Width = TextRenderer.MeasureText(pb_sMappingNameTbl(iCol), grdResult.Font).Width + 2
                Else
                    p_Col(iCol).Width = ar_iColWid(iCol)
                End If

                p_Col(iCol).NullText = " "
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

    Private Sub AddWelRecords()
        Dim ii As Integer
        Dim iMaxRecord As Integer
        Dim irow As Integer()
        Dim bPrintedMsg As Boolean = False

        Me.ActiveControl = txtDummy
        Dim cPrevCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim ds_Def As DataSet = DirectCast(grdResult.DataSource, DataSet)
            Dim dt_Def As DataTable = ds_Def.Tables(grdResult.DataMember)

            iMaxRecord = dt_Def.Rows.Count

            ReDim irow(0)
            ' Each checked row index is written into the last slot and the array then grows by
            ' one, so it always ends with one unused slot. Example: checked rows 2 and 5 give {2,
            ' 5, 0} with UBound 2.
            For ii = 0 To iMaxRecord - 1
                If grdResult.Item(ii, 0) = True Then
                    irow(UBound(irow)) = ii
                    ReDim Preserve irow(UBound(irow) + 1)
                End If
            Next

            ' The loop stops before the unused last slot. With nothing checked UBound is 0 and the
            ' loop does not run.
            For ii = LBound(irow) To UBound(irow) - 1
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
            ' The cursor is restored here and again below, so it is never left as the wait cursor
            ' after an error.
            Cursor.Current = cPrevCursor
            MessageBox.Show("frmMain:AddWelRecords：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        irow = Nothing
        Cursor.Current = cPrevCursor
    End Sub

    Private Function SetTestTrayFromResult(ByVal iRow As Integer) As Boolean
        Dim ds_Def As DataSet = DirectCast(grdResult.DataSource, DataSet)
        Dim dt_Def As DataTable = ds_Def.Tables(grdResult.DataMember)

        Dim ds_Wel As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_Wel As DataTable = ds_Wel.Tables(grdWel.DataMember)

        Dim ii As Integer
        Dim bAddWel As Boolean = False
        Dim slineinfo As String()

        Try
            ReDim slineinfo(UBound(pb_sMappingNameTbl))
            ' Index 0 is skipped because the tray row gets True for its check column regardless of
            ' the result row's check state.
            For ii = LBound(slineinfo) + 1 To UBound(slineinfo)
                slineinfo(ii) = mdlCommon.GetStringFromDataGrid(grdResult, iRow, ii)
            Next

            ' Column 14 always takes the current pv_sNowJK value, not the result grid's value. A
            ' blank value becomes a single space.
            If Trim(pv_sNowJK) = "" Then
                slineinfo(GRDCOL_SEARCHJK) = " "
            Else
                slineinfo(GRDCOL_SEARCHJK) = pv_sNowJK
            End If

            ' Columns 10 and 11 together are the duplicate key checked against the tray.
            If CheckDoubleBooking(slineinfo(GRDCOL_FILEID), slineinfo(GRDCOL_MONDAIID)) Then
                dt_Wel.Rows.Add(New Object() {True, _
                                          slineinfo(1), slineinfo(2), slineinfo(3), _
                                          slineinfo(4), slineinfo(5), slineinfo(6), _
                                          slineinfo(7), slineinfo(8), slineinfo(9), _
                                          slineinfo(10), slineinfo(11), slineinfo(12), _
                                          slineinfo(13), slineinfo(14)})

                ' Rebinding after the add makes the tray grid show the new row.
                grdWel.SetDataBinding(ds_Wel, "t_Wel")
                bAddWel = True
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:SetTestTrayFromResult：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' False means either the row was already in the tray or an error occurred. Callers report
        ' both as a duplicate.
        Return bAddWel

    End Function

    Private Sub OpenMakeTest()
        Dim ii, jj, iRecCnt, iCheckCnt As Integer

        Dim MakeTestWiz As New frmMakeTestWiz

        Dim ds_WelD As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_WelD As DataTable = ds_WelD.Tables(grdWel.DataMember)

        ' Focus is moved off the tray grid and pending messages are processed before its rows are
        ' read.
        Me.ActiveControl = txtDummy

        Application.DoEvents()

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
            ' Limits: 0 checked is refused, 1 to 20 go straight on, 21 to 99 need confirmation in
            ' frmAlertMakeTest, and 100 or more are refused.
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

            ' The check column is left out, so each row holds the remaining columns. Example: with
            ' 15 mapping names (UBound 14) and 3 checked rows the array is (0 To 2, 0 To 13).
            ReDim pb_sMakeTestData(iCheckCnt - 1, UBound(pb_sMappingNameTbl) - 1)

            ' Reused as the write index into pb_sMakeTestData.
            iCheckCnt = 0  'テストトレイからの数
            For ii = 0 To iRecCnt - 1
                If dt_WelD.Rows(ii).Item(LBound(pb_sMappingNameTbl)) = True Then
                    For jj = LBound(pb_sMakeTestData, 2) To UBound(pb_sMakeTestData, 2)
                        ' The jj + 1 offset skips the check column. Appending "" turns a DBNull
                        ' cell into an empty string.
                        pb_sMakeTestData(iCheckCnt, jj) = CStr(dt_WelD.Rows(ii).Item(jj + 1) & "")
                    Next
                    iCheckCnt = iCheckCnt + 1
                End If
            Next

            'テスト作成画面へ渡す
            MakeTestWiz.ShowDialog()
            ' Runs after the wizard dialog closes, whether or not a test was made.
            SetHistoryTree()
        End If

    End Sub

#Region "追加時のチェック"
    Private Function CheckDoubleBooking(ByVal sFileID As String, ByVal sMondaiID As String) As Boolean
        Dim ds_Wel As DataSet = DirectCast(grdWel.DataSource, DataSet)
        Dim dt_Wel As DataTable = ds_Wel.Tables(grdWel.DataMember)

        Dim jj, iRecCnt As Integer

        ' Stays False if an exception is caught, so a failed check blocks the add just like a
        ' duplicate.
        CheckDoubleBooking = False

        Try
            iRecCnt = dt_Wel.Rows.Count
            For jj = 0 To iRecCnt - 1
                ' Both columns must match. A row with the same first ID but a different second ID
                ' is not a duplicate.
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

    Private Function grdWelActive() As Boolean
        grdWelActive = False

        Try

            ' Colors are swapped only when the tray is not already active. The return value is
            ' True only on that switch, while the preview and focus update on every call.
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

End Class
