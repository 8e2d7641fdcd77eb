Imports System.io
Imports System.Management
Imports DataGridExLib
Imports RichTextBoxExLib
Imports SearchTreeLib

Partial Public Class frmMain
    Inherits Form

    '**********************************************************************************
    '   Name            : OpenFileDOCAll　　　　　　　
    '   Function        : 選択したファイルを開く()
    '   Parameter       : 
    '   Return          : True:OK 異常ありリターン値なし
    '   Comment         : 
    '   Histroy         : 1.00  07/10/15    Ver1.00準拠
    '**********************************************************************************
    Private Function OpenFileDOCAll(ByRef grdData As clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean
        Dim Row As Integer
        Dim sDocfilename As String
        Dim sFmtName As String
        Dim i As Integer
        Dim sWord As String
        Dim sInsText As String
        Dim sDocName As String
        Dim iStt As Integer
        Dim iEnd As Integer

        OpenFileDOCAll = True
        Dim crs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            Row = grdData.CurrentCell.RowNumber

            ' Only the first six characters of column 12 are used, since the stored relative path
            ' differs from the folder layout. A shorter value throws here and is reported by the
            ' outer Catch.
            sDocName = GetStringFromDataGrid(grdData, Row, GRDCOL_DAIMONNO).Substring(0, 6) ''ファイル相対パスが異なる為 
            sDocfilename = sDocName.Substring(0, 4)                           '' "1310/11/"
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                ' A fifth character of "N" selects the shared N folder instead of the subject-code
                ' folder.
                If sDocName.Substring(4, 1) <> "N" Then
                    sFmtName = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub
                Else
                    sFmtName = pb_typSubject.sTestDocDir & "\WORD\N"
                End If
                ' The "?" is a one-character suffix filled in below. For example, a name "ABCD12"
                ' gives folder ABCD and files ABCD121.doc, ABCD122.doc and so on.
                sFmtName = sFmtName & "\" & sDocfilename & "\" & sDocName & "?.doc" '' 1310/11/13110101
            Else
                If sDocName.Substring(4, 1) <> "N" Then
                    sFmtName = pb_typSubject.sTestDocDir & "\ICHITARO\" & pb_typSubject.sSubjectCodeSub
                Else
                    sFmtName = pb_typSubject.sTestDocDir & "\ICHITARO\N"
                End If

                sFmtName = sFmtName & "\" & sDocfilename & "\" & sDocName & "?.jtd" ''書式ファイル
            End If

            '1～Fまでループ
            For i = 1 To "0123456789ABCDEF".Length - 1
                ' Only suffixes 1 to F are probed, never 0. The first existing one ends the
                ' search.
                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                If File.Exists(sDocfilename) Then Exit For
            Next

            ' When no Exit For happens, the loop leaves i at 16, the string length, so this means
            ' no file was found.
            If Not i < "0123456789ABCDEF".Length Then
                OpenFileDOCAll = False
                ' With bOpen False this only checks that a file exists, and reports nothing.
                If Not bOpen Then Exit Try
                ' The cursor is restored before the dialog so the wait cursor does not stay up
                ' while the message is open.
                Cursor.Current = crs
                MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFmtName, MsgBoxStyle.Exclamation, "エラー")
                Exit Try
            End If

            If bOpen Then
                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                    sWord = pb_typSubject.sTempDir & "\WORD\B5縦-無地.dot"
                Else
                    sWord = pb_typSubject.sTempDir & "\ICHITARO\B5縦-無地.jtt"
                End If
                If Not File.Exists(sWord) Then
                    OpenFileDOCAll = False
                    Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sWord, MsgBoxStyle.Exclamation, "エラー")
                    Exit Try
                End If
                ' The heading uses the 0 suffix, which the file loops never open.
                sInsText = sDocName & "0" & vbCrLf
                sInsText = sInsText & GetStringFromDataGrid(grdData, Row, GRDCOL_NYUSHIINFO)
                sInsText = sInsText & vbCrLf & vbCrLf
                Dim newApp As Object = Nothing
                Try
                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                        newApp = CreateObject("Word.Application")
                        With newApp
                            .Documents.Add(sWord)
                            'Word 2013以降は閲覧モードをオフにする。
                            If 15 <= .Version Then .ActiveWindow.View.ReadingLayout = False

                            .Selection.InsertAfter(sInsText) ''期日一覧追記
                            ' Copying runs from suffix 1 and stops at the first missing suffix.
                            ' Files after a gap are not copied, even though the check above may
                            ' have found one.
                            For i = 1 To "0123456789ABCDEF".Length - 1
                                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                                If Not File.Exists(sDocfilename) Then Exit For
                                .Documents.Open(sDocfilename)
                                If 15 <= .Version Then .ActiveWindow.View.ReadingLayout = False

                                '問題始まり
                                .Selection.Goto(-1, , , "【問題】")
                                ' Goto(-1) jumps to a bookmark. The copied range runs from the
                                ' start of 【問題】 up to, but not including, the start of 【解答】.
                                iStt = .Selection.Start
                                '解答始まり
                                .Selection.Goto(-1, , , "【解答】")
                                iEnd = .Selection.Start

                                .Selection.SetRange(iStt, iEnd)
                                .Selection.Copy()
                                ' Closing the source window makes the new document active again,
                                ' so the Selection calls below paste into it.
                                .ActiveWindow.Close()
                                ''問題コピー
                                .Selection.EndKey(6)    '末尾へ
                                .Selection.Collapse(0)    '末尾の段落へ
                                .Selection.InsertAfter(vbCrLf)        'コピーする前に空白行を挿入しておく
                                .Selection.Paste()                    'コピー貼付
                                .Selection.InsertAfter(vbCrLf)    '貼り付いたコピーの末尾に改行を挿入しておく
                                ''次行頭へ
                                .Selection.Goto(3)   'メニューから ｢編集｣ｰ｢ｼﾞｬﾝﾌﾟ｣と同じ
                                .Selection.HomeKey(6)
                            Next
                        End With
                    Else
                        newApp = CreateObject("JXW.Application")
                        With newApp
                            .Documents.Open(sWord)   ' ひな形：B5縦-無地.jtt
                            .Visible = False            '一太郎は最小化したままで実行

                            .TaroLibrary.Insert(sInsText, 0)    ''期日一覧追記

                            .TaroLibrary.Delete()
                            For i = 1 To "0123456789ABCDEF".Length - 1
                                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                                If Not File.Exists(sDocfilename) Then Exit For
                                .Documents.Open(sDocfilename, , , , , , , 3)
                                .TaroLibrary.JumpBookmark("【問題】")   '問題セクションへ
                                .TaroLibrary.RangeMode = 2
                                .TaroLibrary.RangeStart()      'RangeModeを段落にする

                                .TaroLibrary.JumpBookmark("【解答】")    '解答セクションへ
                                ' Stepping up one paragraph keeps the 【解答】 paragraph out of the
                                ' range.
                                .TaroLibrary.CursorUp()        '上の段落へ
                                '  行頭へ
                                .TaroLibrary.StartOfLine(1)     ''行頭に移動
                                .TaroLibrary.RangeEnd()      'RangeModeを段落にする

                                .TaroLibrary.Clip()     '選択範囲をクリップへコピー
                                ' The source must be closed after Clip and before Paste so the
                                ' text lands in the template document.
                                .TaroLibrary.Quit()    '一太郎書類を閉じる

                                ''問題コピー
                                .TaroLibrary.JumpEnd()    ''ﾌｧｲﾙﾓｰﾄﾞにする
                                .TaroLibrary.Paste()
                                .TaroLibrary.InsertReturn()
                            Next
                            .TaroLibrary.JumpStart()
                        End With
                    End If

                    ' The editor is shown only after all copying is done.
                    newApp.Visible = True
                    newApp.Activate()
                    'コントロールを最前面に移動
                    SetForegroundWindow(newApp)

                    newApp = Nothing

                Catch ex As Exception
                    ' Any error in this block, not only a failed CreateObject, returns False with
                    ' this message. An application already started is quit without saving.
                    Try
                        If newApp IsNot Nothing Then newApp.Application.Quit(If(pb_typSubject.sWpApp.ToLower = "Word".ToLower, 0, 3))
                    Catch
                    End Try
                    OpenFileDOCAll = False
                    Cursor.Current = crs
                    MsgBox("指定されたワープロソフトがインストールされていません", MsgBoxStyle.Exclamation, "エラー")
                End Try
            End If
        Catch ex As Exception
            OpenFileDOCAll = False
            Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFileDOCAll：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = crs
    End Function


End Class 'frmMain
