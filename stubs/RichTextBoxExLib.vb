' Stand-in for the maker's control library RichTextBoxExLib (not available): clsRichTextBoxEx is a
' RichTextBox that highlights the words of Keyword in its text.
Namespace Global.RichTextBoxExLib

    Public Class clsRichTextBoxEx
        Inherits System.Windows.Forms.RichTextBox

        Public Property Keyword() As String = ""
        Public Property AgreementWord() As Boolean

        ' Highlights each word of Keyword (words split by spaces, or one "quoted phrase") in red letters (Mono's
        ' RichTextBox keeps no background colour per character); an empty Keyword clears the highlight.
        Public Sub ShowKeyword()
            Dim iStart As Integer = SelectionStart
            Dim iLength As Integer = SelectionLength
            SelectAll()
            SelectionColor = ForeColor
            Dim sKey As String = If(Keyword, "").Replace("　", " ").Trim()
            Dim words As String()
            If sKey.Length > 1 AndAlso sKey.StartsWith("""") AndAlso sKey.EndsWith("""") Then
                words = New String() {sKey.Substring(1, sKey.Length - 2)}
            Else
                words = sKey.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            End If
            For Each sWord As String In words
                If sWord = "" Then Continue For
                Dim iPos As Integer = Text.IndexOf(sWord, StringComparison.OrdinalIgnoreCase)
                While iPos >= 0
                    [Select](iPos, sWord.Length)
                    SelectionColor = Color.Red
                    iPos = Text.IndexOf(sWord, iPos + sWord.Length, StringComparison.OrdinalIgnoreCase)
                End While
            Next
            [Select](iStart, iLength)
        End Sub

        ' Pastes the clipboard's text: Mono's RichTextBox pastes its own clipboard RTF of Japanese text garbled.
        Public Shadows Sub Paste()
            If Clipboard.ContainsText() Then SelectedText = Clipboard.GetText()
        End Sub
    End Class

End Namespace
