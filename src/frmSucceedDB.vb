' Walks the user through a panel wizard that copies per-question memo text from an older Jet index
' database into the new one. The constructor strips Close from the system menu, and the Closing
' handler cancels every close until bFinished is set, so the form exits only through
' btnForward_Click. Load fills the labels from shared pb_ values and shows panel 1. btnForward and
' btnBack move pv_iPanel and call PanelControl to redraw. Stepping forward from panel 3 runs
' UpdateNewDB, which reads non-blank memo rows from the old file and writes them over matching
' FileID/MondaiID rows in the new file.
Imports System.ComponentModel

Public Class frmSucceedDB

    '*******************************************************************
    '
    '　機能　　 :　初期化処理
    '
    '*******************************************************************
    Public Sub New()

	    '　Windows フォーム デザイナで必要です。
	    '
	    InitializeComponent()

	    '　InitializeComponent() 呼び出しを行った後で初期化を追加します。
		'
        '********** コントロールBOX非表示 **********

            Dim hMenu As IntPtr = frmSucceedDB.GetSystemMenu(Me.Handle, 0)
		    ' Removing the SC_CLOSE item also greys out the title bar close button; the Closing
		    ' handler below still blocks any other close request.
		    frmSucceedDB.RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

        '********** コントロールBOX非表示 **********

    End Sub

    '-------------------------------------------------------------------
    '　機能　    :　コントロールBOXの[×]を無効にする処理
    '-------------------------------------------------------------------
    '********** コントロールBOX非表示 **********

	Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
	Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

	''' <summary>
	''' SC_CLOSE is the system-menu command id for Close; MF_BYCOMMAND (0) makes RemoveMenu read
	''' nPosition as a command id, not a menu position.
	''' </summary>
	Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    '********** コントロールBOX非表示 **********

#Region " FORMコントロール配置変数"
    '********** ポジション **********

    Private Const PANEL_TOP As Integer = 112    ' パネルの起点（Y）
    ''' <summary>
    ''' Every panel is placed at this same origin, so the panels overlap and PanelControl shows only
    ''' one at a time.
    ''' </summary>
    Private Const PANEL_LEFT As Integer = 8     ' パネルの起点（X）

    Private Const BTN_TOP As Integer = 360      ' ボタン BOXの起点（Y）
    Private Const BTN_LEFT As Integer = 264     ' ボタン BOXの起点（X）
    '********** ポジション **********


    '********** サイズ **********

    Private Const FORM_WIDTH As Integer = 448   '　フォーム幅
    Private Const FORM_HEIGHT As Integer = 456  '　フォーム高

    '********** サイズ **********

#End Region

    ''' <summary>
    ''' Gate read by the Closing handler; it is set only just before the form calls Me.Close itself.
    ''' </summary>
    Private bFinished As Boolean = False

    ''' <summary>
    ''' Cancels each close request while bFinished is False, so the user cannot leave the wizard
    ''' halfway.
    ''' </summary>
    Private Sub frmSucceedDB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmSucceedDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '********** フォームの初期設定 **********

        With Me

            .Width = FORM_WIDTH            '　フォーム幅
            .Height = FORM_HEIGHT          '　フォーム高
            .StartPosition = FormStartPosition.CenterScreen '　フォーム位置（中央）

        End With

        '********** フォームの初期設定 **********

        '********** 独自の設定 **********

        GroupBox_PageBtn.Top = BTN_TOP
        GroupBox_PageBtn.Left = BTN_LEFT

        lblSubjectName.Text = pb_typSubject.sSubjectNameJP

        ' With an empty version only the program name is shown; for example, name "X" with version
        ' "3.0" gives "X Ver. 3.0".
        If "" <> pb_sOldIndexFileVersion Then
            lblFoundVer.Text = pb_sOldProgramName & " Ver. " & pb_sOldIndexFileVersion
            lblSucceedType.Text = "( " & pb_sOldProgramName & " Ver. " & pb_sOldIndexFileVersion & " → センターTen2012 )"
        Else
            lblFoundVer.Text = pb_sOldProgramName
            lblSucceedType.Text = "( " & pb_sOldProgramName & " → センターTen2012 )"
        End If

        PanelControl()

        '********** 独自の設定 **********

    End Sub

    ''' <summary>
    ''' Current wizard step, starting at 1; PanelControl has a case for each value from 1 to 4.
    ''' </summary>
    Private pv_iPanel As Integer = 1

    ''' <summary>
    ''' Hides all four panels, then shows the current one and sets the button caption and enabled
    ''' state for that step; panel 3 labels the forward button as finish.
    ''' </summary>
    Private Sub PanelControl()
        Panel_1.Visible = False
        Panel_2.Visible = False
        Panel_3.Visible = False
        Panel_4.Visible = False
        Select Case pv_iPanel
            Case 1
                Panel_1.Visible = True
                Panel_1.Top = PANEL_TOP
                Panel_1.Left = PANEL_LEFT
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = False
            Case 2
                Panel_2.Visible = True
                Panel_2.Top = PANEL_TOP
                Panel_2.Left = PANEL_LEFT
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 3
                Panel_3.Visible = True
                Panel_3.Top = PANEL_TOP
                Panel_3.Left = PANEL_LEFT
                btnForward.Text = "完了"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 4
                Panel_4.Visible = True
                Panel_4.Top = PANEL_TOP
                Panel_4.Left = PANEL_LEFT
                btnForward.Text = "完了"
                btnForward.Enabled = False
                btnBack.Enabled = False
        End Select
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        ' On panel 2 with neither memo box ticked, OK closes the form without copying anything,
        ' and Cancel leaves the user on panel 2.
        If pv_iPanel = 2 AndAlso (chkBikou.Checked = False And chkMainMemo.Checked = False) Then
            If MsgBoxResult.Ok = MsgBox("継承項目が選択されていません。" & vbCrLf & _
                           "後から継承をやり直すことはできませんが、よろしいですか？" & vbCrLf & vbCrLf & _
                           "設定をやり直す場合は[キャンセル]をクリックしてください。" & vbCrLf & _
                           "このまま終了する場合は[ＯＫ]をクリックしてください。", _
                           MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "確認") Then
                bFinished = True
                Me.Close()
            End If
        Else
            ' For example, on panel 3 the counter becomes 4, which is not below 4, so the copy
            ' runs and the form closes. UpdateNewDB catches its own errors, so the form closes
            ' even when the copy fails.
            pv_iPanel += 1
            If pv_iPanel < 4 Then
                PanelControl()
            Else
                UpdateNewDB()
                bFinished = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' btnBack is disabled on panel 1, which keeps the counter from dropping below 1.
        pv_iPanel -= 1
        PanelControl()
    End Sub

    ''' <summary>
    ''' Reads the ticked memo columns from the old file into a DataSet, then updates the new file
    ''' row by row.
    ''' </summary>
    Private Sub UpdateNewDB()
        Dim oConn_o As New OleDb.OleDbConnection
        Dim oConn_n As New OleDb.OleDbConnection
        Dim pDataAdap1 As OleDb.OleDbDataAdapter
        Dim pDataAdap2 As OleDb.OleDbDataAdapter
        Dim pDataSet As New System.Data.DataSet
        Dim oCmd As New OleDb.OleDbCommand
        Dim blnConn As Boolean
        Dim ii As Integer

        blnConn = False

        Try

            '接続文字列の設定

            '　正しいOLE　DB プロバイダ名を指定してください。
            '　次のキーワードは、必要なものであり、消してはいけません。

            oConn_o.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=" & pb_sOldIndexFilePath & ";" & _
            "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

            ' The two connection strings differ only in the data source path.
            oConn_n.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                        "Data Source=" & pb_sNewIndexFilePath & ";" & _
                                        "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

            If chkBikou.Checked = True Then
                ' Skips rows whose memo is null or only trailing spaces. Fill opens and closes the
                ' old connection itself.
                pDataAdap1 = New OleDb.OleDbDataAdapter("SELECT FileID,MondaiID,ExtraMemo FROM MainIndex WHERE RTRIM(ExtraMemo)<>'' AND ExtraMemo IS NOT NULL", oConn_o)
                pDataAdap1.Fill(pDataSet, "t_ExtraMemo")
            End If

            If chkMainMemo.Checked = True Then
                pDataAdap2 = New OleDb.OleDbDataAdapter("SELECT FileID,MondaiID,MainMemo FROM MainIndex WHERE RTRIM(MainMemo)<>'' AND MainMemo IS NOT NULL", oConn_o)
                pDataAdap2.Fill(pDataSet, "t_MainMemo")
            End If

            'データベースに接続
            oConn_n.Open()
            ' Records that the new connection is open, so the Catch block closes it only when Open
            ' succeeded.
            blnConn = True

            oCmd.Connection = oConn_n

            If chkBikou.Checked = True Then
                ' Each row updates only the new-file row with the same FileID and MondaiID. A key
                ' that is missing there changes nothing, and no row is inserted.
                For ii = 0 To pDataSet.Tables("t_ExtraMemo").Rows.Count - 1
                    oCmd.CommandText = "UPDATE MainIndex SET ExtraMemo=? WHERE FileID=? AND MondaiID=?"
                    oCmd.Parameters.Clear()
                    ' Concatenating with "" turns the value into a string. OleDb parameters bind
                    ' by position, so the order of the Add calls must match the order of the ?
                    ' markers.
                    oCmd.Parameters.Add("ExtraMemo", OleDb.OleDbType.LongVarWChar).Value = "" & pDataSet.Tables("t_ExtraMemo").Rows(ii).Item("ExtraMemo")
                    oCmd.Parameters.AddWithValue("FileID", pDataSet.Tables("t_ExtraMemo").Rows(ii).Item("FileID"))
                    oCmd.Parameters.AddWithValue("MondaiID", pDataSet.Tables("t_ExtraMemo").Rows(ii).Item("MondaiID"))
                    oCmd.ExecuteNonQuery()
                Next
            End If

            If chkMainMemo.Checked = True Then
                For ii = 0 To pDataSet.Tables("t_MainMemo").Rows.Count - 1
                    oCmd.CommandText = "UPDATE MainIndex SET MainMemo=? WHERE FileID=? AND MondaiID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.Add("MainMemo", OleDb.OleDbType.LongVarWChar).Value = "" & pDataSet.Tables("t_MainMemo").Rows(ii).Item("MainMemo")
                    oCmd.Parameters.AddWithValue("FileID", pDataSet.Tables("t_MainMemo").Rows(ii).Item("FileID"))
                    oCmd.Parameters.AddWithValue("MondaiID", pDataSet.Tables("t_MainMemo").Rows(ii).Item("MondaiID"))
                    oCmd.ExecuteNonQuery()
                Next
            End If

            ' Reached only when every update succeeded; on failure the Catch block closes the
            ' connection instead.
            oConn_n.Close()

            MsgBox("データベースの更新が完了しました。", MsgBoxStyle.Information, "メッセージ")

        Catch ex As Exception

            If blnConn Then
                oConn_n.Close()
            End If
            ' The updates run without a transaction, so rows written before the error stay
            ' changed.
            MessageBox.Show("frmSucceedDB:UpdateNewDB：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
