' Drives the condition-search tab of the main form by adding one filter at a time to a shared
' query. Each button or list action first checks IsExistSearchTree for ">" plus the node label, so
' the same condition is not added twice. It then appends a SQL fragment with AND to
' pb_sSQLstringWhere, rebuilds the statement with CreateSQLstring, loads grdResult through
' GetRecords and calls ShowRecords. On hits, pb_iSearchTreeIndex advances and the caller adds a
' labelled node with AddSearchTree; on zero hits the caller runs RollbackSQLHistory instead.
' Category lists cascade from major to middle to minor through BunruiIndex, and ticked year boxes
' become an IN list with a compact range label.
Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports SearchTreeLib
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "定数定義"
#End Region

#Region "実行コード"

    ''' <summary>
    ''' 検索タブクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabCtrKensakuJoken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtrKensakuJoken.Click
        ' Focus moves to txtDummy and queued messages are processed before anything else. Most
        ' handlers in this file open with the same two steps, so whatever the previously focused
        ' control does on losing focus runs before the handler continues.
        Me.ActiveControl = Me.txtDummy '深～い罠
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 検索条件ボタンクリック時（科目）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnJKKamoku1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKamoku1.Click
        ' The node label comes from pb_typSubject.sSubjectCodeSub: H, W and G each map to an "A"
        ' subject label.
        Dim sJKKamoku As String = ""

        '教科選択＋副
        If pb_typSubject.sSubjectCodeSub = "H" Then
            sJKKamoku = "日本史Ａ"
        ElseIf pb_typSubject.sSubjectCodeSub = "W" Then
            sJKKamoku = "世界史Ａ"
        ElseIf pb_typSubject.sSubjectCodeSub = "G" Then
            sJKKamoku = "地理Ａ"
        Else
            ' Any other subject code leaves the button without effect: focus is not moved and no
            ' query runs.
            Exit Sub
        End If

        Me.ActiveControl = Me.txtDummy '深～い罠
        Application.DoEvents()

        '検索木登録済み
        If IsExistSearchTree(">" & sJKKamoku) Then
            ' The node ">"+label already exists, so no query runs and pb_sSQLstringWhere is left
            ' unchanged.
            Exit Sub
        End If

        '検索式木を追加
        If 0 < SearchJKKamoku(1) Then
            ' SearchJKKamoku(1) keeps rows whose ShikenID ends in the digit 1. Only a positive
            ' count records the condition as a tree node.
            AddSearchTree(">" & sJKKamoku) '検索木追加
        Else
            ' Zero hits lead here. This includes the 0 returned when SearchJKKamoku's Catch
            ' swallows an error, since an unassigned Integer function result is 0.
            RollbackSQLHistory() '検索式を元に戻す
        End If

    End Sub

    ''' <summary>
    ''' 検索条件ボタンクリック時（科目）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnJKKamoku2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKamoku2.Click
        ' Mirrors btnJKKamoku1_Click, but uses the "B" labels and case 2, which keeps ShikenID
        ' values ending in 2.
        Dim sJKKamoku As String = ""

        '教科選択＋副
        If pb_typSubject.sSubjectCodeSub = "H" Then
            sJKKamoku = "日本史Ｂ"
        ElseIf pb_typSubject.sSubjectCodeSub = "W" Then
            sJKKamoku = "世界史Ｂ"
        ElseIf pb_typSubject.sSubjectCodeSub = "G" Then
            sJKKamoku = "地理Ｂ"
        Else
            Exit Sub
        End If

        Me.ActiveControl = Me.txtDummy '深～い罠
        Application.DoEvents()

        '検索木登録済み
        If IsExistSearchTree(">" & sJKKamoku) Then
            Exit Sub
        End If

        '検索式木を追加
        If 0 < SearchJKKamoku(2) Then
            AddSearchTree(">" & sJKKamoku) '検索木追加
        Else
            RollbackSQLHistory() '検索式を元に戻す
        End If

    End Sub

    Private Sub btnJKKamoku3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKamoku3.Click
        Dim sJKKamoku As String = ""

    End Sub

    Private Sub btnJKKamoku4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKamoku4.Click
        Dim sJKKamoku As String = ""

    End Sub
    ''' <summary>
    ''' Returns the GetRecords hit count after appending one ShikenID condition. SearchJKKatei,
    ''' SearchJKShiken and SearchJKMemo repeat the same sequence: wait cursor, append with AND,
    ''' CreateSQLstring, GetRecords, ShowRecords, advance the index on hits, SetColorSearchTree.
    ''' </summary>
    Private Function SearchJKKamoku(ByVal iCase As Integer) As Integer
        ' *************************************************************************************************
        '   機能：事前準備＆SQL文作成＆レコード取得を行うプロシージャ
        ' * 問題科目
        '   引数：iCase：Integer　1-本試験,2-追試験
        '   戻値：抽出件数 Integer
        '   機能：
        '   備考：
        ' *************************************************************************************************
        Dim curTemp As Cursor
        ' The current cursor is saved so every exit path can put it back.
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the blocking query starts.
        Application.DoEvents()

        ' エラー処理の設定
        Try
            Call PlaySound("Click4.wav")

            ' " AND " is added only when a condition already exists, so the first condition never
            ' starts with AND. For example, "" becomes "RIGHT(ShikenID,1)=1", while
            ' "NendoCode>=2006" becomes "NendoCode>=2006 AND RIGHT(ShikenID,1)=1".
            If pb_sSQLstringWhere <> "" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If
            Select Case iCase
                Case 1          '本試験メニュー
                    ' RIGHT takes the last character of ShikenID, so 101 and 201 both match case 1
                    ' and 102 matches case 2. SearchJKShiken, by contrast, tests the hundreds
                    ' range.
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "RIGHT(ShikenID,1)=1"
                Case 2          '追試験メニュー
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "RIGHT(ShikenID,1)=2"
            End Select

            ' CreateSQLstring runs after the fragment is appended and before GetRecords, the same
            ' order every search in this file uses.
            Call CreateSQLstring()

            ' The count returned by GetRecords for grdResult becomes this function's result, which
            ' the caller compares with 0.
            SearchJKKamoku = GetRecords(Me.grdResult)
            Application.DoEvents()

            Call ShowRecords()
            ' The tree index advances only when rows were found. With zero hits it stays at the
            ' current step while the caller rolls back.
            If SearchJKKamoku > 0 Then
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                ' The cursor is restored before the modal message so the message does not appear
                ' under the wait cursor.
                Cursor.Current = curTemp
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "エラー")
            End If
            ' SetColorSearchTree receives the index after any increment, whether or not rows were
            ' found.
            Call SetColorSearchTree(pb_iSearchTreeIndex)
        Catch ex As Exception
        End Try
        ' Restoring the cursor after the Try means it is also restored when an exception was
        ' swallowed.
        Cursor.Current = curTemp
    End Function

    ''' <summary>
    ''' Adds the "2006年度～" node through SearchJKKatei(1), which keeps NendoCode&gt;=2006. It follows
    ''' the same check, query, then add-or-rollback sequence as the subject buttons.
    ''' </summary>
    Private Sub btnJKKatei1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKatei1.Click
        ' *************************************************************************************************
        '   機能：年度（家庭）ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "2006年度～"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        ' The node is added only after the query returned rows, so the tree and the WHERE history
        ' stay step for step in line.
        If SearchJKKatei(1) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Uses SearchJKKatei(2), which keeps NendoCode from 1997 through 2005 inclusive.
    ''' </summary>
    Private Sub btnJKKatei2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKatei2.Click
        ' *************************************************************************************************
        '   機能：年度（職業）ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "1997～2005年度"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKKatei(2) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Uses SearchJKKatei(3), which keeps NendoCode&lt;=1996.
    ''' </summary>
    Private Sub btnJKKatei3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKatei3.Click
        ' *************************************************************************************************
        '   機能：年度（職業）ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "～1996年度"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKKatei(3) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' The three ranges do not overlap and together cover every year. For example, 2006 falls only
    ''' in case 1, 2005 only in case 2, and 1996 only in case 3.
    ''' </summary>
    Private Function SearchJKKatei(ByVal iCase As Integer) As Integer
        ' *************************************************************************************************
        '   機能：事前準備＆SQL文作成＆レコード取得を行うプロシージャ
        '   引数：iCase：Integer　1-2006年～,2-1997-2005年度,3-96年以前
        '   戻値：抽出件数 Integer
        '   機能：
        '   備考：
        ' *************************************************************************************************
        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' エラー処理の設定
        Try
            Call PlaySound("Click4.wav")

            If pb_sSQLstringWhere <> "" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If
            Select Case iCase
                Case 1          '2006年～メニュー
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "NendoCode>=2006"
                Case 2          '1997-2005メニュー
                    ' Both bounds are inclusive, so 1997 and 2005 themselves match.
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "NendoCode<=2005 AND NendoCode>=1997"
                Case 3
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "NendoCode<=1996"
            End Select

            Call CreateSQLstring()

            SearchJKKatei = GetRecords(Me.grdResult)
            Application.DoEvents()

            Call ShowRecords()
            If SearchJKKatei > 0 Then
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                Cursor.Current = curTemp
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "エラー")
            End If
            Call SetColorSearchTree(pb_iSearchTreeIndex)
        Catch ex As Exception
        End Try
        Cursor.Current = curTemp
    End Function

    ''' <summary>
    ''' Uses SearchJKShiken(1), which keeps ShikenID from 100 through 199.
    ''' </summary>
    Private Sub btnJKShiken1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKShiken1.Click
        ' *************************************************************************************************
        '   機能：試験区分「本試験」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "本試験"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKShiken(1) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Uses SearchJKShiken(2), which keeps ShikenID from 200 through 299.
    ''' </summary>
    Private Sub btnJKShiken2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKShiken2.Click
        ' *************************************************************************************************
        '   機能：試験区分「追試験」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "追試験"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKShiken(2) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Appends an inclusive ShikenID range. For example, 150 matches case 1, 250 matches case 2,
    ''' and 300 matches neither.
    ''' </summary>
    Private Function SearchJKShiken(ByVal iCase As Integer) As Integer
        ' *************************************************************************************************
        '   機能：事前準備＆SQL文作成＆レコード取得を行うプロシージャ
        '   引数：iCase：Integer　1-本試験,2-追試験
        '   戻値：抽出件数 Integer
        '   機能：
        '   備考：
        ' *************************************************************************************************
        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' エラー処理の設定
        Try
            Call PlaySound("Click4.wav")

            If pb_sSQLstringWhere <> "" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If
            Select Case iCase
                Case 1          '本試験メニュー
                    ' A range test on the whole number, unlike the last-digit test in
                    ' SearchJKKamoku.
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "ShikenID>=100 AND ShikenID<=199"
                Case 2          '追試験メニュー
                    pb_sSQLstringWhere = pb_sSQLstringWhere & "ShikenID>=200 AND ShikenID<=299"
            End Select

            Call CreateSQLstring()

            SearchJKShiken = GetRecords(Me.grdResult)
            Application.DoEvents()

            Call ShowRecords()
            If SearchJKShiken > 0 Then
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                Cursor.Current = curTemp
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "エラー")
            End If
            Call SetColorSearchTree(pb_iSearchTreeIndex)
        Catch ex As Exception
        End Try
        Cursor.Current = curTemp
    End Function

    ''' <summary>
    ''' Uses SearchJKMemo(True), which keeps rows whose MainMemo holds non-blank text.
    ''' </summary>
    Private Sub btnJKMemo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKMemo1.Click
        ' *************************************************************************************************
        '   機能：メモ「メモあり」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "メモあり"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKMemo(True) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Uses SearchJKMemo(False), which keeps rows whose MainMemo is blank or null.
    ''' </summary>
    Private Sub btnJKMemo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKMemo2.Click
        ' *************************************************************************************************
        '   機能：メモ「メモなし」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用
        NodeName = "メモなし"

        ActiveControl = txtDummy
        Application.DoEvents()

        'ノード名下に同じものがある場合はスルーする
        If True = IsExistSearchTree(">" & NodeName) Then
            Exit Sub
        End If

        If SearchJKMemo(False) > 0 Then
            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
        Else
            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
        End If
    End Sub

    ''' <summary>
    ''' Same search sequence as SearchJKKamoku; only the memo condition differs.
    ''' </summary>
    Private Function SearchJKMemo(ByVal bMemo As Boolean) As Integer
        ' *************************************************************************************************
        '   機能：事前準備＆SQL文作成＆レコード取得を行うプロシージャ
        '   引数：bMemo：Boolean　True-「メモあり」,False-「メモなし」
        '   戻値：抽出件数 Integer
        '   機能：
        '   備考：
        ' *************************************************************************************************
        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' エラー処理の設定
        Try
            Call PlaySound("Click4.wav")

            If pb_sSQLstringWhere <> "" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If
            If bMemo Then
                ' In SQL a NULL MainMemo makes TRIM(MainMemo)<>'' unknown rather than true, so
                ' null memos are excluded here. A memo of spaces alone trims to '' and is excluded
                ' too.
                pb_sSQLstringWhere = pb_sSQLstringWhere & "TRIM(MainMemo)<>''"
            Else
                ' The parentheses keep the OR inside this condition. Without them, "A AND
                ' TRIM(MainMemo)='' OR ISNULL(MainMemo)" would match every null memo regardless of
                ' the earlier condition A. The ISNULL branch is what brings null memos into the
                ' "no memo" set.
                pb_sSQLstringWhere = pb_sSQLstringWhere & "(TRIM(MainMemo)='' OR ISNULL(MainMemo))"
            End If

            Call CreateSQLstring()

            SearchJKMemo = GetRecords(Me.grdResult)
            Application.DoEvents()

            Call ShowRecords()
            If SearchJKMemo > 0 Then
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                Cursor.Current = curTemp
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "エラー")
            End If
            Call SetColorSearchTree(pb_iSearchTreeIndex)
        Catch ex As Exception
        End Try
        Cursor.Current = curTemp
    End Function

    ''' <summary>
    ''' Exactly one major selection enables the lower lists and refills the middle one. Zero or
    ''' several selections clear and disable both lower lists, because the middle list is filled
    ''' from a single major code.
    ''' </summary>
    Private Sub lboxJKDaibunrui_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxJKDaibunrui.SelectedIndexChanged
        ' *************************************************************************************************
        '   機能：問題内容「教科別」Listの選択が完了時のイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************

        If lboxJKDaibunrui.SelectedIndices.Count = 1 Then
            lboxJKCyubunrui.Enabled = True
            ' The minor list is enabled but not refilled here; its items are replaced when the
            ' middle list's selection changes.
            lboxJKSyoubunrui.Enabled = True
        Else
            lboxJKCyubunrui.Items.Clear()
            lboxJKCyubunrui.Enabled = False
            lboxJKSyoubunrui.Items.Clear()
            lboxJKSyoubunrui.Enabled = False
            Exit Sub
        End If

        Dim sSql As String
        Dim iDaibunruiCode As Integer
        sSql = "SELECT DaiBunruiCode "
        sSql = sSql & "FROM BunruiIndex "
        ' Single quotes in the name are doubled so the name stays inside the SQL literal; for
        ' example, O'X becomes O''X.
        sSql = sSql & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKDaibunrui.SelectedItem), "'", "''") & "'"
        ' Rows(0) assumes at least one BunruiIndex row carries this name; if several do, the first
        ' row's code is used. The value is converted to Integer by late binding under Option
        ' Strict Off.
        iDaibunruiCode = GetDataTable(sSql).Rows(0).Item(0)

        sSql = "SELECT BunruiName2 "
        sSql = sSql & "FROM BunruiIndex "
        ' Only Lebel=2 rows under the chosen major code fill the middle list, ordered by
        ' BunruiCode.
        sSql = sSql & "WHERE Lebel=2 "
        sSql = sSql & "AND DaiBunruiCode = " & iDaibunruiCode
        sSql = sSql & " ORDER BY BunruiCode"

        Call SetCmbWord(sSql, lboxJKCyubunrui)

    End Sub

    ''' <summary>
    ''' Same pattern one level down: a single middle selection refills the minor list, and anything
    ''' else clears and disables it.
    ''' </summary>
    Private Sub lboxJKCyubunrui_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxJKCyubunrui.SelectedIndexChanged
        ' *************************************************************************************************
        '   機能：問題内容「中分類」Listの選択が完了時のイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************

        If lboxJKCyubunrui.SelectedIndices.Count = 1 Then
            lboxJKSyoubunrui.Enabled = True
        Else
            lboxJKSyoubunrui.Items.Clear()
            lboxJKSyoubunrui.Enabled = False
            Exit Sub
        End If

        Dim sSql As String
        Dim iChubunruiCode As Integer
        sSql = "SELECT ChuBunruiCode "
        sSql = sSql & "FROM BunruiIndex "
        sSql = sSql & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKCyubunrui.SelectedItem), "'", "''") & "'"
        ' As in the major handler, the first row with a matching name supplies ChuBunruiCode.
        iChubunruiCode = GetDataTable(sSql).Rows(0).Item(0)

        sSql = "SELECT BunruiName2 "
        sSql = sSql & "FROM BunruiIndex "
        ' The minor list takes Lebel=1 rows under the chosen middle code.
        sSql = sSql & "WHERE Lebel=1 "
        sSql = sSql & "AND ChuBunruiCode = " & iChubunruiCode
        sSql = sSql & " ORDER BY BunruiCode"

        Call SetCmbWord(sSql, lboxJKSyoubunrui)

    End Sub

    ''' <summary>
    ''' Clicking the caption label toggles the checkbox, so the label acts like part of the box.
    ''' </summary>
    Private Sub lblJKMondaiNaiyouNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblJKMondaiNaiyouNot.Click
        ' *************************************************************************************************
        '   機能：問題内容「NOT」のチェックボックスのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        chkJKMondaiNaiyouNot.Checked = Not chkJKMondaiNaiyouNot.Checked
    End Sub

    ''' <summary>
    ''' Fills any list-like control from the first column of a query. cmbName is typed Object and
    ''' late bound, so every control with Text and Items works; this file passes list boxes.
    ''' </summary>
    Private Sub SetCmbWord(ByVal sSql As String, ByVal cmbName As Object)
        ' *************************************************************************************************
        '   機能：コンボボックス設定プロシージャ
        '   引数：
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim dr As DataRow
        Dim dbConn As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet("DS_RESULT")
        Dim dt As DataTable
        Dim i, nCount As Integer
        Try
            ' A new connection is created on each call from CreateDBConnStr.
            dbConn.ConnectionString = CreateDBConnStr()
            da = New OleDbDataAdapter(sSql, dbConn)
            ' An OleDbDataAdapter opens a closed connection for Fill and closes it again
            ' afterwards.
            da.Fill(ds, "t_CmbWord")
            dt = ds.Tables("t_CmbWord")
            nCount = dt.Rows.Count  ' 取得したレコード数を返す

            Try
                ' Text is set in its own Try so that a control rejecting the assignment does not
                ' stop the reload.
                cmbName.text = ""      'スクロールバーも元に戻る
            Catch ex As Exception

            End Try

            ' Items are cleared first, so the list holds only this query's rows even when the
            ' query returns none.
            cmbName.Items.Clear()    '後ろから3件くらいしか格納されていないことがある？

            If nCount > 0 Then
                For i = 0 To nCount - 1
                    dr = dt.Rows.Item(i)
                    ' Only the first column of each row is added, so the query's first selected
                    ' column decides what is shown.
                    cmbName.Items.Add(dr.Item(0))
                Next i
            End If
            dbConn.Close()
        Catch
            ' A failure while connecting, filling or adding shows the Err number and description;
            ' items already added stay in the list.
            MessageBox.Show("(SetCmbWord)エラー番号：" & Err.Number & vbCrLf _
                           & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Searches by category, using the deepest list level that has a selection under a single
    ''' parent. The node label is the selected names joined by STR_TREEORSEP and, when NOT is
    ''' ticked, wrapped in STR_TREENOT and ")".
    ''' </summary>
    Private Sub btnJKMondaiNaiyoExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKMondaiNaiyoExec.Click
        ' *************************************************************************************************
        '   機能：ＳｅａｒｃｈTree作成ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        Dim NodeName As String        'すでにSearchTree上に存在するかをチェックする用

        ActiveControl = txtDummy
        Application.DoEvents()

        Dim bNot As Boolean = False
        ' The NOT state is read once and shapes both the node label and the condition built in
        ' JKMondaiNaiyou.
        bNot = chkJKMondaiNaiyouNot.Checked

        Dim i As Integer
        Dim sBunruiKensaku() As String

        ' Decision by counts. No major selected does nothing. Several majors search at level 1.
        ' One major with no middle searches level 1; with several middles, level 2; with one
        ' middle and no minor, level 2; with one middle and any minors, level 3.
        Select Case lboxJKDaibunrui.SelectedIndices.Count
            Case 0          ' 選択かなし
                Exit Sub
            Case 1          ' １つのときの検索

                Select Case lboxJKCyubunrui.SelectedIndices.Count
                    Case 0          ' 選択かなし
                        ReDim sBunruiKensaku(0)
                        sBunruiKensaku(0) = lboxJKDaibunrui.SelectedItem
                        If bNot Then
                            ' With NOT ticked, a single name X becomes STR_TREENOT & X & ")", so
                            ' the negated condition gets its own tree label, separate from X.
                            NodeName = STR_TREENOT & sBunruiKensaku(0) & ")"
                        Else
                            NodeName = sBunruiKensaku(0)
                        End If

                        'ノード名下に同じものがある場合はスルーする
                        If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                        ' The Integer count is used as a condition. Under Option Strict Off a
                        ' nonzero value counts as True, so any positive count adds the node.
                        If JKMondaiNaiyou(1, sBunruiKensaku, bNot) Then
                            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                        Else
                            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                        End If

                    Case 1          ' １つだけ選択されている時
                        Select Case lboxJKSyoubunrui.SelectedIndices.Count
                            Case 0          ' 選択かなし
                                ReDim sBunruiKensaku(0)
                                sBunruiKensaku(0) = lboxJKCyubunrui.SelectedItem
                                If bNot Then
                                    NodeName = STR_TREENOT & sBunruiKensaku(0) & ")"
                                Else
                                    NodeName = sBunruiKensaku(0)
                                End If

                                'ノード名下に同じものがある場合はスルーする
                                If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                                ' One middle name is searched at level 2.
                                If JKMondaiNaiyou(2, sBunruiKensaku, bNot) Then
                                    Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                                Else
                                    Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                                End If

                            Case 1          ' １つだけ選択されている時
                                ReDim sBunruiKensaku(0)
                                sBunruiKensaku(0) = lboxJKSyoubunrui.SelectedItem
                                If bNot Then
                                    NodeName = STR_TREENOT & sBunruiKensaku(0) & ")"
                                Else
                                    NodeName = sBunruiKensaku(0)
                                End If

                                'ノード名下に同じものがある場合はスルーする
                                If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                                ' One minor name is searched at level 3.
                                If JKMondaiNaiyou(3, sBunruiKensaku, bNot) Then
                                    Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                                Else
                                    Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                                End If

                            Case Else       ' ２つ以上選択されているとき
                                ' The array is sized to the number of selected minors, and names
                                ' are joined in SelectedItems order. For example, selecting "a"
                                ' then "b" gives "a" & STR_TREEORSEP & "b".
                                ReDim sBunruiKensaku(lboxJKSyoubunrui.SelectedIndices.Count - 1)
                                NodeName = ""
                                For i = LBound(sBunruiKensaku) To UBound(sBunruiKensaku)
                                    sBunruiKensaku(i) = lboxJKSyoubunrui.SelectedItems(i)
                                    NodeName = NodeName & sBunruiKensaku(i)
                                    If i < UBound(sBunruiKensaku) Then
                                        NodeName = NodeName & STR_TREEORSEP
                                    End If
                                Next i
                                If bNot Then
                                    NodeName = STR_TREENOT & NodeName & ")"
                                End If

                                'ノード名下に同じものがある場合はスルーする
                                If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                                ' Several minors still search at level 3, passing every name
                                ' together.
                                If JKMondaiNaiyou(3, sBunruiKensaku, bNot) Then
                                    Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                                Else
                                    Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                                End If
                        End Select

                    Case Else       ' ２つ以上選択されているとき
                        ' Several middle selections search at level 2. Minor selections are
                        ' ignored, since the minor list is cleared and disabled unless exactly one
                        ' middle is selected.
                        ReDim sBunruiKensaku(lboxJKCyubunrui.SelectedIndices.Count - 1)
                        NodeName = ""
                        For i = LBound(sBunruiKensaku) To UBound(sBunruiKensaku)
                            sBunruiKensaku(i) = lboxJKCyubunrui.SelectedItems(i)
                            NodeName = NodeName & sBunruiKensaku(i)
                            If i < UBound(sBunruiKensaku) Then
                                NodeName = NodeName & STR_TREEORSEP
                            End If
                        Next i
                        If bNot Then
                            NodeName = STR_TREENOT & NodeName & ")"
                        End If

                        'ノード名下に同じものがある場合はスルーする
                        If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                        If JKMondaiNaiyou(2, sBunruiKensaku, bNot) Then
                            Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                        Else
                            Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                        End If

                End Select

            Case Else   ' ２つ以上選択されているとき
                ' Several majors search at level 1. Middle and minor lists are already cleared and
                ' disabled in this state.
                ReDim sBunruiKensaku(lboxJKDaibunrui.SelectedIndices.Count - 1)
                NodeName = ""
                For i = LBound(sBunruiKensaku) To UBound(sBunruiKensaku)
                    sBunruiKensaku(i) = lboxJKDaibunrui.SelectedItems(i)
                    NodeName = NodeName & sBunruiKensaku(i)
                    If i < UBound(sBunruiKensaku) Then
                        NodeName = NodeName & STR_TREEORSEP
                    End If
                Next i
                If bNot Then
                    NodeName = STR_TREENOT & NodeName & ")"
                End If

                'ノード名下に同じものがある場合はスルーする
                If True = IsExistSearchTree(">" & NodeName) Then Exit Sub

                If JKMondaiNaiyou(1, sBunruiKensaku, bNot) Then
                    Call AddSearchTree(">" & NodeName)    'ＳｅａｒｃｈＴｒｅｅにノード追加
                Else
                    Call RollbackSQLHistory()             '0件だった場合、追加ユーザー条件をdel
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Turns category names into BunruiCode values and then runs the same search sequence as the
    ''' other helpers. sWord and bNot are passed ByRef but not changed here.
    ''' </summary>
    Private Function JKMondaiNaiyou(ByVal iCase As Integer, ByRef sWord() As String, ByRef bNot As Boolean) As Integer
        ' *************************************************************************************************
        '   機能：分類別データ抽出処理
        '   引数：icase   :"1"-大分類　"2"-中分類　"3"-小分類
        '         sWord() :検索する分類名のString配列
        '         bNot    :"NOT"の有無
        '   戻値：抽出件数
        '   機能：
        '   備考：
        ' *************************************************************************************************
        ActiveControl = txtDummy
        Dim DT_WORK As DataTable
        Dim i As Integer

        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' エラー処理の設定
        Try
            Call PlaySound("Click4.wav")

            Dim sBunruiCode() As String
            ' One code slot is made per name, so the code at index i belongs to the name at index
            ' i.
            ReDim sBunruiCode(UBound(sWord))
            Dim sSql As String
            For i = LBound(sBunruiCode) To UBound(sBunruiCode)
                sSql = "SELECT BunruiCode "
                sSql = sSql & "FROM BunruiIndex "
                ' Quotes are doubled as in the list handlers so the name stays a literal.
                sSql = sSql & "WHERE BunruiName2 = '" & Replace(sWord(i), "'", "''") & "'"
                DT_WORK = GetDataTable(sSql)
                ' Rows(0) takes the first row with this name, so the name must exist in
                ' BunruiIndex.
                sBunruiCode(i) = DT_WORK.Rows(0).Item(0)
            Next i

            ' MakeJokenBunrui receives the codes, the level and the NOT flag; no condition text is
            ' built in this function.
            Call MakeJokenBunrui(sBunruiCode, iCase, bNot)
            JKMondaiNaiyou = GetRecords(Me.grdResult)
            Application.DoEvents()

            Call ShowRecords()
            If JKMondaiNaiyou > 0 Then
                ' As in the other helpers, the index advances only when rows were found.
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            Else
                Cursor.Current = curTemp
                ' 該当データがない場合はメッセージを表示
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "エラー")
            End If
            Call SetColorSearchTree(pb_iSearchTreeIndex)
        Catch ex As Exception
        End Try
        Cursor.Current = curTemp
    End Function

    ''' <summary>
    ''' Ticks all 23 year boxes from 1990 to 2012; no query runs until btnJKNendoExec is clicked.
    ''' </summary>
    Private Sub btnJKNendoAllOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKNendoAllOn.Click
        ' *************************************************************************************************
        '   機能：年度「全チェック」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        ActiveControl = txtDummy
        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        chkJKNendo2012.Checked = True
        chkJKNendo2011.Checked = True
        chkJKNendo2010.Checked = True
        chkJKNendo2009.Checked = True
        chkJKNendo2008.Checked = True
        chkJKNendo2007.Checked = True
        chkJKNendo2006.Checked = True
        chkJKNendo2005.Checked = True
        chkJKNendo2004.Checked = True
        chkJKNendo2003.Checked = True
        chkJKNendo2002.Checked = True
        chkJKNendo2001.Checked = True
        chkJKNendo2000.Checked = True
        chkJKNendo1999.Checked = True
        chkJKNendo1998.Checked = True
        chkJKNendo1997.Checked = True
        chkJKNendo1996.Checked = True
        chkJKNendo1995.Checked = True
        chkJKNendo1994.Checked = True
        chkJKNendo1993.Checked = True
        chkJKNendo1992.Checked = True
        chkJKNendo1991.Checked = True
        chkJKNendo1990.Checked = True
        Cursor.Current = curTemp
    End Sub

    ''' <summary>
    ''' Clears the same 23 year boxes that btnJKNendoAllOn_Click ticks.
    ''' </summary>
    Private Sub btnJKNendoAllOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKNendoAllOff.Click
        ' *************************************************************************************************
        '   機能：年度「全クリア」ボタンのイベントプロシージャ
        '   引数：なし
        '   戻値：なし
        '   備考：
        ' *************************************************************************************************
        ActiveControl = txtDummy
        Dim curTemp As Cursor
        curTemp = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        chkJKNendo2012.Checked = False
        chkJKNendo2011.Checked = False
        chkJKNendo2010.Checked = False
        chkJKNendo2009.Checked = False
        chkJKNendo2008.Checked = False
        chkJKNendo2007.Checked = False
        chkJKNendo2006.Checked = False
        chkJKNendo2005.Checked = False
        chkJKNendo2004.Checked = False
        chkJKNendo2003.Checked = False
        chkJKNendo2002.Checked = False
        chkJKNendo2001.Checked = False
        chkJKNendo2000.Checked = False
        chkJKNendo1999.Checked = False
        chkJKNendo1998.Checked = False
        chkJKNendo1997.Checked = False
        chkJKNendo1996.Checked = False
        chkJKNendo1995.Checked = False
        chkJKNendo1994.Checked = False
        chkJKNendo1993.Checked = False
        chkJKNendo1992.Checked = False
        chkJKNendo1991.Checked = False
        chkJKNendo1990.Checked = False

        Cursor.Current = curTemp
    End Sub
#End Region

#Region "デザイナー依存変数"
#End Region

#Region "年度割の複合検索"

    ''' <summary>
    ''' Turns the ticked years into one "NendoCode IN(...)" condition and a short label. Consecutive
    ''' ticked years become "from～to" when three or more are ticked in a row, and runs are joined
    ''' with "・".
    ''' </summary>
    Private Sub btnJKNendoExec_Click(sender As Object, e As EventArgs) Handles btnJKNendoExec.Click
        Dim sSQLstring As String
        ' Index i stands for year 1987+i, so indices 3 to 25 cover 1990 to 2012.
        Dim bNendo(25) As Boolean
        Dim bAllOFF As Boolean
        Dim i As Integer
        Me.ActiveControl = txtDummy

        Application.DoEvents()

        bNendo(25) = chkJKNendo2012.Checked
        bNendo(24) = chkJKNendo2011.Checked
        bNendo(23) = chkJKNendo2010.Checked
        bNendo(22) = chkJKNendo2009.Checked
        bNendo(21) = chkJKNendo2008.Checked
        bNendo(20) = chkJKNendo2007.Checked
        bNendo(19) = chkJKNendo2006.Checked
        bNendo(18) = chkJKNendo2005.Checked
        bNendo(17) = chkJKNendo2004.Checked
        bNendo(16) = chkJKNendo2003.Checked
        bNendo(15) = chkJKNendo2002.Checked
        bNendo(14) = chkJKNendo2001.Checked
        bNendo(13) = chkJKNendo2000.Checked
        bNendo(12) = chkJKNendo1999.Checked
        bNendo(11) = chkJKNendo1998.Checked
        bNendo(10) = chkJKNendo1997.Checked
        bNendo(9) = chkJKNendo1996.Checked
        bNendo(8) = chkJKNendo1995.Checked
        bNendo(7) = chkJKNendo1994.Checked
        bNendo(6) = chkJKNendo1993.Checked
        bNendo(5) = chkJKNendo1992.Checked
        bNendo(4) = chkJKNendo1991.Checked
        bNendo(3) = chkJKNendo1990.Checked
        ' Indices 0 to 2 (1987 to 1989) have no checkbox and stay False.
        bNendo(2) = False
        bNendo(1) = False
        bNendo(0) = False

        ' If no box is ticked, the handler leaves before changing the cursor or the query.
        bAllOFF = True
        For i = LBound(bNendo) To UBound(bNendo)
            If bNendo(i) = True Then
                bAllOFF = False
            End If
        Next

        If bAllOFF = True Then
            Exit Sub
        End If

        Dim tmpPoiner As Windows.Forms.Cursor
        tmpPoiner = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Try

            Dim sJKNendoInfoTemp As String = ""
            Dim sJKNendoInfoFrom As String = ""
            Dim sJKNendoInfoTo As String = ""

            Dim iFromTemp As Integer
            Dim iFromIndex As Integer
            Dim iToIndex As Integer
            Dim bFirst As Boolean

            iFromTemp = LBound(bNendo)
            iFromIndex = LBound(bNendo)
            iToIndex = LBound(bNendo)
            bFirst = True

            ' The IN list receives each ticked year in rising order, separated by commas. For
            ' example, ticking 1990, 1991, 1992 and 1995 gives NendoCode IN(1990,1991,1992,1995).
            sSQLstring = "NendoCode IN("
            For i = LBound(bNendo) To UBound(bNendo)
                If bNendo(i) = True Then
                    If bFirst = True Then
                        bFirst = False
                        ' bFirst prevents a leading comma before the first year.
                        sSQLstring = sSQLstring & (1987 + i).ToString
                    Else
                        sSQLstring = sSQLstring & "," & (1987 + i).ToString
                    End If

                    ' A run starts at the first ticked year after a gap, and each later ticked
                    ' year in the run overwrites the "to" label and iToIndex. Labels use the last
                    ' two digits of the year, so 1990 becomes "90年".
                    If sJKNendoInfoFrom = "" Then
                        sJKNendoInfoFrom = Strings.Right((1987 + i).ToString, 2) & "年"
                        iFromIndex = i
                    Else
                        sJKNendoInfoTo = Strings.Right((1987 + i).ToString, 2) & "年"
                        iToIndex = i
                    End If
                Else '' Not bNendo(i) は入れない
                    ' An unticked year closes any open run and appends it to the label, then
                    ' clears the run state.
                    If sJKNendoInfoFrom <> "" Then
                        If sJKNendoInfoTemp = "" Then
                            sJKNendoInfoTemp = sJKNendoInfoFrom
                        Else
                            sJKNendoInfoTemp = sJKNendoInfoTemp & "・" & sJKNendoInfoFrom
                        End If
                        If sJKNendoInfoTo <> "" Then
                            ' iFromIndex+1<iToIndex is true only when the run spans three or more
                            ' years. For example, indices 3 to 5 give "90年～92年", while indices 3
                            ' and 4 give "90年・91年".
                            If iFromIndex + 1 < iToIndex Then
                                sJKNendoInfoTemp = sJKNendoInfoTemp & "～" & sJKNendoInfoTo
                            Else
                                sJKNendoInfoTemp = sJKNendoInfoTemp & "・" & sJKNendoInfoTo
                            End If
                        End If
                        sJKNendoInfoFrom = "" : sJKNendoInfoTo = ""
                    End If
                End If
            Next
            sSQLstring = sSQLstring & ")"
            ' A run still open after the loop is one that ends at 2012, which no unticked year
            ' closed. Continuing the example, the label becomes "90年～92年・95年".
            If sJKNendoInfoFrom <> "" Then
                If sJKNendoInfoTemp = "" Then
                    sJKNendoInfoTemp = sJKNendoInfoFrom
                Else
                    sJKNendoInfoTemp = sJKNendoInfoTemp & "・" & sJKNendoInfoFrom
                End If
                If sJKNendoInfoTo <> "" Then
                    If iFromIndex + 1 < iToIndex Then
                        sJKNendoInfoTemp = sJKNendoInfoTemp & "～" & sJKNendoInfoTo
                    Else
                        sJKNendoInfoTemp = sJKNendoInfoTemp & "・" & sJKNendoInfoTo
                    End If
                End If
                sJKNendoInfoFrom = "" : sJKNendoInfoTo = ""
            End If

            ''Searchtree重複している時は何もしない
            If IsExistSearchTree(">" & sJKNendoInfoTemp) = True Then
                ' A node with the same label already exists, so nothing is appended.
                Exit Sub
            End If

            Call PlaySound("Click4.wav")
            '''WHERE文作成  
            If pb_sSQLstringWhere <> "" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
            End If
            ' The IN list is joined with AND, the same way as in the other searches.
            pb_sSQLstringWhere = pb_sSQLstringWhere & sSQLstring  '条件追加

            '''SQL文作成
            Call CreateSQLstring()

            '''実行
            Dim iRCount As Integer
            ' GetRecords runs after CreateSQLstring has rebuilt the statement from the extended
            ' WHERE string.
            iRCount = GetRecords(grdResult)
            Application.DoEvents()

            ''結果表示
            Call ShowRecords()
            ' Unlike the Search* helpers, SetColorSearchTree is called here before the index is
            ' advanced.
            Call SetColorSearchTree(pb_iSearchTreeIndex)

            If 0 < iRCount Then
                ' On hits the index advances and the node is added in this method itself rather
                ' than by a caller.
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
                Call AddSearchTree(">" & sJKNendoInfoTemp)
            Else
                ' Zero hits call RollbackSQLHistory and add no node.
                Call RollbackSQLHistory()
                Cursor.Current = tmpPoiner
                MsgBox("該当するデータが１件もありません", vbExclamation, "エラー")
            End If

        Catch ex As Exception
            ' An exception shows a message and restores the query from the history entry at the
            ' current index.
            MessageBox.Show("frmMain:btnJKNendoExec_Click：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A condition appended above is taken back: the query returns to the current tree step.
            pb_sSQLstring = pb_sSQLHistory(pb_iSearchTreeIndex)
            SetWhereHistory(pb_sSQLstring)
        End Try

        '============================================
        'カーソルポインタを元に戻す
        '============================================
        Cursor.Current = tmpPoiner

    End Sub
#End Region

End Class
