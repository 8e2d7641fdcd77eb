' Stand-in for the two word processors the program drives by late binding: Microsoft Word
' (CreateObject("Word.Application")) and Ichitaro (CreateObject("JXW.Application")).
' Only the members the program calls. Document format (.doc/.dot/.jtd/.jtt): a UTF-8 text file whose
' lines end with CRLF; bookmark NAME covers the text between the markers [[NAME]] and [[/NAME]];
' the markers are not part of the text, and character positions are counted without them.
' Fonts and indents are recorded or ignored; nothing is saved. Visible = True shows the active
' document's text in a plain read-only window titled with Caption.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Global.WordProcessorStandIns

    ' One open document: its text, its bookmarks, Word's selection and Ichitaro's cursor.
    Public Class WpDocument
        Public Name As String
        Public Text As String = ""
        Public ReadOnly Bookmarks As New Dictionary(Of String, Integer())(StringComparer.OrdinalIgnoreCase)
        Public SelStart As Integer      ' selection (Word) or clipped range (Ichitaro)
        Public SelEnd As Integer
        Public Cursor As Integer        ' Ichitaro's cursor
        Public Anchor As Integer = -1   ' Ichitaro's RangeStart position, -1 when none
        Public ReadingLayout As Boolean

        Public Shared Function Load(ByVal fileName As String, ByVal asName As String) As WpDocument
            Dim sPath As String = fileName.Replace("\", "/")
            Dim raw As String = Normalize(File.ReadAllText(sPath, System.Text.Encoding.UTF8))
            Dim d As New WpDocument
            d.Name = If(asName, Path.GetFileName(sPath))
            Dim sb As New System.Text.StringBuilder
            Dim last As Integer = 0
            For Each m As Match In Regex.Matches(raw, "\[\[(/?)([^\[\]]+)\]\]")
                sb.Append(raw, last, m.Index - last)
                last = m.Index + m.Length
                If m.Groups(1).Value = "" Then
                    d.Bookmarks(m.Groups(2).Value) = New Integer() {sb.Length, sb.Length}
                ElseIf d.Bookmarks.ContainsKey(m.Groups(2).Value) Then
                    d.Bookmarks(m.Groups(2).Value)(1) = sb.Length
                End If
            Next
            sb.Append(raw, last, raw.Length - last)
            d.Text = sb.ToString()
            Return d
        End Function

        ' Every line break becomes CRLF.
        Public Shared Function Normalize(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Return s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
        End Function

        ' Replaces the text from a to b with s; returns the length put in. Bookmarks after the change
        ' move with their text; one that ends at the change does not take the new text, an empty
        ' one there moves past it.
        Public Function Replace(ByVal a As Integer, ByVal b As Integer, ByVal s As String) As Integer
            s = Normalize(s)
            Text = Text.Substring(0, a) & s & Text.Substring(b)
            Dim delta As Integer = s.Length - (b - a)
            For Each r As Integer() In Bookmarks.Values
                Dim empty As Boolean = (r(0) = r(1))
                r(0) = If(r(0) >= b, r(0) + delta, Math.Min(r(0), a))
                r(1) = If(r(1) > b OrElse (r(1) = b AndAlso empty), r(1) + delta, Math.Min(r(1), a))
            Next
            Return s.Length
        End Function

        Public Function Bookmark(ByVal sName As String) As Integer()
            If sName Is Nothing OrElse Not Bookmarks.ContainsKey(sName) Then
                Throw New ArgumentException("ブックマークが存在しません: " & sName)
            End If
            Return Bookmarks(sName)
        End Function

        ' Positions step over CRLF as one character.
        Public Function PrevChar(ByVal p As Integer) As Integer
            If p >= 2 AndAlso Text.Substring(p - 2, 2) = vbCrLf Then Return p - 2
            Return Math.Max(p - 1, 0)
        End Function

        Public Function NextChar(ByVal p As Integer) As Integer
            If p + 2 <= Text.Length AndAlso Text.Substring(p, 2) = vbCrLf Then Return p + 2
            Return Math.Min(p + 1, Text.Length)
        End Function

        Public Function LineStart(ByVal p As Integer) As Integer
            If p <= 0 Then Return 0
            Return Text.LastIndexOf(vbLf, p - 1, StringComparison.Ordinal) + 1
        End Function

        ' End of the line at p: before its CRLF (withBreak False) or after it (True).
        Public Function LineEnd(ByVal p As Integer, ByVal withBreak As Boolean) As Integer
            Dim i As Integer = Text.IndexOf(vbCrLf, p, StringComparison.Ordinal)
            If i < 0 Then Return Text.Length
            Return If(withBreak, i + 2, i)
        End Function

        Public Function RangeText(ByVal a As Integer, ByVal b As Integer) As String
            Return Text.Substring(a, b - a)
        End Function
    End Class

    ' The plain window that shows the active document while the application is visible.
    Public Class WpView
        Private frm As Form
        Private txt As TextBox
        Public Closed As Action

        Public ReadOnly Property Shown() As Boolean
            Get
                Return frm IsNot Nothing
            End Get
        End Property

        Public Sub Show(ByVal sCaption As String, ByVal d As WpDocument, ByVal iCaret As Integer)
            If frm Is Nothing Then
                frm = New Form()
                frm.Size = New System.Drawing.Size(800, 700)
                txt = New TextBox()
                txt.Multiline = True
                txt.ReadOnly = True
                txt.ScrollBars = ScrollBars.Both
                txt.WordWrap = True
                txt.Dock = DockStyle.Fill
                frm.Controls.Add(txt)
                AddHandler frm.FormClosed, AddressOf OnClosed
                frm.Show()
            End If
            frm.Text = sCaption
            txt.Text = If(d Is Nothing, "", d.Text)
            txt.SelectionStart = Math.Min(iCaret, txt.TextLength)
            txt.SelectionLength = 0
            txt.ScrollToCaret()
        End Sub

        Public Sub Activate()
            If frm IsNot Nothing Then frm.Activate()
        End Sub

        Public Sub Close()
            If frm IsNot Nothing Then frm.Close()
        End Sub

        Private Sub OnClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            frm = Nothing
            txt = Nothing
            If Closed IsNot Nothing Then Closed()
        End Sub
    End Class

    Public Module WpArgs
        ' An omitted late-bound argument arrives as Nothing or Missing.Value.
        Public Function Given(ByVal o As Object) As Boolean
            Return o IsNot Nothing AndAlso Not TypeOf o Is Missing
        End Function
    End Module

    ' ------------------------------------------------------------------ Word

    ' What both applications share: the open documents (the one opened last is the current one), the clipboard,
    ' and the window that shows the current document while the application is visible.
    Public MustInherit Class WpApplication
        Friend ReadOnly Docs As New List(Of WpDocument)
        Friend Clipboard As String = ""
        Private ReadOnly view As New WpView()
        Private ReadOnly sAppName As String
        Private bVisible As Boolean
        Private iNew As Integer

        Protected Sub New(ByVal sName As String)
            sAppName = sName
            view.Closed = Sub() bVisible = False
        End Sub

        ' Where the window puts its caret in the current document.
        Protected MustOverride Function Caret(ByVal d As WpDocument) As Integer

        Public ReadOnly Property Application() As Object
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Caption() As String
            Get
                If Docs.Count = 0 Then Return sAppName
                Return Current.Name & " - " & sAppName
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                If value Then
                    Redraw()
                Else
                    view.Close()
                End If
            End Set
        End Property

        Public Sub Activate()
            Redraw()
            view.Activate()
        End Sub

        Protected Sub CloseAll()
            Docs.Clear()
            Visible = False
        End Sub

        Friend ReadOnly Property Current() As WpDocument
            Get
                If Docs.Count = 0 Then Throw New InvalidOperationException("文書が開かれていません")
                Return Docs(Docs.Count - 1)
            End Get
        End Property

        Friend Function NewName() As String
            iNew += 1
            Return "文書" & iNew
        End Function

        Friend Sub Redraw()
            If bVisible Then view.Show(Caption, If(Docs.Count = 0, Nothing, Current), If(Docs.Count = 0, 0, Caret(Current)))
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class WordApplication
        Inherits WpApplication
        Friend ReadOnly FontNow As New WordFont()

        Public Sub New()
            MyBase.New("Word")
        End Sub

        Protected Overrides Function Caret(ByVal d As WpDocument) As Integer
            Return d.SelStart
        End Function

        Public ReadOnly Property Version() As String
            Get
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Build() As String
            Get
                Return "16.0.0"
            End Get
        End Property

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            CloseAll()
        End Sub

        Public ReadOnly Property Documents() As WordDocuments
            Get
                Return New WordDocuments(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveDocument() As WordDocument
            Get
                Return New WordDocument(Me, Current)
            End Get
        End Property

        Public ReadOnly Property ActiveWindow() As WordWindow
            Get
                Return New WordWindow(Me, Current)
            End Get
        End Property

        Public ReadOnly Property Selection() As WordSelection
            Get
                Return New WordSelection(Me, Current)
            End Get
        End Property

        Friend Sub Add(ByVal d As WpDocument)
            Docs.Add(d)
            Redraw()
        End Sub

        Friend Sub Remove(ByVal d As WpDocument)
            Docs.Remove(d)
            Redraw()
        End Sub
    End Class

    Public Class WordDocuments
        Private ReadOnly app As WordApplication

        Public Sub New(ByVal oApp As WordApplication)
            app = oApp
        End Sub

        ' A new document holding the template's text (and bookmarks); it becomes active.
        Public Function Add(Optional ByVal Template As Object = Nothing, Optional ByVal NewTemplate As Object = Nothing, Optional ByVal DocumentType As Object = Nothing, Optional ByVal Visible As Object = Nothing) As WordDocument
            Dim d As WpDocument
            If Given(Template) Then
                d = WpDocument.Load(CStr(Template), app.NewName())
            Else
                d = New WpDocument With {.Name = app.NewName()}
            End If
            app.Add(d)
            Return New WordDocument(app, d)
        End Function

        Public Function Open(ByVal FileName As Object, Optional ByVal ConfirmConversions As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As WordDocument
            Dim d As WpDocument = WpDocument.Load(CStr(FileName), Nothing)
            app.Add(d)
            Return New WordDocument(app, d)
        End Function

        ' Closes every open document without saving.
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            app.Docs.Clear()
            app.Redraw()
        End Sub
    End Class

    Public Class WordDocument
        Private ReadOnly app As WordApplication
        Protected ReadOnly doc As WpDocument

        Public Sub New(ByVal oApp As WordApplication, ByVal d As WpDocument)
            app = oApp
            doc = d
        End Sub

        ' Closes without saving; the document opened before it becomes active again.
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            app.Remove(doc)
        End Sub
    End Class

    ' The active document's window: closing it closes the document.
    Public Class WordWindow
        Inherits WordDocument

        Public Sub New(ByVal oApp As WordApplication, ByVal d As WpDocument)
            MyBase.New(oApp, d)
        End Sub

        Public ReadOnly Property View() As WordView
            Get
                Return New WordView(doc)
            End Get
        End Property
    End Class

    Public Class WordView
        Private ReadOnly doc As WpDocument

        Public Sub New(ByVal d As WpDocument)
            doc = d
        End Sub

        ' Recorded only.
        Public Property ReadingLayout() As Boolean
            Get
                Return doc.ReadingLayout
            End Get
            Set(ByVal value As Boolean)
                doc.ReadingLayout = value
            End Set
        End Property
    End Class

    ' The selection of the active document (each document keeps its own).
    Public Class WordSelection
        Private ReadOnly app As WordApplication
        Private ReadOnly doc As WpDocument

        Public Sub New(ByVal oApp As WordApplication, ByVal d As WpDocument)
            app = oApp
            doc = d
        End Sub

        Public ReadOnly Property Start() As Integer
            Get
                Return doc.SelStart
            End Get
        End Property

        Public ReadOnly Property [End]() As Integer
            Get
                Return doc.SelEnd
            End Get
        End Property

        Public Sub SetRange(ByVal iStart As Integer, ByVal iEnd As Integer)
            iStart = Math.Max(0, Math.Min(iStart, doc.Text.Length))
            iEnd = Math.Max(0, Math.Min(iEnd, doc.Text.Length))
            doc.SelStart = Math.Min(iStart, iEnd)
            doc.SelEnd = Math.Max(iStart, iEnd)
        End Sub

        ' What -1: bookmark Name (the selection becomes its range; a missing one throws).
        ' What 3: line; Which 1 (or a Count alone) = line number Count, 2 = Count lines on,
        ' 3 = Count lines back, -1 = last line; nothing more = the next line, as the Go To dialog.
        Public Sub [GoTo](Optional ByVal What As Object = Nothing, Optional ByVal Which As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Name As Object = Nothing)
            Select Case CInt(What)
                Case -1
                    Dim r As Integer() = doc.Bookmark(If(Given(Name), CStr(Name), Nothing))
                    doc.SelStart = r(0)
                    doc.SelEnd = r(1)
                Case 3
                    Dim iCount As Integer = If(Given(Count), CInt(Count), 1)
                    Dim iWhich As Integer = If(Given(Which), CInt(Which), If(Given(Count), 1, 2))
                    Dim iNow As Integer = LineOf(doc.SelStart)
                    Dim iLine As Integer
                    Select Case iWhich
                        Case 2 : iLine = iNow + iCount
                        Case 3 : iLine = iNow - iCount
                        Case -1 : iLine = LineOf(doc.Text.Length)
                        Case Else : iLine = iCount
                    End Select
                    Dim p As Integer = 0
                    For k As Integer = 2 To iLine
                        Dim i As Integer = doc.Text.IndexOf(vbCrLf, p, StringComparison.Ordinal)
                        If i < 0 Then Exit For
                        p = i + 2
                    Next
                    doc.SelStart = p
                    doc.SelEnd = p
                Case Else
                    Throw New NotSupportedException("GoTo What=" & CStr(What))
            End Select
        End Sub

        Private Function LineOf(ByVal p As Integer) As Integer
            Dim n As Integer = 1
            Dim i As Integer = doc.Text.IndexOf(vbCrLf, 0, StringComparison.Ordinal)
            While i >= 0 AndAlso i + 2 <= p
                n += 1
                i = doc.Text.IndexOf(vbCrLf, i + 2, StringComparison.Ordinal)
            End While
            Return n
        End Function

        Public Sub Copy()
            app.Clipboard = doc.RangeText(doc.SelStart, doc.SelEnd)
        End Sub

        ' Replaces the selection with the copied text; the selection ends up after it.
        Public Sub Paste()
            PutText(app.Clipboard)
        End Sub

        ' Replaces the selection with a paragraph break.
        Public Sub TypeParagraph()
            PutText(vbCrLf)
        End Sub

        Private Sub PutText(ByVal s As String)
            Dim n As Integer = doc.Replace(doc.SelStart, doc.SelEnd, s)
            doc.SelStart += n
            doc.SelEnd = doc.SelStart
            app.Redraw()
        End Sub

        ' Inserts at the end of the selection, which grows over the new text.
        Public Sub InsertAfter(ByVal Text As Object)
            doc.SelEnd += doc.Replace(doc.SelEnd, doc.SelEnd, CStr(Text))
            app.Redraw()
        End Sub

        ' Unit 6 = the whole document.
        Public Sub EndKey(Optional ByVal Unit As Object = Nothing, Optional ByVal Extend As Object = Nothing)
            If Not Given(Unit) OrElse CInt(Unit) <> 6 Then Throw New NotSupportedException("EndKey Unit")
            doc.SelStart = doc.Text.Length
            doc.SelEnd = doc.Text.Length
        End Sub

        Public Sub HomeKey(Optional ByVal Unit As Object = Nothing, Optional ByVal Extend As Object = Nothing)
            If Not Given(Unit) OrElse CInt(Unit) <> 6 Then Throw New NotSupportedException("HomeKey Unit")
            doc.SelStart = 0
            doc.SelEnd = 0
        End Sub

        ' Direction 0 = to the end, otherwise to the start.
        Public Sub Collapse(Optional ByVal Direction As Object = Nothing)
            If Given(Direction) AndAlso CInt(Direction) = 0 Then
                doc.SelStart = doc.SelEnd
            Else
                doc.SelEnd = doc.SelStart
            End If
        End Sub

        ' The font settings are recorded, not applied to the text.
        Public ReadOnly Property Font() As WordFont
            Get
                Return app.FontNow
            End Get
        End Property

        Public Function Paragraphs(ByVal Index As Integer) As WordParagraph
            Return New WordParagraph()
        End Function
    End Class

    Public Class WordFont
        Public Property Name() As String
        Public Property Bold() As Integer
        Public Property Size() As Single

        Public Sub Reset()
            Name = Nothing
            Bold = 0
            Size = 0
        End Sub
    End Class

    ' Paragraph indents are not kept (the text is all that is shown).
    Public Class WordParagraph
        Public Sub IndentCharWidth(ByVal Count As Integer)
        End Sub

        Public Sub Outdent()
        End Sub
    End Class

    ' ------------------------------------------------------------------ Ichitaro

    <System.Runtime.InteropServices.ProgId("JXW.Application")>
    Public Class TaroApplication
        Inherits WpApplication
        Private ReadOnly taroLib As TaroLibrary

        Public Sub New()
            MyBase.New("一太郎")
            taroLib = New TaroLibrary(Me)
        End Sub

        Protected Overrides Function Caret(ByVal d As WpDocument) As Integer
            Return d.Cursor
        End Function

        Public Sub Quit(Optional ByVal SaveFlag As Object = Nothing)
            CloseAll()
        End Sub

        Public ReadOnly Property Documents() As TaroDocuments
            Get
                Return New TaroDocuments(Me)
            End Get
        End Property

        Public ReadOnly Property TaroLibrary() As TaroLibrary
            Get
                Return taroLib
            End Get
        End Property
    End Class

    Public Class TaroDocuments
        Private ReadOnly app As TaroApplication

        Public Sub New(ByVal oApp As TaroApplication)
            app = oApp
        End Sub

        ' A .jtt (template) gives a new document holding its text; anything else opens the file.
        ' The document becomes current, with the cursor at its start.
        Public Sub Open(ByVal FileName As Object, Optional ByVal Arg2 As Object = Nothing, Optional ByVal Arg3 As Object = Nothing, Optional ByVal Arg4 As Object = Nothing, Optional ByVal Arg5 As Object = Nothing, Optional ByVal Arg6 As Object = Nothing, Optional ByVal Arg7 As Object = Nothing, Optional ByVal Arg8 As Object = Nothing)
            Dim sFile As String = CStr(FileName)
            Dim bTemplate As Boolean = sFile.EndsWith(".jtt", StringComparison.OrdinalIgnoreCase)
            app.Docs.Add(WpDocument.Load(sFile, If(bTemplate, app.NewName(), Nothing)))
            app.Redraw()
        End Sub

        ' Closes the current document without saving.
        Public Sub Close(Optional ByVal SaveFlag As Object = Nothing)
            If app.Docs.Count > 0 Then app.Docs.RemoveAt(app.Docs.Count - 1)
            app.Redraw()
        End Sub
    End Class

    ' Acts on whichever document is current.
    Public Class TaroLibrary
        Private ReadOnly app As TaroApplication
        Private iRangeMode As Integer = 1
        ' Input font settings: recorded, not applied to the text.
        Public FontName As String
        Public FontSize As Single
        Public FontBold As Boolean

        Public Sub New(ByVal oApp As TaroApplication)
            app = oApp
        End Sub

        Private ReadOnly Property Doc() As WpDocument
            Get
                Return app.Current
            End Get
        End Property

        ' 1 = characters, 2 = whole paragraphs.
        Public Property RangeMode() As Integer
            Get
                Return iRangeMode
            End Get
            Set(ByVal value As Integer)
                iRangeMode = value
            End Set
        End Property

        ' The cursor goes to the start of the bookmark; a missing one throws.
        Public Sub JumpBookmark(ByVal Name As Object)
            MoveTo(Doc.Bookmark(CStr(Name))(0))
        End Sub

        Public Sub RangeStart()
            Doc.Anchor = Doc.Cursor
        End Sub

        ' The range runs from RangeStart's position to the cursor; in paragraph mode it grows to
        ' whole paragraphs, the last one's line break included.
        Public Sub RangeEnd()
            Dim d As WpDocument = Doc
            Dim a As Integer = If(d.Anchor < 0, d.Cursor, d.Anchor)
            Dim b As Integer = d.Cursor
            If a > b Then
                Dim t As Integer = a : a = b : b = t
            End If
            If iRangeMode = 2 Then
                a = d.LineStart(a)
                b = d.LineEnd(b, True)
            End If
            d.SelStart = a
            d.SelEnd = b
            d.Anchor = -1
        End Sub

        Public Sub PreviousCharacter(Optional ByVal Count As Object = Nothing)
            Dim n As Integer = If(Given(Count), CInt(Count), 1)
            Dim p As Integer = Doc.Cursor
            For k As Integer = 1 To n
                p = Doc.PrevChar(p)
            Next
            Doc.Cursor = p
        End Sub

        Public Sub CursorUp()
            Dim d As WpDocument = Doc
            Dim s As Integer = d.LineStart(d.Cursor)
            If s = 0 Then Return
            Dim ps As Integer = d.LineStart(s - 2)
            d.Cursor = Math.Min(ps + (d.Cursor - s), s - 2)
        End Sub

        Public Sub StartOfLine(Optional ByVal Mode As Object = Nothing)
            Doc.Cursor = Doc.LineStart(Doc.Cursor)
        End Sub

        Public Sub JumpStart()
            MoveTo(0)
        End Sub

        Public Sub JumpEnd()
            MoveTo(Doc.Text.Length)
        End Sub

        Private Sub MoveTo(ByVal p As Integer)
            Doc.Cursor = p
            If Doc.Anchor < 0 Then
                Doc.SelStart = p
                Doc.SelEnd = p
            End If
        End Sub

        ' Copies the range to the application's clipboard.
        Public Sub Clip()
            app.Clipboard = Doc.RangeText(Doc.SelStart, Doc.SelEnd)
        End Sub

        Public Sub Paste()
            Insert(app.Clipboard)
        End Sub

        ' Inserts at the cursor, which moves past the new text.
        Public Sub Insert(ByVal Text As Object, Optional ByVal Mode As Object = Nothing)
            Dim d As WpDocument = Doc
            d.Cursor += d.Replace(d.Cursor, d.Cursor, CStr(Text))
            d.SelStart = d.Cursor
            d.SelEnd = d.Cursor
            app.Redraw()
        End Sub

        Public Sub InsertReturn()
            Insert(vbCrLf)
        End Sub

        ' Deletes the range if there is one, else the character at the cursor.
        Public Sub Delete()
            Dim d As WpDocument = Doc
            If d.SelEnd > d.SelStart Then
                d.Replace(d.SelStart, d.SelEnd, "")
                d.Cursor = d.SelStart
            Else
                d.Replace(d.Cursor, d.NextChar(d.Cursor), "")
            End If
            d.SelStart = d.Cursor
            d.SelEnd = d.Cursor
            app.Redraw()
        End Sub

        ' Closes the current document (not the application).
        Public Sub Quit()
            app.Documents.Close()
        End Sub

        Public Sub InputFont(ByVal Name As Object)
            FontName = CStr(Name)
        End Sub

        Public Sub InputSizePoint(ByVal Size As Object)
            FontSize = CSng(Size)
        End Sub

        Public Sub InputBold()
            FontBold = True
        End Sub

        ' Back to plain characters.
        Public Sub InputCharacter()
            FontName = Nothing
            FontSize = 0
            FontBold = False
        End Sub

        ' Paragraph indents are not kept (the text is all that is shown).
        Public Sub IndentControl(ByVal Mode As Object)
        End Sub
    End Class

End Namespace
