' Handles the main form's lifetime events: startup checks, layout, saving edits on close, and
' enabling or disabling controls as a group. On load it checks that the question-data folder
' exists, asking for the disc or sending the user to the options dialog when it does not. It then
' sets captions, grids, the search tree and history, runs the first query and closes the startup
' form. On its first call, whether from Load or from the Activated event, frmMain_Activated hides
' the form and shows the setup and startup dialogs; Load closes that startup form afterwards. On
' closing, edited preview text is written back to MainIndex for the row selected in the active
' grid.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

    '*********************************************************************************
    '　機能：フォームを閉じる時の処理（問題簡易表示の内容を保存）
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub frmMain_FormClosing( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing

        ' The flag is raised before any early exit, so it is set on every close path, even when
        ' nothing gets saved.
        pb_bClosingForm = True
        Dim iRow As Integer
        Dim cmd As OleDbCommand
        ' Created outside the Try so the Catch block can close it whichever step failed.
        Dim cn As New OleDbConnection

        ' The preview text can only have been edited while unlocked, so a read-only box means
        ' there is nothing to save; nor does the blank box of a hidden question text.
        If txtKaniHyouji.ReadOnly Or (pv_bExamTextHidden And Trim(txtKaniHyouji.Text) = "") Then
            Exit Sub
        End If

        Dim sExamText As String
        Dim sSQL As String

        Try
            ' pv_iActiveGrid selects the source row: 0 is the search-result grid and 1 is the
            ' test-tray grid. Any other value leaves without saving.
            Select Case pv_iActiveGrid
                Case 0
                    iRow = grdResult.CurrentCell.RowNumber
                Case 1
                    iRow = grdWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            sExamText = Trim(txtKaniHyouji.Text)
            ' A box that trims to nothing, such as "   ", is stored as a single space rather than
            ' an empty string.
            If sExamText = "" Then
                sExamText = " "
            End If

            ' Only the text goes in as a parameter. The key values are appended unquoted from the
            ' grid cells, so FileID 12 and MondaiID 3 give "UPDATE MainIndex SET ExamText=? WHERE
            ' FileID=12 AND MondaiID=3".
            sSQL = "UPDATE MainIndex SET ExamText=? "
            Select Case pv_iActiveGrid
                Case 0
                    sSQL = sSQL + "WHERE FileID=" + GetStringFromDataGrid(grdResult, iRow, GRDCOL_FILEID)
                    sSQL = sSQL + " AND MondaiID=" + GetStringFromDataGrid(grdResult, iRow, GRDCOL_MONDAIID)
                Case 1
                    sSQL = sSQL + "WHERE FileID=" + GetStringFromDataGrid(grdWel, iRow, GRDCOL_FILEID)
                    sSQL = sSQL + " AND MondaiID=" + GetStringFromDataGrid(grdWel, iRow, GRDCOL_MONDAIID)
            End Select

            cn.ConnectionString = CreateDBConnStr()
            cn.Open()
            cmd = New OleDbCommand(sSQL, cn)
            ' OleDb binds parameters by position to each "?", not by name, so this single
            ' parameter fills the one placeholder.
            cmd.Parameters.Add("@ExamText", OleDbType.LongVarWChar).Value = sExamText
            cmd.ExecuteNonQuery()
            cn.Close()

        Catch ex As Exception
            cn.Close()
            ' Err.Number and Err.Description are filled from the caught exception, so the message
            ' shows the failure from any step above.
            MessageBox.Show("frmMain:frmMain_FormClosing：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*********************************************************************************
    '　機能：フォームロード時の処理
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub frmMain_Load( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Set when the data folder is missing and not on the disc drive; it makes the options
        ' dialog open once loading has finished.
        Dim bTestDocDirNG As Boolean = False
        Dim iRecordCount As Integer
        Dim sVolumeLabel As String

        Try
            ' An empty data-folder setting skips the whole folder check.
            If "" <> Trim(pb_typSubject.sTestDocDir) Then
                If Not Directory.Exists(pb_typSubject.sTestDocDir) Then
                    ' Matching first characters mean the data folder is on the same drive as
                    ' sSourceDir. In that case the user is asked to insert the disc; otherwise
                    ' they are sent to the options dialog.
                    If Strings.Left(pb_typSubject.sTestDocDir, 1) = Strings.Left(pb_typSubject.sSourceDir, 1) Then
                        ' Repeats until the drive's volume label starts with "CT2012Z1". Cancel
                        ' closes the form and ends the process outright.
                        While True
                            If MsgBoxResult.Cancel = MsgBox( _
                                          "問題データを参照できません。" & vbCrLf & vbCrLf & _
                                          "CD-ROMドライブに「センターTen2012日本史／世界史／現代社会／政治・経済／倫理」ディスクをセットしてください。", _
                                          MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, _
                                          "エラー") Then
                                Me.Close()
                                End
                            End If
                            ' Dir with the Volume attribute returns the volume label of the
                            ' folder's root, such as "D:\". A label shorter than 8 characters
                            ' fails the test, so the prompt is shown again.
                            sVolumeLabel = Dir(Directory.GetDirectoryRoot(pb_typSubject.sTestDocDir), FileAttribute.Volume)
                            If 8 <= sVolumeLabel.Length AndAlso _
                               Strings.Left(sVolumeLabel, 8) = "CT2012Z1" Then
                                Exit While
                            End If
                        End While
                    Else
                        MsgBox("問題データを参照できません。" & vbCrLf & vbCrLf & _
                               "「ツール」→「オプション」→「データフォルダ」からデータの参照先を確認し再設定してください。", MsgBoxStyle.Exclamation, _
                               "エラー")
                        bTestDocDirNG = True
                    End If
                End If
            End If
            Me.Text = "センターTen2012" & pb_typSubject.sSubjectNameJP
            lblCopyright.Text = "Copyright(C)1995-2012 Sample Publisher Ltd."
            lblCopyright2.Text = lblCopyright.Text

            '右ペインを開いた状態にする
            PanelRight.Visible = True
            ' The preview pane starts open, so the menu check mark and the toggle button's image 0
            ' are set to match that state.
            MenuEPreview.Checked = True
            btnPreviewControl.ImageIndex = 0

            '問題簡易表示
            btnSizeKaniHyouji.BackgroundImage = imgSizeKaniHyouji.Images(0)
            '問題簡易表示ロック
            btnLockKaniHyouji.BackgroundImage = imgLockText.Images(0)
            btnLockBikou.BackgroundImage = imgLockText.Images(0)
            btnLockMemo.BackgroundImage = imgLockText.Images(0)
            '英数字半角と数式の表示間隔があいてしまう問題への対応
            txtKaniHyouji.LanguageOption = RichTextBoxLanguageOptions.UIFonts

            ' The subject buttons get their texts before the tooltips are made from them.
            SetSubjectJK()
            InitToolTips()

            '結果グリッドの初期設定
            InitGridResult()

            'ワークグリッドの初期設定
            InitGridWel()

            'リザルトツリーの初期設定
            InitSearchTree()
            ' Records the panel height as it stands after the search tree has been initialised.
            pv_iSearchTreeBaseHeight = PanelSearchTreeBase.Height

            ' The database file name is only worked out when no index file path has been set yet.
            If IsNothing(pb_sIndexFilePath) Then
                SetDBFileName()
            End If

            ' InitSQL runs before GetRecords, which fills grdResult and returns the record count.
            ' DoEvents lets the grid repaint before ShowRecords.
            InitSQL()
            iRecordCount = GetRecords(grdResult)
            Application.DoEvents()

            '結果グリッドの現在を表示
            ShowRecords()

            ' An empty result only warns; loading carries on with an empty grid.
            If iRecordCount = 0 Then
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")
            End If

            ' ツリーヒストリーの初期化
            pb_iSearchTreeIndex = -1
            ' The history index is -1 while the first query is added to the history and 0
            ' afterwards, when SetHistoryTree builds the tree.
            AddSQLhistory()
            pb_iSearchTreeIndex = 0
            SetHistoryTree()

            With tvHistory
                .Scrollable = True
                ' Expanding and then collapsing every node leaves the whole history tree
                ' collapsed.
                .ExpandAll()
                .CollapseAll()
            End With

            SetDaibunruiWord()
            ' ロード終了処理
            Me.Visible = True
            ' Called directly; the static flag in frmMain_Activated makes only its first call,
            ' from here or from the event, act.
            frmMain_Activated(Me, EventArgs.Empty)
            txtKaniHyouji.AgreementWord = False

            ' Closes and drops the startup form shown by the first call of frmMain_Activated, so
            ' that call has to come before this line.
            pv_frmStartUp.Close()
            pv_frmStartUp = Nothing

            Me.Activate()
            Me.ActiveControl = Me.grdResult
            ' PerformClick runs the menu item's Click handler as though the user had chosen it.
            MenuEMaxMin.PerformClick()

            If bTestDocDirNG Then
                ' Opens the options dialog through its menu item so the data folder can be set
                ' again.
                MenuTOption.PerformClick()
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:frmMain_Load：" & _
                            CStr(Err.Number) & vbCrLf & Err.Description, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub


    '*********************************************************************************
    '　機能：起動開始時
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub frmMain_Activated( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles Me.Activated

        ' Static keeps its value between calls, so the block below runs once and later activations
        ' do nothing.
        Static bFirstCall As Boolean = True

        Try
            If bFirstCall Then
                ' The main form stays hidden while the setup and startup dialogs are up.
                Me.Visible = False
                bFirstCall = False
                ' An empty word-processor setting means first-time setup, so the setup dialog is
                ' shown modally before the startup form.
                If pb_typSubject.sWpApp = "" Then
                    Dim frmInitSetUp As New frmInitSetUp
                    frmInitSetUp.ShowDialog()
                    Application.DoEvents()
                    frmInitSetUp = Nothing
                End If
                pv_frmStartUp.Show()
                Application.DoEvents()
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:frmMain_Activated：" & _
                            CStr(Err.Number) & vbCrLf & Err.Description, _
                            "Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub


    '*********************************************************************************
    '　機能：画面リサイズ時の処理
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub frmMain_Resize( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
            Handles Me.Resize

        ' Layout is suspended while the preview area, search tree and centre button are resized,
        ' then resumed in one pass.
        Me.SuspendLayout()

        ResizePreviewArea()
        ResizeSearchTree()

        ' 中央の＜＞ボタンを真ん中へ
        btnPreviewControl.Top = CInt((Me.Size.Height - btnPreviewControl.Height) / 2)

        Me.ResumeLayout()

    End Sub

    '*********************************************************************************
    '　機能：プレビューエリアのサイズ変更
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub ResizePreviewArea()

        ' With the tab control shown, it takes half of PanelRightBtm and the text box gets the
        ' rest. For a 500-high panel the tabs get 250; with text Top 30, tab Top 250 and Left 5,
        ' the box gets 500 - 285 = 215. The Left value doubles as the bottom margin.
        If TabCtrPreview.Visible Then
            ' 右パネルの下半分の高さの 1/2 をキープ
            TabCtrPreview.Height = CInt(PanelRightBtm.Height / 2)
            ' センター試験問題ファイル表示ボックスの高さを残り全てに
            txtKaniHyouji.Height = PanelRightBtm.Height - (txtKaniHyouji.Top + TabCtrPreview.Top + txtKaniHyouji.Left)
        Else
            ' Without the tabs the box fills the panel below its own Top, less a margin equal to
            ' its Left.
            txtKaniHyouji.Height = PanelRightBtm.Height - (txtKaniHyouji.Top + txtKaniHyouji.Left)
        End If

    End Sub

    ''' <summary>
    ''' Refills the top classification list from BunruiIndex rows where Lebel is 3, ordered by
    ''' BunruiCode. The two lower lists are emptied and all three are enabled first.
    ''' </summary>
    Private Sub SetDaibunruiWord()

        Dim sSQL As String

        sSQL = "SELECT BunruiName2 "
        sSQL = sSQL + "FROM BunruiIndex "
        sSQL = sSQL + "WHERE Lebel=3 "
        sSQL = sSQL + "ORDER BY BunruiCode"

        lboxJKCyubunrui.Items.Clear()
        lboxJKSyoubunrui.Items.Clear()
        lboxJKDaibunrui.Enabled = True
        lboxJKCyubunrui.Enabled = True
        lboxJKSyoubunrui.Enabled = True

        SetCmbWord(sSQL, lboxJKDaibunrui)

    End Sub

    Private Sub EnabledFormControl(ByVal bEnabled As Boolean)
        ' Pending window messages are processed before and after the switch, and every menu,
        ' search, grid, tray and preview control takes the same state.
        Application.DoEvents()
        MenuFile.Enabled = bEnabled
        MenuView.Enabled = bEnabled
        MenuTool.Enabled = bEnabled
        MenuHelp.Enabled = bEnabled
        cboFreeWord.Enabled = bEnabled
        btnGo.Enabled = bEnabled

        ' 左パネルの<検索対象>、及び<リスト順序>
        gboxKensakuTaisyou.Enabled = bEnabled
        gboxListJunjo.Enabled = bEnabled

        ' 左パネルの<検索条件の入力>
        TabCtrKensakuJoken.Enabled = bEnabled
        ' 左パネルの<検索条件の履歴>
        tvHistory.Enabled = bEnabled
        ' 左パネルの<検索条件のヒット数>
        grdSearchTree.Enabled = bEnabled
        '左パネルの後退・戻る
        btnJKBack.Enabled = bEnabled
        btnJKBack2.Enabled = bEnabled
        btnJKForward.Enabled = bEnabled
        '左パネルの<条件クリア>
        btnClearJoken.Enabled = bEnabled
        btnClearJoken2.Enabled = bEnabled

        ' 上中央の<検索結果>
        grdResult.Enabled = bEnabled
        btnPutTray.Enabled = bEnabled
        btnAllChecked.Enabled = bEnabled
        btnAllUnChecked.Enabled = bEnabled

        ' 下中央の<検索結果の移動>
        btnMoveFirst.Enabled = bEnabled
        btnMovePrev.Enabled = bEnabled
        btnMoveNext.Enabled = bEnabled
        btnMoveLast.Enabled = bEnabled
        ' 上右の<テストトレイ>
        grdWel.Enabled = bEnabled
        btnUp.Enabled = bEnabled
        btnDown.Enabled = bEnabled
        btnMakeTest.Enabled = bEnabled
        btnWelClear.Enabled = bEnabled
        ' 下右の<問題プレビュー>
        btnPreviewControl.Enabled = bEnabled
        ' ミドル、ロアーのコントロール類
        PanelRightTop.Enabled = bEnabled
        txtKaniHyouji.Enabled = bEnabled
        txtBikou.Enabled = bEnabled
        txtMemo.Enabled = bEnabled

        Application.DoEvents()

    End Sub

    '科目
    Private Sub SetSubjectJK()

        ' The dummy variables only alias each control in turn so its Top can be moved.
        Dim pv_lblJKDummy As Label
        Dim pv_btnJKDummy As Button
        ' Subject codes "H", "W" and "G" each show two subject buttons with their own texts, hide
        ' buttons 3 and 4, and move every later row up 28. Any other code hides the subject label
        ' and all four buttons and moves the rows up 68, so a label at Top 100 ends at 72 or 32.
        If pb_typSubject.sSubjectCodeSub = "H" Then
            btnJKKamoku1.Text = "日本史Ａ"
            btnJKKamoku2.Text = "日本史Ｂ"
            btnJKKamoku3.Visible = False
            btnJKKamoku4.Visible = False
            pv_lblJKDummy = lblJKKatei
            ' Each shift is relative to the current Top, so running this method again would move
            ' the controls up a second time.
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei3
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKShiken
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKMemo
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
        ElseIf pb_typSubject.sSubjectCodeSub = "W" Then
            btnJKKamoku1.Text = "世界史Ａ"
            btnJKKamoku2.Text = "世界史Ｂ"
            btnJKKamoku3.Visible = False
            btnJKKamoku4.Visible = False
            pv_lblJKDummy = lblJKKatei
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei3
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKShiken
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKMemo
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
        ElseIf pb_typSubject.sSubjectCodeSub = "G" Then
            btnJKKamoku1.Text = "地理Ａ"
            btnJKKamoku2.Text = "地理Ｂ"
            btnJKKamoku3.Visible = False
            btnJKKamoku4.Visible = False
            pv_lblJKDummy = lblJKKatei
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKKatei3
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKShiken
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKShiken2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_lblJKDummy = lblJKMemo
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
            pv_btnJKDummy = btnJKMemo2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 28
        Else
            lblJKKamoku.Visible = False
            btnJKKamoku1.Visible = False
            btnJKKamoku2.Visible = False
            btnJKKamoku3.Visible = False
            btnJKKamoku4.Visible = False
            pv_lblJKDummy = lblJKKatei
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 68
            pv_btnJKDummy = btnJKKatei1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_btnJKDummy = btnJKKatei2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_btnJKDummy = btnJKKatei3
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_lblJKDummy = lblJKShiken
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 68
            pv_btnJKDummy = btnJKShiken1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_btnJKDummy = btnJKShiken2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_lblJKDummy = lblJKMemo
            pv_lblJKDummy.Top = pv_lblJKDummy.Top - 68
            pv_btnJKDummy = btnJKMemo1
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
            pv_btnJKDummy = btnJKMemo2
            pv_btnJKDummy.Top = pv_btnJKDummy.Top - 68
        End If
        ' The three oldest year check boxes are hidden whatever the subject.
        chkJKNendo1989.Visible = False
        chkJKNendo1988.Visible = False
        chkJKNendo1987.Visible = False

    End Sub

    ''' <summary>
    ''' Sets the tooltips for the toolbar, search, tray and preview controls. It relies on
    ''' SetSubjectJK having already set the subject button texts.
    ''' </summary>
    Private Sub InitToolTips()

        ' ツールチップの設定
        With ToolTip

            ' 上左コントロール類のツールチップ
            .SetToolTip(btnListenSound, "テスト問題を音声で読み上げます")
            .SetToolTip(btnShowPDF, "テスト問題を Acrobat で開きます")
            .SetToolTip(btnShowText, "テスト問題をテキストエディタで開きます")
            .SetToolTip(btnShowWpAppAll, "テスト問題をワープロソフトで開きます(全問)")
            .SetToolTip(btnShowWpApp, "テスト問題をワープロソフトで開きます(単問)")
            .SetToolTip(btnShowWpAppAns, "テスト解答をワープロソフトで開きます")
            .SetToolTip(btnShowWpAppExp, "テスト解説をワープロソフトで開きます")
            .SetToolTip(btnShowInfo, "赤マルドットコム分析・自動採点")

            ' ミドル、ロアーのコントロール類
            .SetToolTip(btnSizeKaniHyouji, TIPS_KANIMAX)
            .SetToolTip(btnLockKaniHyouji, TIPS_BTNLOCK)
            .SetToolTip(btnLockBikou, TIPS_BTNLOCK)
            .SetToolTip(btnLockMemo, TIPS_BTNLOCK)

            ' テストトレイのコントロール類
            .SetToolTip(btnMakeTest, "選択されたテスト問題でテストを自動作成します")
            .SetToolTip(btnWelClear, "検索項目をすべて削除します")

            ' キーワード検索のコントロール類
            .SetToolTip(btnGo, "キーワード検索を行ないます")
            .SetToolTip(btnGoHelp, "キーワード検索の使い方を開きます")

            ' 検索条件入力の条件クリア
            .SetToolTip(btnClearJoken, "条件入力欄をクリアします")
            .SetToolTip(btnClearJoken2, "条件入力欄をクリアします")

            ' 検索条件入力・検索条件履歴のコントロール類
            .SetToolTip(btnJKBack, "検索条件を戻します")
            .SetToolTip(btnJKBack2, "検索条件を戻します")
            .SetToolTip(btnJKForward, "検索条件を進めます")

            ' 検索結果グリッドへのチェック追加・チェック除去ボタン
            .SetToolTip(btnPutTray, "チェックのついた問題をテストトレイに追加します")
            .SetToolTip(btnAllChecked, "表示されている全問題にチェックをつけます")
            .SetToolTip(btnAllUnChecked, "表示されている全問題のチェックをはずします")

            ' テストトレイのコントロール
            .SetToolTip(btnUp, "選択行を上へ移動")
            .SetToolTip(btnDown, "選択行を下へ移動")

            ' 検索結果一覧のコントロール
            .SetToolTip(btnMoveFirst, "最初のデータ")
            .SetToolTip(btnMovePrev, "前のデータ")
            .SetToolTip(btnMoveNext, "次のデータ")
            .SetToolTip(btnMoveLast, "最後のデータ")

            ' 問題プレビューのコントロール類
            .SetToolTip(btnPreviewControl, TIPS_PREVSHOW)

            ' 科目
            .SetToolTip(btnJKKamoku1, btnJKKamoku1.Text + "の条件で検索を行ないます")
            .SetToolTip(btnJKKamoku2, btnJKKamoku2.Text + "の条件で検索を行ないます")
            .SetToolTip(btnJKKamoku3, btnJKKamoku3.Text + "の条件で検索を行ないます")
            .SetToolTip(btnJKKamoku4, btnJKKamoku4.Text + "の条件で検索を行ないます")
            ' 検定年
            .SetToolTip(btnJKKatei1, "2006年度～の条件で検索を行ないます")
            .SetToolTip(btnJKKatei2, "1997～2005年度の条件で検索を行ないます")
            .SetToolTip(btnJKKatei3, "～1996年度の条件で検索を行ないます")
            '試験
            .SetToolTip(btnJKShiken1, "本試験の条件で検索を行ないます")
            .SetToolTip(btnJKShiken2, "追試験の条件で検索を行ないます")
            ' MEMO
            .SetToolTip(btnJKMemo1, "メモありの条件で検索を行ないます")
            .SetToolTip(btnJKMemo2, "メモなしの条件で検索を行ないます")
            ' 問題内容
            .SetToolTip(btnJKMondaiNaiyoExec, "問題内容検索を行ないます")
            ' 年度検索
            .SetToolTip(btnJKNendoAllOn, "すべてにチェックをつけます")
            .SetToolTip(btnJKNendoAllOff, "すべてのチェックをはずします")
            .SetToolTip(btnJKNendoExec, "年度検索を行ないます")

            ' The export and import buttons for search results and history are described here as
            ' well.
            .SetToolTip(btnExpResult, "検索結果をCSV形式にエクスポートします")
            .SetToolTip(btnExpHistry, "ヒストリーをCSV形式にエクスポートします")
            .SetToolTip(btnInpHistry, "CSV形式のヒストリーをインポートします")

        End With

    End Sub

End Class
