Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports RichTextBoxExLib
Imports DataGridExLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub UnselectedTray(ByVal iRowIndex As Integer)
        Try
            '行のすべてのセルを非選択にする()
            With grdWel
                .SuspendLayout()

                Dim currentCellRowNumber As Object
                Dim currentCellColumnNumber As Object
                Dim rowCount As Integer
                Dim i As Integer
                ' The current cell is saved before unselecting and set again afterwards, so the
                ' cursor position is unchanged when the method returns.
                currentCellRowNumber = .CurrentCell.RowNumber
                currentCellColumnNumber = .CurrentCell.ColumnNumber
                ' The count comes from the bound list's currency manager, so it is the number of
                ' data rows. For example, with 5 rows and iRowIndex 2, rows 0, 1, 3 and 4 are
                ' unselected and row 2 keeps its state.
                rowCount = .BindingContext.Item(.DataSource, .DataMember).Count

                '行のすべてのセルを非選択にする
                For i = 0 To iRowIndex - 1
                    .UnSelect(i)
                Next
                ' Starting at iRowIndex + 1 skips the given row. When iRowIndex is 0, the first
                ' loop does not run.
                For i = iRowIndex + 1 To rowCount - 1
                    .UnSelect(i)
                Next

                ' Reassigning the saved cell puts the current cell back where it was before the
                ' rows were unselected.
                .CurrentCell = New DataGridCell(CType(currentCellRowNumber, Integer), CType(currentCellColumnNumber, Integer))

                .ResumeLayout()
            End With
        Catch objException As Exception
            ' Inside this Catch, Err carries the caught exception's number and message.
            MessageBox.Show("(UnselectedTray)エラー番号：" & CStr(Err.Number) & ControlChars.CrLf & Err.Description, "エラー")
        End Try

    End Sub


#Region "簡易表示のコンテキストメニュー"

    ''' <summary>
    ''' コンテキストメニュー項目の使用可否
    ''' </summary>
    Private Sub ContextMenu_KaniHyouji_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_KaniHyouji.Opening
        ' Cut and Delete need an editable box and a non-empty selection. Copy needs only a
        ' selection.
        With ContextMenu_KaniHyouji
            ' 「元に戻す」
            .Items.Item("conMenuKaniHyouji_Undo").Enabled = Me.txtKaniHyouji.CanUndo
            ' 「切り取り」
            .Items.Item("conMenuKaniHyouji_Cut").Enabled = (Not Me.txtKaniHyouji.ReadOnly) And (0 < Me.txtKaniHyouji.SelectionLength)
            ' 「コピー」
            .Items.Item("conMenuKaniHyouji_Copy").Enabled = (0 < Me.txtKaniHyouji.SelectionLength)
            ' 「貼り付け」
            .Items.Item("conMenuKaniHyouji_Paste").Enabled = Me.txtKaniHyouji.CanPaste(DataFormats.GetFormat(DataFormats.Text))
            ' 「削除」
            .Items.Item("conMenuKaniHyouji_Delete").Enabled = (Not Me.txtKaniHyouji.ReadOnly) And (0 < Me.txtKaniHyouji.SelectionLength)
            ' 「すべて選択」
            .Items.Item("conMenuKaniHyouji_SelectAll").Enabled = (Me.txtKaniHyouji.SelectionLength < Me.txtKaniHyouji.TextLength)
        End With
        ' The text box gets focus so the menu commands act on it.
        txtKaniHyouji.Focus()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「元に戻す」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_Undo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Undo.Click
        ' 「元に戻す」
        Me.txtKaniHyouji.Undo()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「切り取り」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_Cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Cut.Click
        ' 「切り取り」
        Me.txtKaniHyouji.Cut()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「コピー」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Copy.Click
        ' 「コピー」
        Me.txtKaniHyouji.Copy()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「貼り付け」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Paste.Click
        ' 「貼り付け」
        Me.txtKaniHyouji.Paste()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「削除」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Delete.Click
        ' 「削除」
        Me.txtKaniHyouji.SelectedText = String.Empty
    End Sub

    ''' <summary>
    ''' コンテキストメニュー「すべて選択」を押した時
    ''' </summary>
    Private Sub conMenuKaniHyouji_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_SelectAll.Click
        ' 「すべて選択」
        Me.txtKaniHyouji.SelectAll()
    End Sub

#End Region

End Class
