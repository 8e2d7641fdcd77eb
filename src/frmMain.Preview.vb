' Drives the preview pane beside the two search grids, grdResult and grdWel. When the current grid
' row changes, ShowCurrentPreview reads the row's keys, checks which related files exist, sets
' each file button and menu item to match, and calls ShowPreview, which loads one record from the
' preView query into the text boxes and highlights a keyword taken from the search tree. Three
' LostFocus handlers write the edited problem text, memo and extra memo back to MainIndex by
' FileID and MondaiID, and the memo handler also updates both grids' tables. The shared fields
' pv_grdPrevDataBef and pv_iPrevRowBef stop the same row from being redrawn, and
' pv_bExamTextHidden links ShowPreview to the problem-text save. The remaining handlers show or
' hide the preview panel and route the file buttons to their menu items.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports DataGridExLib
Imports RichTextBoxExLib
Imports System.Runtime.InteropServices
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "プレビュー"
    ''' <summary>
    ''' Blanks every preview field, including the keyword of txtKaniHyouji so no old highlight
    ''' survives; it touches no buttons, so callers set those themselves.
    ''' </summary>
    Private Sub ClearPreview()
        txtPreTitle.Text = ""
        With txtKaniHyouji
            .Text = ""
            .Keyword = ""
        End With
        txtFileNo.Text = ""
        txtSetsumon.Text = ""

        '-----------------
        'problem preview data
        txtMondaiNaiyou.Text = ""
        txtBunrui1.Text = ""
        txtBunrui2.Text = ""
        txtBunrui3.Text = ""
        txtBunrui4.Text = ""
        txtBunrui5.Text = ""
        txtMemo.Text = ""
        txtBikou.Text = ""
        '-----------------
    End Sub
#End Region

    '--------------------------------------------------------------------------
    ' プレビュー表示エリア： テキストボックスへの表示処理
    '--------------------------------------------------------------------------
    Private Sub ShowPreview(ByVal sFileID As String, ByVal sMondaiID As String, ByVal sDaimonNo As String, Optional ByVal bExist As Boolean = True)

        ' The connection is only handed to the adapter; Fill opens a closed connection itself and
        ' closes it again when done.
        Dim oFileDB As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Dim oRow As DataRow
        Dim ds As DataSet = New DataSet("ds_Preview")       ' データセットオブジェクト

        Dim oTable As DataTable

        Try

            Call ClearPreview()

            ' 正解表示テーブルの選択(t_Preview)
            oFileDB.ConnectionString = CreateDBConnStr()
            ' Columns are read back by position below: 0 NyushiInfo, 1 Mondai, 2 MondaiThema, 3
            ' ExamText, 4 to 8 the five BunruiName joins, 9 MainMemo, 10 ExtraMemo. Reordering
            ' this list shifts every text box.
            Dim SQL As String = "SELECT "
            SQL = SQL & "NyushiInfo,"
            SQL = SQL & "Mondai,"
            SQL = SQL & "MondaiThema,"
            SQL = SQL & "ExamText,"
            SQL = SQL & "BunruiIndex.BunruiName,"
            SQL = SQL & "BunruiIndex_1.BunruiName,"
            SQL = SQL & "BunruiIndex_2.BunruiName,"
            SQL = SQL & "BunruiIndex_3.BunruiName,"
            SQL = SQL & "BunruiIndex_4.BunruiName,"
            SQL = SQL & "MainMemo,"
            SQL = SQL & "ExtraMemo "
            SQL = SQL & "FROM preView "
            SQL = SQL & "WHERE FileID=?"
            SQL = SQL & " AND MondaiID=?"
            SQL = SQL & " AND DaimonNo=?"
            Dim oAdapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, oFileDB)
            ' OleDb binds the ? markers by position, so these three calls must stay in the order
            ' FileID, MondaiID, DaimonNo; the names given are only labels.
            oAdapter.SelectCommand.Parameters.AddWithValue("FileID", sFileID)
            oAdapter.SelectCommand.Parameters.AddWithValue("MondaiID", sMondaiID)
            oAdapter.SelectCommand.Parameters.AddWithValue("DaimonNo", sDaimonNo)

            oAdapter.Fill(ds, "t_Preview")
            oTable = ds.Tables("t_Preview")

            ' With no matching row the fields stay as ClearPreview left them and no error is
            ' raised; with several matching rows only the first is shown.
            If oTable.Rows.Count > 0 Then
                oRow = oTable.Rows(0)

                ' プレビューエリアに値をセット---txt_Preview
                txtPreTitle.Text = oRow(0) & ""
                ' The number box shows the DaimonNo argument, not a column. Appending "" to a
                ' column value turns a DBNull into an empty string for the text box.
                txtFileNo.Text = sDaimonNo
                txtSetsumon.Text = oRow(1) & ""
                txtMondaiNaiyou.Text = oRow(2) & ""
                txtBunrui1.Text = oRow(4) & ""
                txtBunrui2.Text = oRow(5) & ""
                txtBunrui3.Text = oRow(6) & ""
                txtBunrui4.Text = oRow(7) & ""
                txtBunrui5.Text = oRow(8) & ""
                ' Only the memo is trimmed on load; the other fields are shown as stored,
                ' including the single space the save handlers write for an empty value.
                txtMemo.Text = Trim(oRow(9) & "")
                txtBikou.Text = oRow(10) & ""

                ' An empty ExamText always clears the keyword. Non-empty text is also blanked when
                ' bExist is False; the blank box then stands for no edit and is not saved over it.
                pv_bExamTextHidden = Not bExist And Trim(oRow(3) & "") <> ""
                ' bExist is the caller's combined flag (a PDF, text, single document or answer
                ' file exists). Example: ExamText "abc" with no such file gives an empty box, no
                ' keyword and pv_bExamTextHidden True; ExamText that is blank or a single space
                ' gives the same empty box with the flag False.
                If Trim(oRow(3) & "") = "" Then
                    txtKaniHyouji.Keyword = ""
                End If
                If bExist And Trim(oRow(3) & "") <> "" Then
                    txtKaniHyouji.Text = oRow(3) & ""
                    ' HilightKeyword runs only after the text is in place, because it marks the
                    ' keyword within the current text.
                    Call HilightKeyword()
                Else
                    With (txtKaniHyouji)
                        .Text = ""
                        .Keyword = ""   'キーワード表示クリア
                    End With
                End If
            End If

            oFileDB.Close()

        Catch ex As Exception
            ' Any failure in the query or in filling the boxes is reported and swallowed, so the
            ' fields may stay partly cleared.
            MessageBox.Show("frmMain:ShowPreview：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Takes the keyword from the current search-tree entry and highlights it in txtKaniHyouji. The
    ''' entry must be "&gt;" followed by the STR_TREEFREEMONDAI text, then the keyword, then "]".
    ''' </summary>
    Private Sub HilightKeyword()
        Try
            Dim MidData As String
            'キーワード検索エリアから文字列の抽出
            MidData = pv_sSTColumn(pb_iSearchTreeIndex)
            With txtKaniHyouji
                ' The prefix compare below can only succeed when STR_TREEFREEMONDAI has five
                ' characters, the length of "問題文 [". For ">問題文 [abc]" (length 10) the test 7 < 10
                ' holds, and Mid takes 10 − 7 = 3 characters from position 7, giving "abc". An
                ' entry of 7 characters or fewer, such as ">問題文 []", leaves the keyword unchanged.
                If (">".Length + STR_TREEFREEMONDAI.Length + "]".Length) < MidData.Length Then
                    ' Longer entries that lack this prefix or the closing bracket clear the
                    ' keyword instead.
                    If Strings.Left(MidData, ">".Length + STR_TREEFREEMONDAI.Length) = ">問題文 [" And Strings.Right(MidData, "]".Length) = "]" Then
                        .Keyword = Mid(MidData, ">".Length + STR_TREEFREEMONDAI.Length + 1, MidData.Length - (">".Length + STR_TREEFREEMONDAI.Length + "]".Length))
                        .ShowKeyword()
                    Else
                        'キーワード表示クリア
                        .Keyword = ""

                    End If
                End If
            End With
        Catch ex As Exception
        Finally     'Undoクリア　※tryの中のreturn文に対応するため
            ' Because this is in Finally it runs even when the lookup throws, so the text just
            ' loaded cannot be undone back to the previous question's text. Errors themselves are
            ' swallowed without a message.
            txtKaniHyouji.ClearUndo()
        End Try
    End Sub


    '--------------------------------------------------------------------------
    ' プレビュー表示エリア： データグリッド---更新処理
    '--------------------------------------------------------------------------
    Private Sub ShowCurrentPreview(ByRef grdData As clsDataGridEx, Optional ByVal bMultiSelect As Boolean = False)

        ' Refreshes the whole pane for grdData's current row. Multi-selection disables it, the
        ' same grid and row is skipped, a negative row clears it, and any other row runs the file
        ' checks and ShowPreview.
        Dim iGridRow As Integer     'データグリッドの表示行

        ' Each flag is filled from an OpenFile call below and then chooses the picture and enabled
        ' state of one button and its menu item.
        Dim bExist As Boolean = False   ' テキストファイルの存在チェック
        Dim bExist_AppAll As Boolean = False    'Aファイルの存在チェック
        Dim bExist_AppDan As Boolean = False    'C(小単元)ファイルの存在チェック（wp_AppDan)
        Dim bExist_Info As Boolean = False      '属性見出しの存在チェック
        Dim bExist_PDF As Boolean = False       'PDFファイルの存在チェック
        Dim bExist_Ans As Boolean = False       '解答ファイルの存在チェック
        Dim bExist_Sound As Boolean = False '音声/動画参照ボタンの存在チェック（2016/6/9)

        Dim sFileID As String = ""  ' ファイルID
        Dim sMondaiID As String = ""    ' 問題ID
        Dim sDaimonNo As String = ""    ' 大問番号ID

        Try

            ' With several rows selected no single record applies, so the pane is emptied, the
            ' editable boxes and lock buttons are disabled, and every file button is reset to its
            ' Images(0) picture and disabled along with its menu item.
            If bMultiSelect = True Then
                Call ClearPreview()
                txtKaniHyouji.ReadOnly = True
                btnLockKaniHyouji.Enabled = False
                btnSizeKaniHyouji.Enabled = False
                txtBikou.Enabled = False
                btnLockBikou.Enabled = False
                txtMemo.Enabled = False
                btnLockMemo.Enabled = False
                '音声ボタン
                With btnListenSound
                    .BackgroundImage = imgListenSound.Images(0)
                    .Enabled = False
                End With
                'PDFボタン
                With btnShowPDF
                    .BackgroundImage = imgShowPDF.Images(0)
                    .Enabled = False
                End With
                'Textボタン
                With btnShowText
                    .BackgroundImage = imgShowText.Images(0)
                    .Enabled = False
                End With
                'Wpファイル・小単元(All)ボタン
                With btnShowWpAppAll
                    .BackgroundImage = imgShowWpAppAll.Images(0)
                    .Enabled = False
                End With
                'Wpファイルボタン
                With btnShowWpApp
                    .BackgroundImage = imgShowWpApp.Images(0)
                    .Enabled = False
                End With
                'Wp解答(All)ボタン
                With btnShowWpAppAns
                    .BackgroundImage = imgShowWpAppAns.Images(0)
                    .Enabled = False
                End With
                'Wp解説ボタン
                With btnShowWpAppExp
                    .BackgroundImage = imgShowWpAppExp.Images(0)
                    .Enabled = False
                End With
                'Wp解説(All)ボタン
                With btnShowInfo
                    .BackgroundImage = imgShowInfo.Images(0)
                    .Enabled = False
                End With
                'Getボタン（令和2年度）
                MenuEOpenSound.Enabled = False
                'Pdfボタン（メニュー）
                MenuEEditPDF.Enabled = False
                'Textボタン（メニュー）
                MenuEEditText.Enabled = False
                'Doc(All)ボタン（メニュー）
                MenuEEditDoc.Enabled = False
                'Docボタン(メニュー）
                MenuEEditDocTan.Enabled = False
                'Ansボタン（メニュー)
                MenuEEditAns.Enabled = False
                'Expボタン（メニュー)
                MenuEEditExp.Enabled = False
                'Infoボタン（メニュー)
                MenuEEditInfo.Enabled = False
                ' Resetting the remembered row forces the next single-row call to redraw, unless
                ' that row is also -1.
                pv_iPrevRowBef = -1
                Exit Sub
            End If


            '編集不能の治具をOKにすれば編集可能
            txtKaniHyouji.ReadOnly = (ToolTip.GetToolTip(btnLockKaniHyouji) = TIPS_BTNLOCK)
            btnLockKaniHyouji.Enabled = True
            btnSizeKaniHyouji.Enabled = True
            txtBikou.Enabled = True
            btnLockBikou.Enabled = True
            txtMemo.Enabled = True
            btnLockMemo.Enabled = True
            'Getボタン（令和２年度）
            MenuEOpenSound.Enabled = True
            'Pdfボタン（メニュー）
            MenuEEditPDF.Enabled = True
            'Textボタン（メニュー）
            MenuEEditText.Enabled = True
            'Doc(All)ボタン（メニュー）
            MenuEEditDoc.Enabled = True
            'Docボタン(メニュー）
            MenuEEditDocTan.Enabled = True
            'Ansボタン（メニュー)
            MenuEEditAns.Enabled = True
            'Expボタン（メニュー)
            MenuEEditExp.Enabled = True
            'Infoボタン（メニュー)
            MenuEEditInfo.Enabled = True

            iGridRow = grdData.CurrentCell.RowNumber

            ' The first call, with no remembered grid, always redraws. After that, the same grid
            ' object at the same row exits here, keeping the pane and the enabled states set
            ' above. Otherwise the grid and row are remembered before drawing.
            If pv_grdPrevDataBef Is Nothing Then
            ElseIf grdData Is pv_grdPrevDataBef And iGridRow = pv_iPrevRowBef Then       '同じグリッドの同じ行が指定されたときは再表示を行わない
                Exit Sub
            End If
            pv_grdPrevDataBef = grdData
            pv_iPrevRowBef = iGridRow

            ' A negative row stands for the "no results" entry. btnListenSound is hidden rather
            ' than disabled here, and the lock buttons stay enabled from above.
            If iGridRow < 0 Then           ' 検索結果がない場合----ここでは表示を行わない
                ' 検索結果一覧で該当データなしを選択された場合
                Call ClearPreview()
                'Getボタン
                btnListenSound.Visible = False
                'PDFボタン
                With btnShowPDF
                    .BackgroundImage = imgShowPDF.Images(0)
                    .Enabled = False
                End With
                'Textボタン
                With btnShowText
                    .BackgroundImage = imgShowText.Images(0)
                    .Enabled = False
                End With
                'Wpファイル・小単元(All)ボタン
                With btnShowWpAppAll
                    .BackgroundImage = imgShowWpAppAll.Images(0)
                    .Enabled = False
                End With
                'Wpファイルボタン
                With btnShowWpApp
                    .BackgroundImage = imgShowWpApp.Images(0)
                    .Enabled = False
                End With
                'Wp解答(All)ボタン
                With btnShowWpAppAns
                    .BackgroundImage = imgShowWpAppAns.Images(0)
                    .Enabled = False
                End With
                'Wp解説ボタン
                With btnShowWpAppExp
                    .BackgroundImage = imgShowWpAppExp.Images(0)
                    .Enabled = False
                End With
                'Wp解説(All)ボタン
                With btnShowInfo
                    .BackgroundImage = imgShowInfo.Images(0)
                    .Enabled = False
                End With
                'Getボタン（メニュー）
                MenuEOpenSound.Enabled = False
                'Pdfボタン（メニュー）
                MenuEEditPDF.Enabled = False
                'Textボタン（メニュー）
                MenuEEditText.Enabled = False
                'Doc(All)ボタン（メニュー）
                MenuEEditDoc.Enabled = False
                'Docボタン(メニュー）
                MenuEEditDocTan.Enabled = False
                'Ansボタン（メニュー)
                MenuEEditAns.Enabled = False
                'Expボタン（メニュー)
                MenuEEditExp.Enabled = False
                'Infoボタン（メニュー)
                MenuEEditInfo.Enabled = False

            Else        ' 検索結果が存在する場合----以下を表示処理
                ' GetFileID fills the three ByRef keys from the row; they are passed to
                ' ShowPreview unchanged.
                Call GetFileID(grdData, iGridRow, sFileID, sMondaiID, sDaimonNo)    'iGridRow から sFileID, sMondaiID, sDaimonNo を取得
                'Getボタン**************************
                btnListenSound.Visible = False
                If btnListenSound.Visible Then
                    'getボタンの表示
                    bExist_Sound = OpenFileSound(grdData, False)    'True:音声ファイルが存在していればTrue
                End If
                'PDFボタン
                bExist_PDF = OpenFilePDF(grdData, False)    'True:PDFファイルが存在していればTrue
                'Textボタン
                bExist = OpenFileTXT(grdData, False)    'True:テキストファイルが存在していればTrue
                'Wpファイル/小単元(All)ボタン、メニュー
                bExist_AppAll = OpenFileDOCAll(grdData, False)      'True:ファイルが存在していればTrue (All)
                'Wpファイル/小単元ボタン、メニュー
                bExist_AppDan = OpenFileDOC(grdData, False)      'True:ファイルが存在していればTrue (解説)
                'Wp解答/小単元(All)ボタン、メニュー
                bExist_Ans = OpenFileAns(grdData, False)     'Trueなら存在
                'Wp解説/小単元(All)ボタン、メニュー
                bExist_Info = OpenFileInfo(grdData, False)      'True:情報ファイルが存在していればTrue  (All)

                ' The fourth argument is True when any of the PDF, text, single document or answer
                ' file exists; only then does ShowPreview put ExamText into the box. The All
                ' document and info files do not count, so a row with only an info file gets a
                ' blank problem-text box.
                Call ShowPreview(sFileID, sMondaiID, sDaimonNo, bExist_PDF Or bExist Or bExist_AppDan Or bExist_Ans)    ' ファイルの存在をチェック

                'Getボタン
                With btnListenSound
                    ' The sound button's picture and state are changed only while it is visible.
                    If .Visible Then
                        If bExist_Sound Then
                            .BackgroundImage = imgListenSound.Images(1)
                        Else
                            .BackgroundImage = imgListenSound.Images(0)
                        End If
                        .Enabled = bExist_Sound
                    End If
                End With
                'PDFボタン
                With btnShowPDF
                    ' Each button follows one rule: Images(1) and enabled when its file exists,
                    ' Images(0) and disabled otherwise.
                    If bExist_PDF Then
                        .BackgroundImage = imgShowPDF.Images(1)
                    Else
                        .BackgroundImage = imgShowPDF.Images(0)
                    End If
                    .Enabled = bExist_PDF
                End With
                'Textボタン
                With btnShowText
                    If bExist Then
                        .BackgroundImage = imgShowText.Images(1)
                    Else
                        .BackgroundImage = imgShowText.Images(0)
                    End If
                    .Enabled = bExist
                End With
                'Wpファイル・小単元(All)ボタン
                With btnShowWpAppAll
                    If bExist_AppAll Then
                        .BackgroundImage = imgShowWpAppAll.Images(1)
                    Else
                        .BackgroundImage = imgShowWpAppAll.Images(0)
                    End If
                    .Enabled = bExist_AppAll
                End With
                'Wpファイルボタン
                With btnShowWpApp
                    If bExist_AppDan Then
                        .BackgroundImage = imgShowWpApp.Images(1)
                    Else
                        .BackgroundImage = imgShowWpApp.Images(0)
                    End If
                    .Enabled = bExist_AppDan
                End With
                'Wp解答テーブル(All)ボタン
                With btnShowWpAppAns
                    If bExist_Ans Then
                        .BackgroundImage = imgShowWpAppAns.Images(1)
                    Else
                        .BackgroundImage = imgShowWpAppAns.Images(0)
                    End If
                    .Enabled = bExist_Ans
                End With
                'Wp解説ボタン
                With btnShowWpAppExp
                    ' The explanation button uses bExist_AppDan, the same flag as the single
                    ' document button, so both switch together.
                    If bExist_AppDan Then               '12/29Z5
                        .BackgroundImage = imgShowWpAppExp.Images(1)
                    Else
                        .BackgroundImage = imgShowWpAppExp.Images(0)
                    End If
                    .Enabled = bExist_AppDan
                End With
                'Wp解説テーブル(All)ボタン
                With btnShowInfo
                    If bExist_Info Then                 '12/29Z5
                        .BackgroundImage = imgShowInfo.Images(1)
                    Else
                        .BackgroundImage = imgShowInfo.Images(0)
                    End If
                    .Enabled = bExist_Info
                End With

                'Getボタン（メニュー）
                MenuEOpenSound.Enabled = bExist_Sound
                'Pdfボタン（メニュー）
                MenuEEditPDF.Enabled = bExist_PDF
                'Textボタン（メニュー）
                MenuEEditText.Enabled = bExist
                'Wpファイル/小単元(All)ボタン、メニュー
                MenuEEditDoc.Enabled = bExist_AppAll
                'Wpファイル/小単元ボタン、メニュー
                MenuEEditDocTan.Enabled = bExist_AppDan
                'Wp解答(All)ボタン、メニュー
                MenuEEditAns.Enabled = bExist_Ans
                'Wp解説/小単元ボタン、メニュー
                MenuEEditExp.Enabled = bExist_AppDan
                'Wp解説(All)ボタン、メニュー
                MenuEEditInfo.Enabled = bExist_Info
            End If


            ' Runs on both the no-result path and the normal path, so no undo step reaches back to
            ' an earlier row's text.
            txtKaniHyouji.ClearUndo()

        Catch ex As Exception
            MessageBox.Show("frmMain:ShowCurrentPreview：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

    '--------------------------------------------------------------------------
    ' プレビュー表示エリア： 問題メモの更新処理
    '--------------------------------------------------------------------------
    Private Sub txtMemo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.LostFocus

        ' Saves the memo box to MainIndex.MainMemo for the active grid's current row, then copies
        ' the value into both grids' tables so they show it without a new query.
        Dim oFileDB As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Dim oCmd As System.Data.OleDb.OleDbCommand

        Dim iGridRow As Integer     'データグリッドの表示行
        Dim dt_Result As DataTable
        Dim dt_Wel As DataTable
        Dim iRow As Integer         'iGridRow　データグリッドの表示行

        ' A read-only memo box has nothing to save; exiting before Try also avoids opening a
        ' connection.
        If txtMemo.ReadOnly Then
            Exit Sub
        End If

        Try

            ' pv_iActiveGrid chooses the grid: 0 is grdResult, 1 is grdWel, and any other value
            ' saves nothing.
            Select Case pv_iActiveGrid
                Case 0
                    iGridRow = grdResult.CurrentCell.RowNumber
                Case 1
                    iGridRow = grdWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            Dim sMemory As String
            Dim sSQL As String
            Dim sFileID As String = ""
            Dim sMondaiID As String = ""
            ' Quotes are doubled here and halved again at each use below, so the trimmed text is
            ' kept as typed: "it's" becomes "it''s" and then "it's" again.
            sMemory = Replace(Trim(txtMemo.Text), "'", "''", 1, -1, CompareMethod.Text)
            If sMemory = "" Then                                'データが存在しないことを示すために1文字入力します。
                sMemory = " "
            End If
            ' The update is keyed by FileID and MondaiID only, so it reaches every MainIndex row
            ' with that pair.
            sSQL = "UPDATE MainIndex SET MainMemo=? "
            Select Case pv_iActiveGrid
                Case 0
                    sFileID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_MONDAIID)
                Case 1
                    sFileID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_MONDAIID)
            End Select
            sSQL = sSQL & "WHERE FileID=?"
            sSQL = sSQL & " AND MondaiID=?"

            oFileDB.ConnectionString = CreateDBConnStr()

            ' A command, unlike the adapter in ShowPreview, needs the connection opened
            ' explicitly.
            oFileDB.Open()

            oCmd = New OleDb.OleDbCommand(sSQL, oFileDB)
            oCmd.Parameters.AddWithValue("MainMemo", Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text))
            oCmd.Parameters.AddWithValue("FileID", sFileID)
            oCmd.Parameters.AddWithValue("MondaiID", sMondaiID)
            oCmd.ExecuteNonQuery()

            oFileDB.Close()
            ' Layout is suspended while the bound tables change; the Catch block resumes it too,
            ' so a failure does not leave layout suspended.
            Me.SuspendLayout()

            ' Both grids must be bound to a DataSet, with DataMember naming a table; otherwise the
            ' cast throws and the Catch reports it after the database has already been updated.
            dt_Result = CType(grdResult.DataSource, DataSet).Tables(grdResult.DataMember)
            dt_Wel = CType(grdWel.DataSource, DataSet).Tables(grdWel.DataMember)

            Select Case pv_iActiveGrid
                Case 0
                    ' The result grid may be sorted: the table's row is the one the grid shows at iGridRow.
                    iGridRow = dt_Result.Rows.IndexOf(CType(grdResult.BindingContext(grdResult.DataSource, grdResult.DataMember), CurrencyManager).List(iGridRow).Row)
                    ' Column GRDCOL_MEMO holds the memo. Columns 10 and 11 hold the keys
                    ' used to find the same question in the other grid.
                    dt_Result.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_MEMO)) = Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text)
                    '連動するウェルカム検索に更新内容を反映させる
                    For iRow = 0 To dt_Wel.Rows.Count - 1
                        ' Every welcome-grid row with the same FileID and MondaiID gets the memo,
                        ' so duplicate rows stay in step.
                        If dt_Wel.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_FILEID)) = dt_Result.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_FILEID)) And _
                            dt_Wel.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_MONDAIID)) = dt_Result.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_MONDAIID)) Then
                            dt_Wel.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_MEMO)) = Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text)
                        End If
                    Next
                Case 1
                    ' The edited row is written first, then every result-table row with the same
                    ' FileID and MondaiID.
                    dt_Wel.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_MEMO)) = Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text)
                    '連動する検索結果検索に更新内容を反映させる
                    For iRow = 0 To dt_Result.Rows.Count - 1
                        If dt_Result.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_FILEID)) = dt_Wel.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_FILEID)) And _
                            dt_Result.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_MONDAIID)) = dt_Wel.Rows(iGridRow).Item(pb_sMappingNameTbl(GRDCOL_MONDAIID)) Then
                            dt_Result.Rows(iRow).Item(pb_sMappingNameTbl(GRDCOL_MEMO)) = Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text)
                        End If
                    Next
            End Select

            Me.ResumeLayout()

        Catch ex As Exception
            ' The database may already hold the new memo when this runs while the grids do not;
            ' the connection is closed and layout resumed either way.
            MessageBox.Show("frmMain:txtMemo_LostFocus：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            oFileDB.Close()
            Me.ResumeLayout()
        Finally
        End Try
    End Sub


    '--------------------------------------------------------------------------
    ' プレビュー表示エリア： 問題文の更新処理
    '--------------------------------------------------------------------------
    Private Sub txtKaniHyouji_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKaniHyouji.LostFocus

        If pb_bClosingForm Then
            ' WindowStateが最大化のままでウインドウを閉じようとすると、Closingイベント前にLostFocusが発生するため
            Exit Sub
        End If


        '-------------------------


        Dim oFileDB As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        ' Writes the problem text to MainIndex.ExamText for the active grid's current row. Unlike
        ' the memo save, it does not copy the text into the grid tables.
        Dim oCmd As System.Data.OleDb.OleDbCommand

        Dim iGridRow As Integer     'データグリッドの表示行

        ' Skipped when the box is locked, or when ShowPreview hid existing text and the box is
        ' still blank. Once the user types into that blank box, the typed text does replace the
        ' stored ExamText.
        If txtKaniHyouji.ReadOnly Or (pv_bExamTextHidden And Trim(txtKaniHyouji.Text) = "") Then
            Exit Sub
        End If

        Try

            ' Same grid choice and row lookup as the memo save.
            Select Case pv_iActiveGrid
                Case 0
                    iGridRow = grdResult.CurrentCell.RowNumber
                Case 1
                    iGridRow = grdWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            Dim sMemory As String
            Dim sSQL As String
            Dim sFileID As String = ""
            Dim sMondaiID As String = ""
            sMemory = Replace(Trim(txtKaniHyouji.Text), "'", "''", 1, -1, CompareMethod.Text)
            If sMemory = "" Then                                    'データが存在しないことを示すために1文字入力します。
                sMemory = " "
            End If
            ' Same pattern as the memo save: trimmed text, quotes kept as typed, empty text stored
            ' as one space, keyed by FileID and MondaiID.
            sSQL = "UPDATE MainIndex SET ExamText=? "
            Select Case pv_iActiveGrid
                Case 0
                    sFileID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_MONDAIID)
                Case 1
                    sFileID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_MONDAIID)
            End Select
            sSQL = sSQL & "WHERE FileID=?"
            sSQL = sSQL & " AND MondaiID=?"

            oFileDB.ConnectionString = CreateDBConnStr()

            oFileDB.Open()

            oCmd = New OleDb.OleDbCommand(sSQL, oFileDB)
            oCmd.Parameters.AddWithValue("ExamText", Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text))
            oCmd.Parameters.AddWithValue("FileID", sFileID)
            oCmd.Parameters.AddWithValue("MondaiID", sMondaiID)
            oCmd.ExecuteNonQuery()

            oFileDB.Close()

        Catch ex As Exception
            MessageBox.Show("frmMain:txtKaniHyouji_LostFocus：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors are reported and the connection closed; the save is not retried.
            oFileDB.Close()
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Saves the extra-memo box to MainIndex.ExtraMemo in the same way; as with the problem text,
    ''' the grid tables are left unchanged.
    ''' </summary>
    Private Sub txtBikou_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBikou.LostFocus

        Dim oFileDB As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Dim oCmd As System.Data.OleDb.OleDbCommand

        Dim iGridRow As Integer     'データグリッドの表示行

        If txtBikou.ReadOnly Then
            Exit Sub
        End If

        Try

            Select Case pv_iActiveGrid
                Case 0
                    iGridRow = grdResult.CurrentCell.RowNumber
                Case 1
                    iGridRow = grdWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            Dim sMemory As String
            Dim sSQL As String
            Dim sFileID As String = ""
            Dim sMondaiID As String = ""
            sMemory = Replace(Trim(txtBikou.Text), "'", "''", 1, -1, CompareMethod.Text)
            If sMemory = "" Then                                    'データが存在しないことを示すために1文字入力します。
                sMemory = " "
            End If
            sSQL = "UPDATE MainIndex SET ExtraMemo=? "
            Select Case pv_iActiveGrid
                Case 0
                    sFileID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdResult, iGridRow, GRDCOL_MONDAIID)
                Case 1
                    sFileID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_FILEID)
                    sMondaiID = GetStringFromDataGrid(grdWel, iGridRow, GRDCOL_MONDAIID)
            End Select
            sSQL = sSQL & "WHERE FileID=?"
            sSQL = sSQL & " AND MondaiID=?"

            oFileDB.ConnectionString = CreateDBConnStr()

            oFileDB.Open()

            oCmd = New OleDb.OleDbCommand(sSQL, oFileDB)
            oCmd.Parameters.AddWithValue("ExtraMemo", Replace(sMemory, "''", "'", 1, -1, CompareMethod.Text))
            oCmd.Parameters.AddWithValue("FileID", sFileID)
            oCmd.Parameters.AddWithValue("MondaiID", sMondaiID)
            oCmd.ExecuteNonQuery()

            oFileDB.Close()

        Catch ex As Exception
            MessageBox.Show("frmMain:txtBikou_LostFocus：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            oFileDB.Close()
        Finally
        End Try

    End Sub



    ''' <summary>
    ''' Double-clicking the problem text has the same effect as the maximise/restore menu command.
    ''' </summary>
    Private Sub txtKaniHyouji_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKaniHyouji.DoubleClick
        MenuEMaxMin.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicking anywhere on the panel toggles the preview just like its button, but without moving
    ''' focus first.
    ''' </summary>
    Private Sub PanelPreviewControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.Click
        ControlPreview()
    End Sub

    ''' <summary>
    ''' Image indices come in pairs: 0 and 1 are the normal and hover pictures while the preview is
    ''' shown, 2 and 3 while it is hidden. The panel and the button set them the same way.
    ''' </summary>
    Private Sub PanelPreviewControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.MouseEnter
        If MenuEPreview.Checked Then
            btnPreviewControl.ImageIndex = 1
        Else
            btnPreviewControl.ImageIndex = 3
        End If
    End Sub

    Private Sub PanelPreviewControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.MouseLeave
        If MenuEPreview.Checked Then
            btnPreviewControl.ImageIndex = 0
        Else
            btnPreviewControl.ImageIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to txtDummy makes a focused preview text box raise LostFocus and save, and
    ''' DoEvents lets that finish before the panel is toggled.
    ''' </summary>
    Private Sub btnPreviewControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.Click
        Me.ActiveControl = txtDummy
        Application.DoEvents()
        Call ControlPreview()
    End Sub

    Private Sub btnPreviewControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.MouseEnter
        If MenuEPreview.Checked Then
            btnPreviewControl.ImageIndex = 1
        Else
            btnPreviewControl.ImageIndex = 3
        End If
    End Sub

    Private Sub btnPreviewControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.MouseLeave
        If MenuEPreview.Checked Then
            btnPreviewControl.ImageIndex = 0
        Else
            btnPreviewControl.ImageIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the preview panel, using MenuEPreview.Checked as the record of whether it is
    ''' shown. The width is saved on hide and restored on show, so the user's panel width survives.
    ''' MenuEMaxMin is enabled only while the panel is visible, and the search tree is resized after
    ''' either change.
    ''' </summary>
    Private Sub ControlPreview()
        Call ControlGridArea()
        If MenuEPreview.Checked Then
            pv_iPreviewWidth = PanelRight.Width
            PanelRight.Visible = False
            btnPreviewControl.ImageIndex = 2
            ToolTip.SetToolTip(btnPreviewControl, TIPS_PREVHIDE)
            MenuEPreview.Checked = False
            MenuEMaxMin.Enabled = False
        Else
            ' Restores the width saved by the hide branch before making the panel visible and
            ' laying it out.
            PanelRight.Width = pv_iPreviewWidth
            PanelRight.Visible = True
            btnPreviewControl.ImageIndex = 0
            ToolTip.SetToolTip(btnPreviewControl, TIPS_PREVSHOW)
            MenuEPreview.Checked = True
            MenuEMaxMin.Enabled = True
            Call ResizePreviewArea()
        End If
        Call ResizeSearchTree()
    End Sub

    Private Sub ControlGridArea()
        Try
        Catch ex As Exception
            MessageBox.Show("frmMain:ControlGridArea：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
    'Getボタン（音声ファイル）
    Private Sub btnListenSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListenSound.Click
        ' Each file button follows the same steps: move focus off the preview boxes so pending
        ' edits save, play the key sound, then click the matching menu item, which
        ' ShowCurrentPreview enables together with the button.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")
        MenuEOpenSound.PerformClick()
    End Sub
    'PDFボタン
    Private Sub btnShowPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPDF.Click
        ' The PDF button acts through MenuEEditPDF.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")
        MenuEEditPDF.PerformClick()
    End Sub

    'Textボタン
    Private Sub btnShowText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowText.Click
        ' The text button acts through MenuEEditText.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")
        MenuEEditText.PerformClick()
    End Sub
    'Wpファイル(小単元All)ボタン、メニュー
    Private Sub btnShowWpAppAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpAppAll.Click
        ' The All document button acts through MenuEEditDoc.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")
        MenuEEditDoc.PerformClick()
    End Sub
    'Wpファイルボタン、メニュー
    Private Sub btnShowWpApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpApp.Click
        ' The single document button acts through MenuEEditDocTan.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")
        MenuEEditDocTan.PerformClick()
    End Sub



End Class
