' Drives the right-click menu of the txtKaniHyouji text box. When the menu opens, each item is
' enabled or disabled from the box's current state: undo history, read-only flag, selection length
' and whether the clipboard holds text. Each Click handler then passes its command straight to the
' box. Delete works by replacing the selected text with an empty string rather than through the
' clipboard.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports RichTextBoxExLib
Imports DataGridExLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



#Region "簡易表示のコンテキストメニュー"

    ''' <summary>
    ''' コンテキストメニュー項目の使用可否
    ''' </summary>
    Private Sub ContextMenu_KaniHyouji_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_KaniHyouji.Opening
        ' Cut and Delete need both a writable box and a non-empty selection, Copy needs only a
        ' selection, and Paste depends on whether text can be pasted. Select All is disabled once
        ' the whole text is selected, for example with TextLength 10 and SelectionLength 10, since
        ' 10 < 10 is false. An empty box leaves Cut, Copy, Delete and Select All disabled.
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
        ' The text box gets focus each time the menu opens, after the item states have been read
        ' from its current selection.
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
