' Opens the files linked to the selected grid row. Each function reads the value in the
' GRDCOL_DAIMONNO column of the current row and uses its first four characters as a subfolder. It
' builds a path under pb_typSubject.sTestDocDir, usually choosing between the subject sub-code
' folder and a shared N folder by the fifth character, and checks that the file exists. With bOpen
' True it opens the file through the shell, or by automating Word or Ichitaro as chosen by
' pb_typSubject.sWpApp; with bOpen False it only reports existence in the return value. Every
' function sets the wait cursor on entry and restores the saved cursor before each message box and
' on exit. Option Strict Off is needed because the word-processor objects are late-bound calls on
' Object.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Management
Imports System.Data.OleDb
Imports DataGridExLib
Imports RichTextBoxExLib
Imports SearchTreeLib

Partial Public Class frmMain
    Inherits Form

    '------------------------------------------------------------------------------------
    '　機能：音源ファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFileSound(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        ' The cursor in force on entry is saved so that every exit path, including the message
        ' boxes below, can put it back.
        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            '科目音源ファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            ' The full grid value is the file's base name and its first four characters are the
            ' subfolder; a value shorter than four characters makes Substring throw, which the
            ' outer Catch reports as an error box.
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO)
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' Sound files have no N branch: the folder is always VOICE under the subject sub-code,
            ' so 1310AB12 gives TestDocDir\VOICE\(sub-code)\1310\1310AB12.mp3.
            sFilePath = pb_typSubject.sTestDocDir & "\VOICE\" & pb_typSubject.sSubjectCodeSub
            sFilePath &= "\" & sStartDate & "\" & sFileName & ".mp3"
            '（音源ファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                ' A missing file returns False in both modes, but only open mode tells the user,
                ' so bOpen False works as a silent existence check.
                blnRtn = False
                If bOpen Then
                    ' The saved cursor is restored before the modal box so the user does not see
                    ' the wait cursor while reading it.
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く

                If bOpen Then
                    Try
                        ' The shell opens the file with the program associated with .mp3, and any
                        ' exception here is reported as a missing player rather than as a general
                        ' error.
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        blnRtn = False

                        System.Windows.Forms.Cursor.Current = crs
                        MsgBox("mp3ファイルを再生できるプレーヤーがインストールされていません", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "エラー")

                    End Try
                End If
            End If

        Catch ex As Exception

            ' Other failures, such as no current cell or a short name, land here; Err supplies the
            ' number and description shown, and this box appears even when bOpen is False.
            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFileSound：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' Restored once more because the success paths do not restore the cursor anywhere else.
        System.Windows.Forms.Cursor.Current = crs

        OpenFileSound = blnRtn

    End Function

    '------------------------------------------------------------------------------------
    '　機能：PDFファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFilePDF(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            'PDFファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            ' Only the first six characters are kept and 0 is appended before the extension, so
            ' every row sharing those six characters opens the same PDF; a value shorter than six
            ' characters throws into the outer Catch.
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO).Substring(0, 6)
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' The fifth character picks the folder: N selects the shared N folder, anything else
            ' the sub-code folder. So 1310AB12 gives PDF\(sub-code)\1310\1310AB0.pdf, and 1310N112
            ' gives PDF\N\1310\1310N10.pdf.
            If Not "N" = sFileName.Substring(4, 1) Then
                sFilePath = pb_typSubject.sTestDocDir & "\PDF\" & pb_typSubject.sSubjectCodeSub
            Else
                sFilePath = pb_typSubject.sTestDocDir & "\PDF\N"
            End If

            sFilePath &= "\" & sStartDate & "\" & sFileName & "0.pdf"
            '（PDFファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                blnRtn = False
                If bOpen Then
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く

                If bOpen Then
                    Try
                        ' Opened through the shell association for .pdf; a failure is taken to
                        ' mean no reader is installed and returns False.
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        blnRtn = False

                        System.Windows.Forms.Cursor.Current = crs
                        MsgBox("Acrobat Readerがインストールされていません", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "エラー")

                    End Try
                End If
            End If

        Catch ex As Exception

            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFilePDF：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        System.Windows.Forms.Cursor.Current = crs

        OpenFilePDF = blnRtn

    End Function

    '------------------------------------------------------------------------------------
    '　機能：テキストファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFileTXT(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            ' 「テキストファイル」を開く場合
            ' テキストファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            ' Unlike the PDF case the full value is kept, so each row maps to its own file, for
            ' example 1310AB12 gives TXT\(sub-code)\1310\1310AB12.txt.
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO)
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' Same N rule as the PDF path; the value needs at least five characters here or
            ' Substring throws.
            If Not "N" = sFileName.Substring(4, 1) Then
                sFilePath = pb_typSubject.sTestDocDir & "\TXT\" & pb_typSubject.sSubjectCodeSub
            Else
                sFilePath = pb_typSubject.sTestDocDir & "\TXT\N"
            End If

            sFilePath &= "\" & sStartDate & "\" & sFileName & ".txt"
            '（テキストファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                blnRtn = False
                If bOpen Then
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く
                If bOpen Then
                    Try
                        ' A launch failure is swallowed, so the function still returns True once
                        ' the file exists.
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        'テキストファイルの場合、アプリがインストールされていない
                        ' 発生した場合、処理はスキップ。（エラーにしない）
                    End Try
                End If
            End If

        Catch ex As Exception

            ' Only failures before or outside the launch, such as a short name, make this function
            ' return False apart from a missing file.
            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFileTXT：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        System.Windows.Forms.Cursor.Current = crs

        OpenFileTXT = blnRtn

    End Function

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

        ' The function name holds the result: it starts True, each failure path sets it False, and
        ' every exit falls through to the cursor restore at the end.
        OpenFileDOCAll = True
        Dim crs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            Row = grdData.CurrentCell.RowNumber

            ' Six characters form the base name of a multi-part document, and the parts are told
            ' apart by a single hex-digit suffix, which the path pattern below holds as a ?
            ' placeholder.
            sDocName = GetStringFromDataGrid(grdData, Row, GRDCOL_DAIMONNO).Substring(0, 6) ''ファイル相対パスが異なる為 
            sDocfilename = sDocName.Substring(0, 4)                           '' "1310/11/"
            ' sWpApp is compared case-insensitively, and any value other than Word selects the
            ' Ichitaro folders and .jtd files.
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                If sDocName.Substring(4, 1) <> "N" Then
                    sFmtName = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub
                Else
                    sFmtName = pb_typSubject.sTestDocDir & "\WORD\N"
                End If
                ' For example, 1310AB under Word gives
                ' TestDocDir\WORD\(sub-code)\1310\1310AB?.doc.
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
                ' Index 0 is skipped, so suffixes 1 through F are tried in order and the loop
                ' stops at the first part that exists.
                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                If File.Exists(sDocfilename) Then Exit For
            Next

            ' When no part exists the loop runs to completion and leaves i at 16, the string's
            ' length; any hit leaves i between 1 and 15.
            If Not i < "0123456789ABCDEF".Length Then
                OpenFileDOCAll = False
                ' In check-only mode a missing document is reported only through the False result.
                If Not bOpen Then Exit Try
                Cursor.Current = crs
                ' The message shows the pattern with the ? still in it, since no single file name
                ' was found.
                MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFmtName, MsgBoxStyle.Exclamation, "エラー")
                Exit Try
            End If

            If bOpen Then
                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                    ' The blank template must exist before any application is started; if it is
                    ' absent, the function returns False without launching anything.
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
                ' Header text for the merged document: the six-character name with 0 appended, the
                ' GRDCOL_NYUSHIINFO value of the same row, then a blank line.
                sInsText = sDocName & "0" & vbCrLf
                sInsText = sInsText & GetStringFromDataGrid(grdData, Row, GRDCOL_NYUSHIINFO)
                sInsText = sInsText & vbCrLf & vbCrLf
                ' Starts as Nothing so the Catch can tell whether an application was already
                ' created and needs quitting.
                Dim newApp As Object = Nothing
                Try
                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                        newApp = CreateObject("Word.Application")
                        With newApp
                            ' Documents.Add makes a new document based on the template, so the
                            ' template file itself is not edited.
                            .Documents.Add(sWord)
                            'Word 2013以降は閲覧モードをオフにする。
                            If 15 <= .Version Then .ActiveWindow.View.ReadingLayout = False

                            .Selection.InsertAfter(sInsText) ''期日一覧追記
                            ' This second pass merges parts from suffix 1 upward and stops at the
                            ' first missing one, so only an unbroken run starting at 1 is merged;
                            ' a part found after a gap is never reached.
                            For i = 1 To "0123456789ABCDEF".Length - 1
                                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                                If Not File.Exists(sDocfilename) Then Exit For
                                ' Opening a part makes it the active document, so the Selection
                                ' calls below act on it until its window is closed.
                                .Documents.Open(sDocfilename)
                                If 15 <= .Version Then .ActiveWindow.View.ReadingLayout = False

                                '問題始まり
                                .Selection.Goto(-1, , , "【問題】")
                                ' The copied range runs from the start of 【問題】 to the start of
                                ' 【解答】, so the question text is taken and the answer section is
                                ' left out.
                                iStt = .Selection.Start
                                '解答始まり
                                .Selection.Goto(-1, , , "【解答】")
                                iEnd = .Selection.Start

                                .Selection.SetRange(iStt, iEnd)
                                .Selection.Copy()
                                ' Closing the part's window hands Selection back to the merged
                                ' document before the paste.
                                .ActiveWindow.Close()
                                ''問題コピー
                                .Selection.EndKey(6)    '末尾へ
                                .Selection.Collapse(0)    '末尾の段落へ
                                .Selection.InsertAfter(vbCrLf)        'コピーする前に空白行を挿入しておく
                                .Selection.Paste()                    'コピー貼付
                                .Selection.InsertAfter(vbCrLf)    '貼り付いたコピーの末尾に改行を挿入しておく
                                ''次行頭へ
                                .Selection.Goto(3)   'メニューから ｢編集｣ｰ｢ｼﾞｬﾝﾌﾟ｣と同じ
                                ' Leaves the cursor at the start of a line, ready for the next
                                ' part.
                                .Selection.HomeKey(6)
                            Next
                        End With
                    Else
                        ' Ichitaro opens the template file directly and stays hidden while the
                        ' parts are assembled.
                        newApp = CreateObject("JXW.Application")
                        With newApp
                            .Documents.Open(sWord)   ' ひな形：B5縦-無地.jtt
                            .Visible = False            '一太郎は最小化したままで実行

                            .TaroLibrary.Insert(sInsText, 0)    ''期日一覧追記

                            .TaroLibrary.Delete()
                            ' The same suffix walk as the Word branch, stopping at the first
                            ' missing part.
                            For i = 1 To "0123456789ABCDEF".Length - 1
                                sDocfilename = sFmtName.Replace("?", "0123456789ABCDEF".Substring(i, 1))
                                If Not File.Exists(sDocfilename) Then Exit For
                                .Documents.Open(sDocfilename, , , , , , , 3)
                                .TaroLibrary.JumpBookmark("【問題】")   '問題セクションへ
                                ' The range is marked from the 【問題】 bookmark to the start of the
                                ' line just above 【解答】, so the copied text ends before the answer
                                ' section.
                                .TaroLibrary.RangeMode = 2
                                .TaroLibrary.RangeStart()      'RangeModeを段落にする

                                .TaroLibrary.JumpBookmark("【解答】")    '解答セクションへ
                                .TaroLibrary.CursorUp()        '上の段落へ
                                '  行頭へ
                                .TaroLibrary.StartOfLine(1)     ''行頭に移動
                                .TaroLibrary.RangeEnd()      'RangeModeを段落にする

                                .TaroLibrary.Clip()     '選択範囲をクリップへコピー
                                .TaroLibrary.Quit()    '一太郎書類を閉じる

                                ''問題コピー
                                .TaroLibrary.JumpEnd()    ''ﾌｧｲﾙﾓｰﾄﾞにする
                                ' The clip is pasted at the end of the merged document and
                                ' followed by a return, so the parts stay separated.
                                .TaroLibrary.Paste()
                                .TaroLibrary.InsertReturn()
                            Next
                            ' The cursor goes back to the top before the document is shown.
                            .TaroLibrary.JumpStart()
                        End With
                    End If

                    ' The application is shown and activated only after all parts are merged, so
                    ' the user sees the finished document.
                    newApp.Visible = True
                    newApp.Activate()
                    'コントロールを最前面に移動
                    SetForegroundWindow(newApp)

                    ' Only this reference is released; nothing on the success path closes the
                    ' application, so the user keeps working in it.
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
            ' Failures outside the automation block, such as a short name or no current cell,
            ' report Err's number and description, even in check-only mode.
            OpenFileDOCAll = False
            Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFileDOCAll：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = crs
    End Function

#Region "ファイルを開く処理"

#Region "Word（問題）"
    ''' <summary>
    ''' Wordファイルを開く処理
    ''' </summary>
    ''' <param name="grdData"></param>
    ''' <param name="bOpen"></param>
    ''' <returns>True=成功　false=失敗</returns>
    ''' <remarks></remarks>
    Private Function OpenFileDOC(ByRef grdData As clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        ' PROC_NAME prefixes the error box text so the user can tell which function failed.
        Const PROC_NAME As String = "frmMain:OpenFileDOC"

        Dim iRow As Integer
        Dim bRtn As Boolean = True
        Dim csrPre As Cursor = Cursor.Current

        ' カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim strFilePath As String       'ファイルパス
            Dim strFileName As String       'ファイル名
            Dim strBnrCode As String        'Bnr_Code
            Dim strMondaiID As String       '問題ID


            ' Column 12 holds the document name and column 11 the MondaiID of the current row.
            iRow = grdData.CurrentCell.RowNumber
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO)
            ' The first four characters pick the subfolder; the full value, not a six-character
            ' prefix, is the file's base name.
            strBnrCode = strFileName.Substring(0, 4)
            strMondaiID = GetStringFromDataGrid(grdData, iRow, GRDCOL_MONDAIID)

            'パスを組み立て
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\N"

                End If
                ' For example, 1310AB12 under Word gives
                ' TestDocDir\WORD\(sub-code)\1310\1310AB12.doc; under Ichitaro the folder is
                ' ICHITARO and the extension .jtd.
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & ".doc"
            Else
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\N"

                End If
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & ".jtd"
            End If

            'ファイルが存在するかチェック
            If File.Exists(strFilePath) = False Then

                ' A missing file gives False in both modes; only open mode shows the message.
                bRtn = False

                'Openの場合だけ
                If bOpen Then

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & _
                             "ファイル名：" & strFilePath, MsgBoxStyle.Exclamation, "エラー")

                End If

            'ファイルＯｐｅｎ
            ElseIf bOpen Then

                Dim objWp As Object

                Try

                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                        objWp = CreateObject("Word.Application")

                        ' The third argument of Word's Documents.Open is ReadOnly, so the question
                        ' file is opened read-only.
                        objWp.Documents.Open(strFilePath, , True)

                        ' Reading layout is switched off when Version reports 15 or more, so the
                        ' document opens in the normal view.
                        If 15 <= objWp.Version Then
                            objWp.ActiveWindow.View.ReadingLayout = False
                        End If
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)

                    End If

                    ' The application is made visible and brought forward only after the document
                    ' opened without error.
                    objWp.Visible = True
                    objWp.Activate()
                    '一太郎・Wordを前面に持ってくる
                    SetForegroundWindow(objWp)
                    ' Releasing the reference leaves the application running with the document
                    ' open for the user.
                    objWp = Nothing

                Catch ex As Exception

                    bRtn = False

                    ' An application already started is quit, so it does not stay running hidden.
                    Try
                        If objWp IsNot Nothing Then objWp.Quit()
                    Catch
                    End Try

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたワープロソフトがインストールされていません", MsgBoxStyle.Exclamation, "エラー")

                End Try

            End If

        Catch ex As Exception

            ' Reached for failures outside the automation block; unlike the inner Catch it shows
            ' Err's details and does so even in check-only mode.
            bRtn = False

            ' カーソルを元に戻す
            Cursor.Current = csrPre

            'エラー回避
            MessageBox.Show(PROC_NAME & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' カーソルを元に戻す
        Cursor.Current = csrPre

        Return bRtn

    End Function
#End Region

#Region "Word（解答）"
    ''' <summary>
    ''' Word解答ファイルを開く処理
    ''' </summary>
    ''' <param name="grdData"></param>
    ''' <param name="bOpen"></param>
    ''' <returns>True=成功　false=失敗</returns>
    ''' <remarks></remarks>
    Private Function OpenFileAns(ByRef grdData As clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Const PROC_NAME As String = "frmMain:OpenFileAns"

        Dim iRow As Integer
        Dim bRtn As Boolean = True
        Dim csrPre As Cursor = Cursor.Current

        ' カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim strFilePath As String       'ファイルパス
            Dim strFileName As String       'ファイル名
            Dim strBnrCode As String        'Bnr_Code
            Dim strMondaiID As String       '問題ID


            iRow = grdData.CurrentCell.RowNumber
            ' The answer file is named from the first six characters plus 0a, so 1310AB12 gives
            ' ...\1310\1310AB0a.doc, and every row sharing those six characters opens the same
            ' answer file.
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO).Substring(0, 6)
            strBnrCode = strFileName.Substring(0, 4)
            strMondaiID = GetStringFromDataGrid(grdData, iRow, GRDCOL_MONDAIID)

            'パスを組み立て
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\N"

                End If
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & "0a.doc"
            Else
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\N"

                End If
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & "0a.jtd"
            End If

            'ファイルが存在するかチェック
            If File.Exists(strFilePath) = False Then

                bRtn = False

                'Openの場合だけ
                If bOpen Then

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & _
                             "ファイル名：" & strFilePath, MsgBoxStyle.Exclamation, "エラー")

                End If

            'ファイルＯｐｅｎ
            ElseIf bOpen Then

                Dim objWp As Object

                Try

                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                        objWp = CreateObject("Word.Application")

                        ' Opened read-only, as with the question file.
                        objWp.Documents.Open(strFilePath, , True)

                        If 15 <= objWp.Version Then
                            objWp.ActiveWindow.View.ReadingLayout = False
                        End If
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)

                    End If

                    ' Shown only after the open succeeded; an error before this point is handled
                    ' by the Catch below.
                    objWp.Visible = True
                    objWp.Activate()
                    '一太郎・Wordを前面に持ってくる
                    SetForegroundWindow(objWp)
                    objWp = Nothing

                Catch ex As Exception

                    bRtn = False

                    ' An application already started is quit, so it does not stay running hidden.
                    Try
                        If objWp IsNot Nothing Then objWp.Quit()
                    Catch
                    End Try

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたワープロソフトがインストールされていません", MsgBoxStyle.Exclamation, "エラー")

                End Try

            End If

        Catch ex As Exception

            bRtn = False

            ' カーソルを元に戻す
            Cursor.Current = csrPre

            'エラー回避
            MessageBox.Show(PROC_NAME & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' カーソルを元に戻す
        Cursor.Current = csrPre

        Return bRtn

    End Function
#End Region

#Region "Word（解説）"
    ''' <summary>
    ''' Word解説ファイルを開く処理
    ''' </summary>
    ''' <param name="grdData"></param>
    ''' <param name="bOpen"></param>
    ''' <returns>True=成功　false=失敗</returns>
    ''' <remarks></remarks>
    Private Function OpenFileExp(ByRef grdData As clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Const PROC_NAME As String = "frmMain:OpenFileExp"

        Dim iRow As Integer
        Dim bRtn As Boolean = True
        Dim csrPre As Cursor = Cursor.Current

        ' カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim strFilePath As String       'ファイルパス
            Dim strFileName As String       'ファイル名
            Dim strBnrCode As String        'Bnr_Code
            Dim strMondaiID As String       '問題ID


            iRow = grdData.CurrentCell.RowNumber
            ' The explanation lives in the same document as the question: the path is built
            ' exactly as in OpenFileDOC, and only the position after opening differs.
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO)
            strBnrCode = strFileName.Substring(0, 4)
            strMondaiID = GetStringFromDataGrid(grdData, iRow, GRDCOL_MONDAIID)

            ' Wordと一太郎ではパスが異なる
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\WORD\N"

                End If
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & ".doc"
            Else
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\" & pb_typSubject.sSubjectCodeSub

                    '基本問題する
                Else

                    strFilePath = pb_typSubject.sTestDocDir & "\ICHITARO\N"

                End If
                strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & ".jtd"
            End If

            'ファイルが存在するかチェック
            If File.Exists(strFilePath) = False Then

                bRtn = False

                'Openの場合だけ
                If bOpen Then

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & _
                             "ファイル名：" & strFilePath, MsgBoxStyle.Exclamation, "エラー")

                End If

            'ファイルＯｐｅｎ
            ElseIf bOpen Then

                Dim objWp As Object

                Try

                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                        objWp = CreateObject("Word.Application")

                        objWp.Documents.Open(strFilePath, , True)

                        If 15 <= objWp.Version Then
                            objWp.ActiveWindow.View.ReadingLayout = False
                        End If

                        ' The selection jumps to the 【解説】 marker so the window opens at the
                        ' explanation; any error raised by this jump is handled by the Catch
                        ' below, like a failed start.
                        objWp.Selection.GoTo(-1, , , "【解説】")
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)
                        ' Ichitaro jumps to the same 【解説】 bookmark.
                        objWp.TaroLibrary.JumpBookmark("【解説】")

                    End If

                    objWp.Visible = True
                    objWp.Activate()
                    '一太郎・Wordを前面に持ってくる
                    SetForegroundWindow(objWp)
                    objWp = Nothing

                Catch ex As Exception

                    bRtn = False

                    ' An application already started is quit, so it does not stay running hidden.
                    Try
                        If objWp IsNot Nothing Then objWp.Quit()
                    Catch
                    End Try

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたワープロソフトがインストールされていません", MsgBoxStyle.Exclamation, "エラー")

                End Try

            End If

        Catch ex As Exception

            bRtn = False

            ' カーソルを元に戻す
            Cursor.Current = csrPre

            'エラー回避
            MessageBox.Show(PROC_NAME & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' カーソルを元に戻す
        Cursor.Current = csrPre

        Return bRtn

    End Function
#End Region

#Region "解説インフォ"
    ''' <summary>
    ''' ＨＴＭＬファイルを開く処理
    ''' </summary>
    ''' <param name="grdData"></param>
    ''' <param name="bOpen"></param>
    ''' <returns>True=成功　false=失敗</returns>
    ''' <remarks></remarks>
    Private Function OpenFileInfo(ByRef grdData As clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Const PROC_NAME As String = "frmMain:OpenFileInfo"

        Dim iRow As Integer
        Dim bRtn As Boolean = True
        Dim csrPre As Cursor = Cursor.Current

        ' カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim strFilePath As String       'ファイルパス
            Dim strFileName As String       'ファイル名
            Dim strBnrCode As String        'Bnr_Code

            iRow = grdData.CurrentCell.RowNumber
            ' The value is cut to six characters and 0 is appended, so 1310AB12 gives
            ' INFO\(sub-code)\1310\1310AB0.htm; this path does not depend on sWpApp.
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO).Substring(0, 6) & "0"
            strBnrCode = strFileName.Substring(0, 4)

            'パスを組み立て
            '基本問題か？
            If strFileName.Substring(4, 1) <> "N" Then

                strFilePath = pb_typSubject.sTestDocDir & "\INFO\" & pb_typSubject.sSubjectCodeSub

                '基本問題する
            Else

                strFilePath = pb_typSubject.sTestDocDir & "\INFO\N"

            End If
            strFilePath = strFilePath & "\" & strBnrCode & "\" & strFileName & ".htm"

            'ファイルが存在するかチェック
            If File.Exists(strFilePath) = False Then

                bRtn = False

                'Openの場合だけ
                If bOpen Then

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'メッセージを表示
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & _
                             "ファイル名：" & strFilePath, MsgBoxStyle.Exclamation, "エラー")

                End If

            'ファイルＯｐｅｎ
            ElseIf bOpen Then

                Try
                    ' Opened through the shell association for .htm; a failure shows the generic
                    ' error box with Err details rather than a missing-program message.
                    System.Diagnostics.Process.Start(strFilePath)
                Catch ex As Exception

                    bRtn = False

                    ' カーソルを元に戻す
                    Cursor.Current = csrPre

                    'エラー回避
                    MessageBox.Show(PROC_NAME & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If

        Catch ex As Exception

            bRtn = False

            ' カーソルを元に戻す
            Cursor.Current = csrPre

            'エラー回避
            MessageBox.Show(PROC_NAME & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' カーソルを元に戻す
        Cursor.Current = csrPre

        Return bRtn

    End Function
#End Region

#End Region

End Class
