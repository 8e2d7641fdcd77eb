' Selection checks for the grdResult and grdWel DataGrid controls, plus click handlers for the
' preview buttons. Each grid helper suspends layout and saves the current cell. It takes the bound
' record count from the grid's BindingContext, then scans or clears row selection with IsSelected
' or UnSelect. Before resuming layout it puts the saved cell back, both on early exits and on the
' normal path. The button handlers first move focus to txtDummy and play Type.wav, then either
' raise a menu item's Click or toggle a text box between read-only and editable.
Option Explicit On

Imports System.Drawing.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '********************************************************************************
    ' Purpose   :結果グリッド内で複数選択されているレコードを単一選択に変更する関数[16b]
    ' 
    ' Inputs    :None
    ' 
    ' Outputs   :True or False
    '********************************************************************************
    Private Function IsMultiSelectedResult() As Boolean
        ' False is the default result, and it is also what the caller gets when an exception is
        ' caught below.
        IsMultiSelectedResult = False

        Try
            With grdResult
                .SuspendLayout()
                ' The current row and column are saved first so the same cell can be reassigned on
                ' every exit path; they are held as Object and cast back to Integer.
                Dim rowIndex As Object = .CurrentCell.RowNumber
                Dim colIndex As Object = .CurrentCell.ColumnNumber
                ' The record count comes from the CurrencyManager for the grid's DataSource and
                ' DataMember and bounds both scans; with zero records neither loop runs and the
                ' result stays False.
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                ' The scan stops at the first selected row that has a later selected row. For
                ' example, with rows 1 and 4 selected, itr=1 finds itr2=4 and returns True. A
                ' single selected row makes every inner scan come up empty.
                For itr As Integer = 0 To recordQty - 1
                    If .IsSelected(itr) Then
                        For itr2 As Integer = itr + 1 To recordQty - 1
                            If .IsSelected(itr2) Then
                                ' The saved cell is restored and layout resumed before the early
                                ' exit, so the SuspendLayout call above is balanced on this path
                                ' too.
                                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                                .ResumeLayout()
                                IsMultiSelectedResult = True
                                Exit Function
                            End If
                        Next itr2
                    End If
                Next itr

                ' No second selected row was found, so the same restore and resume run on the
                ' normal path and the result stays False.
                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            ' The message is built from the VB Err object, not from ex, and the function then
            ' returns False.
            MessageBox.Show("(IsMultiSelectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' This is the same two-row scan as IsMultiSelectedResult, applied to grdWel: it returns True
    ''' as soon as two selected rows are found.
    ''' </summary>
    Private Function IsMultiSelectedTray() As Boolean
        IsMultiSelectedTray = False

        Try
            With grdWel
                .SuspendLayout()
                Dim rowIndex As Object = .CurrentCell.RowNumber
                Dim colIndex As Object = .CurrentCell.ColumnNumber
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                For itr As Integer = 0 To recordQty - 1
                    If .IsSelected(itr) Then
                        For itr2 As Integer = itr + 1 To recordQty - 1
                            If .IsSelected(itr2) Then
                                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                                .ResumeLayout()
                                IsMultiSelectedTray = True
                                Exit Function
                            End If
                        Next itr2
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsMultiSelectedTray)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when any row other than iRowIndex is selected; whether iRowIndex itself is
    ''' selected does not matter. With iRowIndex=2 and five records, it checks rows 0 and 1, then
    ''' rows 3 and 4.
    ''' </summary>
    Private Function IsOtherSelectedResult(ByVal iRowIndex As Integer) As Boolean
        IsOtherSelectedResult = False

        Try
            With grdResult
                .SuspendLayout()
                Dim rowIndex As Object = .CurrentCell.RowNumber
                Dim colIndex As Object = .CurrentCell.ColumnNumber
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                ' Rows before iRowIndex are checked here; when iRowIndex is 0 this loop does not
                ' run.
                For itr As Integer = 0 To iRowIndex - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next itr

                ' Rows after iRowIndex, up to the last bound record, are checked here; when
                ' iRowIndex is the last row this loop does not run.
                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' This is the grdWel counterpart of IsOtherSelectedResult, using the same two ranges that skip
    ''' iRowIndex.
    ''' </summary>
    Private Function IsOtherSelectedTray(ByVal iRowIndex As Integer) As Boolean
        IsOtherSelectedTray = False

        Try
            With grdWel
                .SuspendLayout()
                Dim rowIndex As Object = .CurrentCell.RowNumber
                Dim colIndex As Object = .CurrentCell.ColumnNumber
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                For itr As Integer = 0 To iRowIndex - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next itr

                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedTray)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    '********************************************************************************
    ' Purpose   :結果グリッド内の選択レコードを単一選択に変更する[16b]
    ' 
    ' Inputs    :None
    ' 
    ' Outputs   :None
    '********************************************************************************
    Private Sub UnselectedResult(ByVal iRowIndex As Integer)
        ' Unselects every row except iRowIndex and leaves that row as it was, without selecting
        ' it. With iRowIndex=3 and six records, rows 0–2 and 4–5 are unselected.
        Try
            With grdResult
                .SuspendLayout()
                Dim rowIndex As Object = .CurrentCell.RowNumber
                Dim colIndex As Object = .CurrentCell.ColumnNumber
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                For itr As Integer = 0 To iRowIndex - 1
                    .UnSelect(itr)
                Next itr

                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    .UnSelect(itr)
                Next itr

                ' Reassigning the saved current cell after the UnSelect calls keeps the grid's
                ' current position where it was before the clear.
                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(UnselectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Moving focus to txtDummy and calling DoEvents lets pending focus messages run before the
    ''' sound plays. PerformClick then raises the menu item's Click, so this button runs the same
    ''' code as the menu.
    ''' </summary>
    Private Sub btnShowWpAppAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpAppAns.Click
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEEditAns.PerformClick()

    End Sub

    ''' <summary>
    ''' This follows the same focus, sound and PerformClick sequence, forwarding to MenuEEditExp.
    ''' </summary>
    Private Sub btnShowWpAppExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpAppExp.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEEditExp.PerformClick()

    End Sub

    ''' <summary>
    ''' This follows the same sequence, forwarding to MenuEEditInfo.
    ''' </summary>
    Private Sub btnShowInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowInfo.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEEditInfo.PerformClick()

    End Sub

    ''' <summary>
    ''' This follows the same sequence, forwarding to MenuEMaxMin.
    ''' </summary>
    Private Sub btnSizeKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSizeKaniHyouji.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEMaxMin.PerformClick()

    End Sub

    '罫外表示編集可否ボタンクリック時

    Private Sub btnLockKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockKaniHyouji.Click
        ' Focus leaves the text box before its ReadOnly state is toggled below.
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        With Me.btnLockKaniHyouji
            ' ReadOnly holds the lock state. When it is True, the box is unlocked: image 1, the
            ' unlock tooltip, a light yellow background and editable text. Otherwise it goes back
            ' to image 0, the lock tooltip, white and read-only.
            If Me.txtKaniHyouji.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockKaniHyouji, TIPS_BTNUNLOCK)
                Me.txtKaniHyouji.BackColor = Color.LightYellow
                Me.txtKaniHyouji.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockKaniHyouji, TIPS_BTNLOCK)
                Me.txtKaniHyouji.BackColor = Color.White
                Me.txtKaniHyouji.ReadOnly = True
            End If
        End With
    End Sub

    '備考編集可否ボタンクリック時
    Private Sub btnLockBikou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockBikou.Click

        ' This is the same toggle as btnLockKaniHyouji_Click, applied to txtBikou and its button.
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        With Me.btnLockBikou
            ' Image index 1 and the light yellow background mark the editable state, matching the
            ' other lock buttons.
            If Me.txtBikou.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockBikou, TIPS_BTNUNLOCK)
                Me.txtBikou.BackColor = Color.LightYellow
                Me.txtBikou.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockBikou, TIPS_BTNLOCK)
                Me.txtBikou.BackColor = Color.White
                Me.txtBikou.ReadOnly = True
            End If
        End With
    End Sub

    'メモ編集可否ボタンクリック時
    Private Sub btnLockMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockMemo.Click

        ' This is the same toggle again, applied to txtMemo and btnLockMemo.
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
        PlaySound("Type.wav")

        With Me.btnLockMemo
            If Me.txtMemo.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockMemo, TIPS_BTNUNLOCK)
                Me.txtMemo.BackColor = Color.LightYellow
                Me.txtMemo.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockMemo, TIPS_BTNLOCK)
                Me.txtMemo.BackColor = Color.White
                Me.txtMemo.ReadOnly = True
            End If
        End With
    End Sub


    ''' <summary>
    ''' Clicking the tab control only moves focus to txtDummy and processes pending messages.
    ''' </summary>
    Private Sub TabCtrPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCtrPreview.Click
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' This is the grdWel counterpart of UnselectedResult: it unselects every row except iRowIndex
    ''' and keeps the current cell.
    ''' </summary>
    Private Sub UnselectedTray(ByVal iRowIndex As Integer)
        Try
            '行のすべてのセルを非選択にする()
            With grdWel
                .SuspendLayout()

                Dim currentCellRowNumber As Object
                Dim currentCellColumnNumber As Object
                Dim rowCount As Integer
                Dim i As Integer
                currentCellRowNumber = .CurrentCell.RowNumber
                currentCellColumnNumber = .CurrentCell.ColumnNumber
                ' BindingContext.Item is the same lookup as the indexer used in the other helpers,
                ' so rowCount is the bound record count.
                rowCount = .BindingContext.Item(.DataSource, .DataMember).Count

                '行のすべてのセルを非選択にする
                For i = 0 To iRowIndex - 1
                    .UnSelect(i)
                Next
                ' With iRowIndex at the last record this loop is empty, and only the earlier rows
                ' are cleared.
                For i = iRowIndex + 1 To rowCount - 1
                    .UnSelect(i)
                Next

                .CurrentCell = New DataGridCell(CType(currentCellRowNumber, Integer), CType(currentCellColumnNumber, Integer))

                .ResumeLayout()
            End With
        Catch objException As Exception
            ' On error, the message shows Err.Number converted with CStr together with
            ' Err.Description.
            MessageBox.Show("(UnselectedTray)エラー番号：" & CStr(Err.Number) & ControlChars.CrLf & Err.Description, "エラー")
        End Try

    End Sub

End Class
