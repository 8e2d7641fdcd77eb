#Region "Imports"

Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports DataGridExLib

#End Region

Partial Public Class frmMain
    Inherits Form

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

        ' Prefix for the error dialog so the failing procedure can be identified.
        Const PROC_NAME As String = "frmMain:OpenFileDOC"

        Dim iRow As Integer
        Dim bRtn As Boolean = True
        ' The cursor is restored before each message box so the dialog does not show the wait
        ' cursor. It is restored again before returning on every path.
        Dim csrPre As Cursor = Cursor.Current

        ' カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim strFilePath As String       'ファイルパス
            Dim strFileName As String       'ファイル名
            Dim strBnrCode As String        'Bnr_Code
            Dim strKmkCode As String        '科目コード


            ' Column 12 holds the document name and column 11 the subject code of the current row.
            iRow = grdData.CurrentCell.RowNumber
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO)
            ' The name must have at least five characters, since the folder check reads the fifth.
            ' A shorter value throws and is reported by the outer catch, which returns False.
            strBnrCode = strFileName.Substring(0, 4)
            strKmkCode = GetStringFromDataGrid(grdData, iRow, 11)

            'パスを組み立て
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                '共通問題する
                If strFileName.Substring(4, 1) <> "N" Then

                    ' Only an uppercase "N" as the fifth character selects the shared N folder;
                    ' any other character, including "n", selects the subject folder. For example,
                    ' "1234A56" gives "\WORD\" + sSubjectCodeSub + "\1234\1234A56.doc".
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

                ' With bOpen False the function is a silent existence check: no message is shown
                ' and nothing is opened.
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

                ' Any exception here shows the not-installed message and returns False, whether
                ' the application is absent, Open fails or the bookmark is missing.
                Try

                    ' Same case-insensitive test as for the path: any sWpApp other than "word",
                    ' including an empty one, uses Ichitaro.
                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                        objWp = CreateObject("Word.Application")

                        ' The third argument of Documents.Open is ReadOnly, so the user cannot
                        ' save over the question file.
                        objWp.Documents.Open(strFilePath, , True)

                        ' Word 15 and later can show the document in reading layout; switching it
                        ' off gives the normal view before the window is shown.
                        If 15 <= objWp.Version Then
                            objWp.ActiveWindow.View.ReadingLayout = False
                        End If
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)

                    End If

                    ' An application started through CreateObject stays hidden until Visible is
                    ' set. Showing it after Open brings up the window with the document already
                    ' loaded.
                    objWp.Visible = True
                    objWp.Activate()
                    '一太郎・Wordを前面に持ってくる
                    SetForegroundWindow(objWp)
                    ' This only drops the reference. The application is not quit and stays open
                    ' for the user.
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

            ' Also catches a name too short for the substrings; Err holds the number and text of
            ' the caught exception.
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
            Dim strKmkCode As String        '科目コード


            iRow = grdData.CurrentCell.RowNumber
            ' The name needs at least six characters. The answer file is those six plus "0a", e.g.
            ' "1234N5xyz" gives "\WORD\N\1234\1234N50a.doc".
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO).Substring(0, 6)
            strBnrCode = strFileName.Substring(0, 4)
            strKmkCode = GetStringFromDataGrid(grdData, iRow, 11)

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

                        objWp.Documents.Open(strFilePath, , True)

                        If 15 <= objWp.Version Then
                            objWp.ActiveWindow.View.ReadingLayout = False
                        End If
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)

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
            Dim strKmkCode As String        '科目コード


            iRow = grdData.CurrentCell.RowNumber
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO)
            ' Same path as the question file. The explanation is found inside that document by the
            ' bookmark jump below.
            strBnrCode = strFileName.Substring(0, 4)
            strKmkCode = GetStringFromDataGrid(grdData, iRow, 11)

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

                        ' -1 is Word's go-to-bookmark item, so this moves the selection to the
                        ' bookmark named 【解説】. It must come after Open so the selection is in the
                        ' new document, and a missing bookmark raises into the catch below.
                        objWp.Selection.GoTo(-1, , , "【解説】")
                    Else

                        objWp = CreateObject("JXW.Application")

                        objWp.Documents.Open(strFilePath, , , , , , , 3)
                        ' Ichitaro counterpart of the bookmark jump. A document without the 【解説】
                        ' bookmark also ends in the catch below.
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
            ' The name needs at least six characters, e.g. "123456789" gives "1234560.htm" in the
            ' folder "\INFO\" + sSubjectCodeSub + "\1234".
            strFileName = GetStringFromDataGrid(grdData, iRow, GRDCOL_DAIMONNO).Substring(0, 6) & "0"
            strBnrCode = strFileName.Substring(0, 4)

            'パスを組み立て
            '基本問題か？
            If strFileName.Substring(4, 1) <> "N" Then

                ' The INFO folder is used for both word processors; only the fifth character
                ' chooses between the subject folder and the N folder.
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
                    ' Starts the program registered for .htm files. A failure is reported with the
                    ' procedure name and returns False.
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

#Region "終了ボタン"
    ''' <summary>
    ''' 終了する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        ' End stops the process right after Close, even if a FormClosing handler cancelled the
        ' close.
        Me.Close() : End
    End Sub
#End Region

#Region "PDFを開く処理"
    ''' <summary>
    ''' PDFファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenPDF.Click

        OpenDataDir("PDFﾌｧｲﾙ (*.PDF)|*.pdf", "PDF")

    End Sub
#End Region

#Region "Wordを開く処理"
    ''' <summary>
    ''' Wordファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenWord.Click

        OpenDataDir("Wordﾌｧｲﾙ (*.DOC)|*.doc", "Word")

    End Sub
#End Region

#Region "一太郎を開く処理"
    ''' <summary>
    ''' 一太郎ファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenIchitaro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenIchitaro.Click

        OpenDataDir("一太郎ﾌｧｲﾙ (*.JTD)|*.jtd", "Ichitaro")

    End Sub
#End Region

#Region "テキストを開く処理"
    ''' <summary>
    ''' テキストファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenText.Click

        OpenDataDir("ﾃｷｽﾄﾌｧｲﾙ (*.TXT)|*.txt", "TXT")

    End Sub
#End Region

End Class
