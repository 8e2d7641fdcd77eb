' Runs the main form's free-word search and keeps a short history of the searched words. Pressing
' Enter in cboFreeWord or clicking btnGo calls SearchJKZenbunExec. It cleans up the typed text,
' builds a search-tree label and skips words already in the tree. It then records the word in
' KeyIndex, trims KeyIndex to twenty entries and reloads the combo list. Finally it calls
' SearchJKZenbun, which adds a LIKE condition to the shared pb_sSQLstringWhere, fills grdResult
' and moves pb_iSearchTreeIndex forward on hits. The order matters because every later method
' reads cboFreeWord.Text after SearchJKZenbunExec has written the cleaned text back into it.
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Win32
Imports System.Data.OleDb


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '--共通定数
    '検索木空白


    '--共通変数




    Private Sub cboFreeWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFreeWord.KeyPress
        Try


            ' Marking the key as handled keeps the carriage return out of the combo box, so Enter
            ' only starts the search.
            If e.KeyChar = vbCr Then
                e.Handled = True
                SearchJKZenbunExec()
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        SearchJKZenbunExec()
    End Sub


    Private Sub btnGoHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoHelp.Click
        Try


            ' The help page is found under the executable's folder, and Process.Start opens it
            ' with whatever program the shell associates with .htm files.
            Dim sFileName As String = System.Windows.Forms.Application.StartupPath & "\Files\search_tips.htm"
            If Not File.Exists(sFileName) Then
                MessageBox.Show("ヘルプファイルが見つかりません" & vbCrLf & vbCrLf & sFileName, "エラー", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 'エラーの場合、強制終了
            End If

            Try
                ' Any failure to launch the page is caught here and dropped, so the user sees no
                ' message in that case.
                System.Diagnostics.Process.Start(sFileName)

            Catch ex As Exception

            End Try

        Catch ex As Exception
            MessageBox.Show("(" & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' フリーワード全文検索メイン
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchJKZenbunExec()

        Dim sErrMsg As String = "" 'エラー格納変数
        Dim i As Integer
        Dim sSearchTreeString As String
        Dim sWord As String

        ' Focus moves off the combo box to txtDummy, and queued window messages are processed,
        ' before the combo text is read and overwritten below.
        Me.ActiveControl = Me.txtDummy '深～い罠
        Application.DoEvents()

        Try


            PlaySound("Click4.wav")


            'フリーワード
            sWord = Trim(cboFreeWord.Text.Replace("　", " "))
            ' Full-width spaces were already turned into half-width and the ends trimmed, so this
            ' loop only squeezes inner runs. For example, "a   b" becomes "a  b" on the first pass
            ' and "a b" on the second, because Replace does not rescan the text it inserts.
            Do While 0 < InStr(sWord, "  ", CompareMethod.Text)
                sWord = sWord.Replace("  ", " ")
            Loop
            ' Typographic opening and closing double quotes become plain quotes, so the phrase
            ' checks here and in SearchJKZenbun see a quoted input as a phrase.
            sWord = sWord.Replace(CStr(ChrW(&H201C)), """")
            sWord = sWord.Replace(CStr(ChrW(&H201D)), """")
            ' The cleaned word is written back because SearchJKZenbun, InsertKeyWord, AddKeyWord
            ' and UpdateKeyDate all read cboFreeWord.Text, not sWord.
            cboFreeWord.Text = sWord
            ' An empty input, or one that is just a pair of quotes, is refused before any database
            ' work happens.
            If sWord = "" Or sWord = """""" Then
                MsgBox("語句を入力して検索してください。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If

            '検索式木
            sSearchTreeString = ">"
            ' The label is ">" plus a prefix constant for the checked mode plus the trimmed word
            ' plus "]". If no mode button is checked, no prefix is added.
            If rdoMemo.Checked Then
                sSearchTreeString = sSearchTreeString & STR_TREEFREEMEMO
            ElseIf rdoMondai.Checked Then
                Dim asWord() As String 'キーワード
                asWord = Split(sWord, " ", -1, CompareMethod.Text)
                ' A quoted phrase is not held to the word limit. The loop only joins the already
                ' single-spaced words again with single spaces.
                If 2 < sWord.Length And """" = Strings.Left(sWord, 1) And """" = Strings.Right(sWord, 1) Then
                    '前後引用符（半角ダブルクォーテーション）の場合、フレーズ検索と見なす
                    sWord = ""
                    For i = LBound(asWord) To UBound(asWord)
                        sWord = sWord & asWord(i) & " "
                    Next
                    sWord = Trim(sWord)
                Else
                    ' Split keeps every word here, so five words pass and six, for example "a b c
                    ' d e f", are refused.
                    If 5 < asWord.Length Then
                        '5語以上の場合
                        MsgBox("キーワードは" & 5 & "個以下で指定してください。", MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    End If
                End If
                sSearchTreeString = sSearchTreeString & STR_TREEFREEMONDAI
            ElseIf rdoBunrui.Checked Then
                sSearchTreeString = sSearchTreeString & STR_TREEFREEBUNRUI
            End If
            ' With the memo mode and the word abc, the label becomes ">" & STR_TREEFREEMEMO &
            ' "abc]".
            sSearchTreeString = sSearchTreeString & Trim(cboFreeWord.Text) & "]"

            '検索木登録済み
            If IsExistSearchTree(sSearchTreeString) Then
                ' A search whose label is already in the tree ends here, before the keyword
                ' history is touched.
                Exit Sub
            End If

            'キーワード登録
            InsertKeyWord()

            '古いキーワード削除
            DeleteKeyWord(sErrMsg)

            'フリーワード登録
            SetFreeWord()

            ' Each mode passes its case number, 1, 2 or 3, to SearchJKZenbun. A positive hit count
            ' adds the label to the tree, and zero calls RollbackSQLHistory instead.
            If rdoMemo.Checked Then
                '検索式木を追加
                If 0 < SearchJKZenbun(1) Then
                    AddSearchTree(sSearchTreeString) '検索木追加
                Else
                    RollbackSQLHistory() '検索式を元に戻す
                End If
            ElseIf rdoMondai.Checked Then
                '検索式木を追加
                If 0 < SearchJKZenbun(2) Then
                    AddSearchTree(sSearchTreeString) '検索木追加
                Else
                    RollbackSQLHistory() '検索式を元に戻す
                End If
            ElseIf rdoBunrui.Checked Then
                If 0 < SearchJKZenbun(3) Then
                    AddSearchTree(sSearchTreeString) '検索木追加
                Else
                    RollbackSQLHistory() '検索式を元に戻す
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' 制約条件：定期テスト、大確知識ポケットにあるフリーワード検索の部分一致検索処理
    ''' </summary>
    ''' <returns>該当件数</returns>
    ''' <remarks></remarks>
    Private Function SearchJKZenbun(ByVal iCase As Integer) As Integer

        Dim iCnt As Integer
        Dim OldCurs As Cursor
        Dim sWord As String 'キーワード
        Dim bWordFlg As Boolean '検索語なし（引用符）フラグ
        Dim asWord() As String 'キーワード
        Dim i As Integer

        ' The caller has already cleaned this text, so only trimming is needed here.
        sWord = Trim(cboFreeWord.Text)

        ' The previous cursor is saved so it can be restored on every exit path, including the
        ' message-box paths below.
        OldCurs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Try


            'SQL条件追加
            If pb_sSQLstringWhere <> "" Then
                ' Conditions pile up in pb_sSQLstringWhere across searches, so each new search is
                ' joined to the earlier ones with AND.
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If

            ' A quoted phrase has its outer quotes removed and sets bWordFlg, which stops case 2
            ' from splitting it. For example, "red apple" with quotes becomes red apple and is
            ' searched as one string.
            If 2 < sWord.Length And """" = Strings.Left(sWord, 1) And """" = Strings.Right(sWord, 1) Then
                '前後引用符（半角ダブルクォーテーション）の場合、フレーズ検索と見なす
                bWordFlg = True
                sWord = sWord.Substring(1, sWord.Length - 2)
            Else
                bWordFlg = False
            End If

            ' The apostrophe is swapped for a full-width right single quote because the word is
            ' placed straight inside a quoted SQL literal. So it's is searched as it’s.
            sWord = Replace(sWord, "'", "’", 1, -1, CompareMethod.Text) 'アポストロフィをシングル引用符に変換（SQL文では、シングル引用符が特別な意味を持つため。）
            ' "[" is escaped first so that the brackets added by the later lines are not escaped
            ' again. Each wildcard character, whether * ? # or % _ -, is wrapped in brackets so it
            ' matches literally; for example, a*b becomes a[*]b. "^" is swapped for a full-width
            ' caret instead.
            If 0 < InStr(sWord, "[", CompareMethod.Text) Then sWord = Replace(sWord, "[", "[[]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "*", CompareMethod.Text) Then sWord = Replace(sWord, "*", "[*]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "?", CompareMethod.Text) Then sWord = Replace(sWord, "?", "[?]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "#", CompareMethod.Text) Then sWord = Replace(sWord, "#", "[#]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "-", CompareMethod.Text) Then sWord = Replace(sWord, "-", "[-]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "%", CompareMethod.Text) Then sWord = Replace(sWord, "%", "[%]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "_", CompareMethod.Text) Then sWord = Replace(sWord, "_", "[_]", 1, -1, CompareMethod.Text)
            If 0 < InStr(sWord, "^", CompareMethod.Text) Then sWord = Replace(sWord, "^", "＾", 1, -1, CompareMethod.Text)

            ' Case 1 searches both memo columns joined by OR. Case 2 searches ExamText. Case 3
            ' searches BunruiName on five aliases of BunruiIndex joined by OR.
            Select Case iCase
                Case 1
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "(MainIndex.MainMemo LIKE '%" & sWord & "%'" & " OR " & "MainIndex.ExtraMemo LIKE '%" & sWord & "%')"

                Case 2
                    If Not bWordFlg Then
                        'キーワード検索
                        asWord = Split(sWord, " ", 5, CompareMethod.Text)
                        If 1 < asWord.Length Then
                            '複数キーワードはAND連結
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            For i = LBound(asWord) To UBound(asWord) - 1
                                pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & asWord(i) & "%' AND "
                            Next
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & asWord(UBound(asWord)) & "%')"
                        Else
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sWord & "%'"
                        End If
                    Else
                        'フレーズ検索
                        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sWord & "%'"
                    End If

                Case 3
                    '分類名検索
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "BunruiIndex.BunruiName LIKE '%" & sWord & "%' OR "
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "BunruiIndex_1.BunruiName LIKE '%" & sWord & "%' OR "
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "BunruiIndex_2.BunruiName LIKE '%" & sWord & "%' OR "
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "BunruiIndex_3.BunruiName LIKE '%" & sWord & "%' OR "
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "BunruiIndex_4.BunruiName LIKE '%" & sWord & "%')"

            End Select

            ' The full query is rebuilt from the accumulated condition before grdResult is filled
            ' and shown.
            CreateSQLstring()

            'レコード取得
            iCnt = GetRecords(grdResult)
            Application.DoEvents()

            'レコード表示
            ShowRecords()

            'レコード有無
            If 0 < iCnt Then
                ' The tree index moves forward only when there are hits, but the tree is
                ' recoloured with the current index either way.
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                ' The cursor is restored before the message box so the user does not see a wait
                ' cursor over the dialog.
                System.Windows.Forms.Cursor.Current = OldCurs
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")
            End If

            SetColorSearchTree(pb_iSearchTreeIndex)

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = OldCurs
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning zero after an error makes SearchJKZenbunExec call RollbackSQLHistory, just
            ' as it does for an empty result.
            iCnt = 0

        End Try

        System.Windows.Forms.Cursor.Current = OldCurs

        '戻り値
        Return iCnt

    End Function


    ''' <summary>
    ''' Changing the sort button reloads the history list in the new order.
    ''' </summary>
    Private Sub rdoHidukeJun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoHidukeJun.CheckedChanged
        '日付順
        SetFreeWord()
    End Sub


    Private Sub rdo50OnJun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo50OnJun.CheckedChanged
        '50音順
        SetFreeWord()
    End Sub


    ''' <summary>
    ''' フリーワード設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFreeWord()

        Dim i As Integer
        Dim oDbConnection As New OleDbConnection
        Dim myDataSet As New DataSet("DS_RESULT")
        Dim oDbDataAdapter As OleDbDataAdapter
        Dim mytable As DataTable
        Dim myrow As DataRow
        Dim sSQL As String
        Dim k As Integer

        Try


            'プログラム開始時
            If IsNothing(pb_sIndexFilePath) Then
                ' pb_sIndexFilePath is still Nothing on the first call at startup, so the database
                ' file name is set before the connection string is built.
                SetDBFileName() 'ＤＢファイル名設定
            End If
            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成

            sSQL = "SELECT KeyWord FROM KeyIndex "
            ' With the date-order button checked the newest words come first; otherwise the words
            ' are listed in KeyWord order.
            If rdoHidukeJun.Checked Then
                sSQL = sSQL & "ORDER BY KeyDate DESC"
            Else
                sSQL = sSQL & "ORDER BY KeyWord"
            End If
            oDbDataAdapter = New OleDbDataAdapter(sSQL, oDbConnection)
            oDbDataAdapter.Fill(myDataSet, "t_KeyWord")
            mytable = myDataSet.Tables("t_KeyWord")
            k = mytable.Rows.Count

            cboFreeWord.Items.Clear()
            If k > 0 Then
                For i = 0 To k - 1
                    myrow = mytable.Rows(i) 'OleDb.DataRow
                    cboFreeWord.Items.Add(myrow.Item(0))
                    ' The list stops after index 19, so the combo box shows at most twenty words
                    ' even if KeyIndex holds more.
                    If i = 19 Then Exit For
                Next i
            End If

            oDbConnection.Close()


        Catch ex As Exception
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' フリーワード登録
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InsertKeyWord()
        Dim oDbConnection As New OleDbConnection
        Dim myDataSet As New DataSet("DS_RESULT")
        Dim oDbDataAdapter As OleDbDataAdapter
        Dim mytable As DataTable
        Dim sSQL As String
        Dim sErrMsg As String = ""

        Try

            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成

            ' OleDb parameters are matched by position, so the name "@KeyWord" only fills the
            ' single "?" placeholder.
            sSQL = "SELECT KeyID FROM KeyIndex WHERE KeyWord=?"
            oDbDataAdapter = New OleDbDataAdapter(sSQL, oDbConnection)
            oDbDataAdapter.SelectCommand.Parameters.AddWithValue("@KeyWord", Trim(cboFreeWord.Text))
            oDbDataAdapter.Fill(myDataSet, "t_DataSet")
            mytable = myDataSet.Tables("t_DataSet")
            oDbConnection.Close()

            ' A word not found in KeyIndex is inserted as a new row; a word already there only
            ' gets its date refreshed. The error text and return codes of these calls are not
            ' checked here.
            If mytable.Rows.Count = 0 Then
                '新規
                AddKeyWord(sErrMsg)

            Else
                '更新
                UpdateKeyDate(sErrMsg)

            End If


        Catch ex As Exception
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' フリーワード新規追加
    ''' </summary>
    ''' <param name="sErrMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddKeyWord(ByRef sErrMsg As String) As Integer

        Dim oDbConnection As New OleDbConnection
        Dim sSQL As String
        Dim iKeyID As Integer

        Try

            '新規フリーワードID取得
            iKeyID = GetKeyWordMaxID()

            ' The VALUES list has no column names, so it fills KeyIndex's columns in table order:
            ' the new ID, the keyword parameter, then the current time as a yyyy/MM/dd HH:mm:ss
            ' text.
            sSQL = "INSERT INTO KeyIndex VALUES(" & _
                   iKeyID & "," & _
                   "?," & _
                   "'" & Now.ToString("yyyy/MM/dd HH:mm:ss") & "'" & _
                   ")"

            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成
            oDbConnection.Open()
            Dim oDbCommand As New OleDbCommand(sSQL, oDbConnection)
            oDbCommand.Parameters.AddWithValue("@KeyWord", Trim(cboFreeWord.Text))
            oDbCommand.ExecuteNonQuery()
            oDbConnection.Close()

            Return 0 'OK

        Catch ex As Exception
            ' On failure the description goes back through the ByRef argument and the error number
            ' becomes the return value.
            sErrMsg = Err.Description
            oDbConnection.Close()
            Return Err.Number

        End Try
    End Function


    ''' <summary>
    ''' フリーワード更新
    ''' </summary>
    ''' <param name="sErrMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateKeyDate(ByRef sErrMsg As String) As String

        Dim oDbConnection As New OleDbConnection
        Dim sSQL As String

        Try

            ' Refreshing KeyDate makes a repeated word the newest entry, so it appears first in
            ' date order and survives the trimming done in DeleteKeyWord.
            sSQL = "UPDATE KeyIndex" & _
                   " SET KeyDate='" & Now.ToString("yyyy/MM/dd HH:mm:ss") & "'" & _
                   " WHERE KeyWord=?"
            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成
            oDbConnection.Open()
            Dim oDbCommand As New OleDbCommand(sSQL, oDbConnection)
            oDbCommand.Parameters.AddWithValue("@KeyWord", Trim(cboFreeWord.Text))
            oDbCommand.ExecuteNonQuery()
            oDbConnection.Close()

            Return 0 'OK

        Catch ex As Exception
            sErrMsg = Err.Description
            oDbConnection.Close()
            Return Err.Number

        End Try
    End Function


    ''' <summary>
    ''' フリーワード最大Ｎｏ．取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetKeyWordMaxID() As Integer
        Dim oDbConnection As New OleDbConnection
        Dim myDataSet As New DataSet("DS_RESULT")
        Dim oDbDataAdapter As OleDbDataAdapter
        Dim mytable As DataTable
        Dim sSQL As String

        Try

            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成
            sSQL = "SELECT MAX(KeyID) FROM KeyIndex"
            oDbDataAdapter = New OleDbDataAdapter(sSQL, oDbConnection)
            oDbDataAdapter.Fill(myDataSet, "t_DataSet")
            mytable = myDataSet.Tables("t_DataSet")
            oDbConnection.Close()

            ' MAX over an empty table gives DBNull, and appending "" turns it into an empty
            ' string, so the first ID is 1. If the current maximum is 7, the new ID is 8.
            If mytable.Rows(0).Item(0) & "" = "" Then
                Return 1
            Else
                Return mytable.Rows(0).Item(0) + 1
            End If

        Catch ex As Exception
            ' After an error the function shows a message and returns the default value 0.
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' フリーワード削除
    ''' </summary>
    ''' <param name="sErrMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DeleteKeyWord(ByRef sErrMsg As String) As Integer

        Dim oDbConnection As New OleDbConnection
        Dim myDataSet As New DataSet("DS_RESULT")
        Dim oDbDataAdapter As OleDbDataAdapter
        Dim mytable As DataTable
        Dim myrow As DataRow
        Dim i, k As Integer
        Dim sSQL As String

        Try

            'ＤＢ接続
            oDbConnection.ConnectionString = CreateDBConnStr() 'ＤＢ接続文字列作成
            oDbConnection.Open()

            'キーワードレコード数を調べる
            sSQL = "SELECT KeyID FROM KeyIndex ORDER BY KeyDate"
            oDbDataAdapter = New OleDbDataAdapter(sSQL, oDbConnection)
            oDbDataAdapter.Fill(myDataSet, "t_DataSet")
            mytable = myDataSet.Tables("t_DataSet")

            'キーワードの削除処理
            i = 0
            k = mytable.Rows.Count
            ' Rows are deleted until twenty remain. For example, with 23 rows the loop deletes
            ' rows 0, 1 and 2. Because this runs after InsertKeyWord, the word just searched has
            ' the newest date and is kept.
            Do While 20 < k

                myrow = mytable.Rows(i) 'OleDb.DataRow

                sSQL = "DELETE FROM KeyIndex WHERE KeyID=" & myrow.Item(0)
                Dim oDbCommand As New OleDbCommand(sSQL, oDbConnection)
                oDbCommand.ExecuteNonQuery()

                k = k - 1
                i = i + 1
            Loop

            'ＤＢ切断
            oDbConnection.Close()

            Return 0 'OK

        Catch ex As Exception
            sErrMsg = Err.Description
            oDbConnection.Close()
            Return Err.Number

        End Try
    End Function

End Class
