' Copies one bookmarked region out of a master Word document and pastes it, under a heading and an
' info line, at the end of the document left active in a late-bound Word instance.
' CopyAndPaste_Word opens the master, then calls JumpRegionStart_Word and JumpRegionEnd_Word,
' which move the selection to bookmarks built from the mode and the problem ID. It copies the text
' between those bookmarks, closes the master, and pastes into the document that is then active.
' Modes 0, 1 and 2 map to bookmark prefixes a, b and c and to separate mark arrays, while
' pv_bIsUnitDaimon switches from per-problem to per-unit bookmarks.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Management
Imports System.Data.OleDb
Imports System.Windows.Forms.ToolTip

Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

#Region "Master wordでIFの印刷指示表を複写・貼り付け"
    ''' <summary>
    ''' The master is opened and closed inside this call, so the target document must already be
    ''' active in oWpApp. iCount indexes the part-mark arrays and iRow is passed on to
    ''' GetTestOutputInfo.
    ''' </summary>
    Private Sub CopyAndPaste_Word(ByVal sDoc As String, ByRef oWpApp As Object, ByVal iMode As Integer, ByVal iRow As Integer, ByVal iCount As Integer, ByVal sMondaiID As String)
        Dim bOpenWordDoc As Boolean = False
        Dim bInsertStartTab As Boolean = False
        Dim bInsertEndTab As Boolean = False
        Dim iStart As Integer
        Dim iEnd As Integer

        Try
            With oWpApp
                'Documents
                '1.一式のワードマクロを読み込んで、開く
                .Documents.Open(sDoc)
                ' Version is compared numerically through late binding, and Option Strict Off
                ' allows this. From 15 up, reading layout is switched off so the opened master is
                ' in an editable view.
                If 15 <= .Version Then
                    'オフィス2013は
                    '文字の左右の間隔調整オフ
                    .ActiveWindow.View.ReadingLayout = False
                End If
                ' Tells the Catch block whether the master is still open and must be closed.
                bOpenWordDoc = True

                '選択範囲を特定
                Call JumpRegionStart_Word(oWpApp, iMode, sMondaiID)

                ' The range begins at the end of the start bookmark and stops at the start of the
                ' end bookmark, so neither bookmark's own text is copied.
                iStart = .Selection.End

                ' Only modes 1 and 2 in per-problem mode set a tab flag, and only for IDs not
                ' ending in "00": "10203" sets it, "10200" does not.
                If (iMode = 1) And (Not (pv_bIsUnitDaimon)) Then
                    If Microsoft.VisualBasic.Right(sMondaiID, 2) <> "00" Then
                        bInsertStartTab = True
                    End If
                End If

                If (iMode = 2) And (Not (pv_bIsUnitDaimon)) Then
                    If Microsoft.VisualBasic.Right(sMondaiID, 2) <> "00" Then
                        bInsertEndTab = True
                    End If
                End If

                Call JumpRegionEnd_Word(oWpApp, iMode, sMondaiID)

                iEnd = .Selection.Start

                '2.該当部分を選択
                .Selection.SetRange(iStart, iEnd)

                ' The copy must happen before Close, because the pasted content comes from the
                ' clipboard once the master is gone.
                .Selection.Copy()

                .ActiveDocument.Close()
                bOpenWordDoc = False

                ' EndKey(6) moves to the end of the story and Collapse(0) collapses to the end, so
                ' every insertion appends to the target document.
                .Selection.EndKey(6)
                .Selection.Collapse(0)

                ' The heading comes from the J arrays when the subject code is "J" and from the
                ' plain arrays otherwise, picked by mode and iCount.
                Select Case iMode
                    Case 0
                        If pb_typSubject.sSubjectCode = "J" Then
                            .Selection.InsertAfter(pv_sPartMarkDocJ(iCount))
                        Else
                            .Selection.InsertAfter(pv_sPartMarkDoc(iCount))
                        End If
                    Case 1
                        If pb_typSubject.sSubjectCode = "J" Then
                            .Selection.InsertAfter(pv_sPartMarkAnsJ(iCount))
                        Else
                            .Selection.InsertAfter(pv_sPartMarkAns(iCount))
                        End If
                    Case 2
                        If pb_typSubject.sSubjectCode = "J" Then
                            .Selection.InsertAfter(pv_sPartMarkExpJ(iCount))
                        Else
                            .Selection.InsertAfter(pv_sPartMarkExp(iCount))
                        End If
                End Select

                ' InsertAfter widens the selection over the inserted text, so this font applies
                ' only to the heading.
                .Selection.Font.Name = "ＭＳ ゴシック"
                .Selection.Font.Bold = True
                .Selection.Font.Size = 14

                .Selection.Collapse(0)

                'Selection
                Call .Selection.InsertAfter(GetTestOutputInfo(iRow))
                .Selection.Font.Name = "ＭＳ ゴシック"
                .Selection.Font.Bold = True
                .Selection.Font.Size = 11
                .Selection.InsertAfter(vbNewLine)
                .Selection.Collapse(0)

                ' Only the mode 0 output gets an extra empty paragraph before the pasted block.
                If iMode = 0 Then
                    .Selection.TypeParagraph()
                End If
                .Selection.Paste()
                .Selection.Font.Reset()

                ' At most one of the two flags can be true, since each depends on a different
                ' mode.
                If bInsertStartTab = True Then
                    .Selection.Paragraphs(1).IndentCharWidth(1)
                    .Selection.TypeParagraph()
                    .Selection.Paragraphs(1).Outdent()
                End If

                If bInsertEndTab = True Then
                    .Selection.Paragraphs(1).IndentCharWidth(1)
                    .Selection.TypeParagraph()
                    .Selection.Paragraphs(1).Outdent()
                End If

                .Selection.TypeParagraph()

                '------ 3.その後、カーソルを行頭に移動する

                .Selection.HomeKey(6)

                ' Overwrites the clipboard so the copied master content is not left behind.
                Clipboard.SetDataObject(New Object)

            End With
        Catch ex As Exception
            If bOpenWordDoc = True Then
                ' Closes the master only if the failure happened while it was still open.
                oWpApp.ActiveDocument.Close()
            End If
            MessageBox.Show("frmMakeTestWiz:CopyAndPaste_Word：" & Err.Number & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub JumpRegionStart_Word(ByRef oWpApp As Object, ByVal iMode As Integer, ByVal sMondaiID As String)
        ' The bookmark is the mode letter, then the ID, then "a". Mode 1 with ID "30512" gives
        ' "b30512a", and in unit mode it gives "b30000a" from the ID's first character. GoTo(-1)
        ' jumps to a bookmark.
        Select Case iMode
            Case 0
                If pv_bIsUnitDaimon Then
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "a" & Microsoft.VisualBasic.Left(sMondaiID, 1) & "0000a")
                Else
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "a" & sMondaiID & "a")
                End If
            Case 1
                If pv_bIsUnitDaimon Then
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "b" & Microsoft.VisualBasic.Left(sMondaiID, 1) & "0000a")
                Else
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "b" & sMondaiID & "a")
                End If
            Case 2
                If pv_bIsUnitDaimon Then
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "c" & Microsoft.VisualBasic.Left(sMondaiID, 1) & "0000a")
                Else
                    oWpApp.Selection.GoTo(-1, Missing.Value, Missing.Value, "c" & sMondaiID & "a")
                End If
        End Select
    End Sub
#End Region

    'ジャンプ終了
    Private Sub JumpRegionEnd_Word(ByRef oWpApp As Object, ByVal iMode As Integer, ByVal sMondaiID As String)
        ' Mirrors the start jump but with the suffix "b": mode 2 with ID "30512" gives "c30512b",
        ' or "c30000b" in unit mode.
        Select Case iMode
            Case 0
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.Selection.GoTo(-1, , , "a" & Strings.Left(sMondaiID, 1) & "0000" & "b")
                Else    '-->OK: 問題別
                    oWpApp.Selection.GoTo(-1, , , "a" & sMondaiID & "b")
                End If
            Case 1
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.Selection.GoTo(-1, , , "b" & Strings.Left(sMondaiID, 1) & "0000" & "b")
                Else    '-->OK: 問題別
                    oWpApp.Selection.GoTo(-1, , , "b" & sMondaiID & "b")
                End If
            Case 2
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.Selection.GoTo(-1, , , "c" & Strings.Left(sMondaiID, 1) & "0000" & "b")
                Else    '-->OK: 問題別
                    oWpApp.Selection.GoTo(-1, , , "c" & sMondaiID & "b")
                End If
        End Select
    End Sub

End Class
