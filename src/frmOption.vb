' An options dialog that can be left only through its OK or Cancel buttons: the constructor strips
' Close from the system menu, and the Closing handler refuses to close until bFinished is set. On
' load, the settings are pushed into the controls by handing SetConfigOption a ConfigOption that
' holds the form's controls. OK validates the data folder (for admins) and the test-output
' checkboxes, passes the same bundle to WriteRegistry, calls ReadRegistry, and closes only when
' pb_bConfigWriteSuccess is true. The other handlers keep the previews in step: the template list
' for each word processor, a bitmap for the selected template, and a sample layout for each output
' order.
Option Strict On
Partial Public Class frmOption
#Region " API 宣言 "
    Private Declare Function GetSystemMenu Lib "USER32.DLL" ( _
                            ByVal hWnd As System.IntPtr, _
                            ByVal bRevert As Integer) As System.IntPtr

    Private Declare Function RemoveMenu Lib "USER32.DLL" ( _
                            ByVal hMenu As System.IntPtr, _
                            ByVal nPosition As Integer, _
                            ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' RemoveMenu gets these two values so that the close item is found by its command ID and not
    ''' by its position in the menu.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

#End Region

    ''' <summary>
    ''' Only OK (after a successful write) and Cancel set this to True, just before calling Close,
    ''' so every other close request is cancelled.
    ''' </summary>
    Private bFinished As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

#Region " システムメニューから ×(閉じる) メニュー項目を削除 "
        Dim hMenu As System.IntPtr
        ' A bRevert of 0 returns the form's own editable copy of the system menu, and reading
        ' Me.Handle creates the window if it does not yet exist.
        hMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
#End Region

    End Sub

#Region " 閉じる→キャンセル判定 "
    Private Sub frmOption_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bFinished Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
#End Region

#Region " OKボタンクリック時 "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim sTXT As String
        Dim sPDF As String
        Dim sWORD As String
        Dim sICHITARO As String
        Dim sINFO As String
        ' Each candidate folder has the form "<data folder>\<type folder>\<sSubjectCodeSub>\N000".
        Const DATASTAND As String = "\N000"

        'データフォルダパスチェック（管理者権限のみ）
        If pb_typSubject.sUserLevel.ToLower = "admin" Then
            Dim sDataDir As String
            sDataDir = Trim(txtDataDir.Text)
            'データフォルダが存在するかどうか
            If Microsoft.VisualBasic.Right(sDataDir, 1) = "\" Then
                sTXT = sDataDir
                sPDF = sDataDir
                sWORD = sDataDir
                sICHITARO = sDataDir
                sINFO = sDataDir
            Else
                sTXT = sDataDir + "\"
                sPDF = sDataDir + "\"
                sWORD = sDataDir + "\"
                sICHITARO = sDataDir + "\"
                sINFO = sDataDir + "\"
            End If
            sTXT = sTXT + "TXT\" & pb_typSubject.sSubjectCodeSub & DATASTAND
            sPDF = sPDF + "PDF\" & pb_typSubject.sSubjectCodeSub & DATASTAND
            sWORD = sWORD + "WORD\" & pb_typSubject.sSubjectCodeSub & DATASTAND
            sICHITARO = sICHITARO + "ICHITARO\" & pb_typSubject.sSubjectCodeSub & DATASTAND
            sINFO = sINFO + "INFO\saiten\" & pb_typSubject.sSubjectCodeSub & DATASTAND

            '１つでも存在していればGood、存在しなければ
            If Not (IO.Directory.Exists(sTXT) Or IO.Directory.Exists(sPDF) Or IO.Directory.Exists(sWORD) Or IO.Directory.Exists(sICHITARO) Or IO.Directory.Exists(sINFO)) Then
                If Trim(sDataDir) <> "" Then
                    MsgBox("設定したデータフォルダは存在しません", MsgBoxStyle.Exclamation, "エラー")
                    ' Switches to the first tab, where the data folder box is.
                    TabControl1.SelectedIndex = 0
                    Exit Sub
                End If
            End If
        End If

        '問題・解答・解説一つもチェックされていない時
        If chkInfoToi.Checked = False And chkInfoAns.Checked = False And chkInfoExp.Checked = False Then
            MsgBox("テスト出力情報が選択されていません。" & ControlChars.NewLine & _
                       "「問題」「解答」「解説」のいずれかにチェックを入れてください。", _
                       MsgBoxStyle.Exclamation, "エラー")
            TabControl1.SelectedIndex = 2
            Exit Sub
        End If

        ' レジストリ書き込み
        WriteConfig()

        ' WriteConfig writes the registry from the controls, and ReadRegistry then reloads it. If
        ' the write failed, bFinished stays False and the dialog stays open.
        ReadRegistry()

        ' レジストリ書き込み成功したらメイン画面に戻る
        If pb_bConfigWriteSuccess = True Then
            ' This tells the caller that the settings changed. Load clears it and Cancel never
            ' sets it.
            pb_bChangeConfigFlag = True
            Me.bFinished = True
            Me.Close()
        End If

    End Sub
#End Region

#Region " キャンセルボタンクリック時 "
    Private Sub btnCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan.Click

        ' Cancel closes without writing any settings.
        Me.bFinished = True
        Me.Close()

    End Sub
#End Region

#Region " 起動時 "
    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '利用者レベル判定
        '一般ユーザの場合テキストボックス使用禁止
        ShowConfig()
        ' Only "normal" users lose the data folder box and its button; every other level gets the
        ' shield icon on OK.
        If pb_typSubject.sUserLevel.ToLower = "normal" Then
            txtDataDir.Enabled = False
            btnDataDirEdit.Enabled = False
        Else
            'ボタンに盾アイコン表示
            SetShieldIconButton(btnOK.Handle)
        End If
        ' Each opening starts with the flag cleared, so only a successful OK leaves it True.
        pb_bChangeConfigFlag = False
    End Sub
#End Region

#Region " Config⇒オプション表示 "

    ''' <summary>
    ''' ShowConfig and WriteConfig share GetFormObject, so SetConfigOption and WriteRegistry work on
    ''' the same set of controls.
    ''' </summary>
    Private Sub ShowConfig()
        Dim typConfigOption As ConfigOption
        GetFormObject(typConfigOption)
        SetConfigOption(typConfigOption)
    End Sub
#End Region

#Region " オプション⇒Config書込み "
    Private Sub WriteConfig()
        Dim typConfigOption As ConfigOption
        GetFormObject(typConfigOption)
        WriteRegistry(typConfigOption)
    End Sub
#End Region

#Region " フォームのオブジェクトを typConfigOption Set "
    ''' <summary>
    ''' The fields are set on the caller's variable through ByRef and hold the controls themselves,
    ''' so the current state of the controls is what gets shown or written.
    ''' </summary>
    Private Sub GetFormObject(ByRef typConfigOption As ConfigOption)
        typConfigOption.txtDataDir = txtDataDir
        typConfigOption.rdoWord = rdoWord
        typConfigOption.rdoIchitaro = rdoIchitaro
        typConfigOption.rdoAuto = rdoAuto
        typConfigOption.rdoManual = rdoManual
        typConfigOption.chkHistory = chkHistory
        typConfigOption.lstSelectFormat = lstSelectFormat
        typConfigOption.rdoUnitChuu = rdoUnitChuu
        typConfigOption.rdoUnitDai = rdoUnitDai
        typConfigOption.rdoKougo = rdoKougo
        typConfigOption.rdoToiSonota = rdoToiSonota
        typConfigOption.rdoBetubetu = rdoBetubetu
        typConfigOption.chkInfoToi = chkInfoToi
        typConfigOption.chkInfoAns = chkInfoAns
        typConfigOption.chkInfoExp = chkInfoExp
        typConfigOption.chkInfoFileNo = chkInfoFileNo
        typConfigOption.chkInfoNendo = chkInfoNendo
        typConfigOption.chkInfoSetumon = chkInfoSetumon
        typConfigOption.chkInfoTangen = chkInfoTangen
        typConfigOption.chkInfoMemo = chkInfoMemo
        typConfigOption.chkInfoJoken = chkInfoJoken
        typConfigOption.chkInfoBunrui = chkInfoBunrui
        typConfigOption.chkInfoBikou = chkInfoBikou
    End Sub
#End Region

#Region " 変更ボタン  "
    Private Sub btnDataDirEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataDirEdit.Click
        Dim ret As System.Windows.Forms.DialogResult
        Try
            With Me.FolderBrowserDialog
                .Description = "問題データフォルダを指定してください"
                .ShowNewFolderButton = True
                ' The browser opens at the text in the box; if it is cancelled or returns a blank
                ' path, the box is left unchanged.
                .SelectedPath = Trim(txtDataDir.Text)
                ret = Me.FolderBrowserDialog.ShowDialog()
                If ret = DialogResult.OK Then
                    If Trim(.SelectedPath) <> "" Then
                        txtDataDir.Text = Trim(.SelectedPath)
                    End If
                End If
            End With
        Catch ex As Exception
            ' Err.Number and Err.Description are filled by Visual Basic from the caught exception.
            MessageBox.Show("frmOption:btnDataDirEdit_Click：" & Err.Number & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " ワープロ変更時:Template一覧"
    ''' <summary>
    ''' Clicking a word-processor option reloads lstSelectFormat with that product's templates, and
    ''' the change of selection then updates the preview.
    ''' </summary>
    Private Sub rdoWord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rdoWord.Click
        GetTemplateList(lstSelectFormat, "Word")
    End Sub
    Private Sub rdoIchitaro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rdoIchitaro.Click
        GetTemplateList(lstSelectFormat, "Ichitaro")
    End Sub

#End Region

#Region " lstSelectFormat 選択変更時 "
    Private Sub lstSelectFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectFormat.SelectedIndexChanged
        Try
            Dim iLenFile As Integer
            Dim sFormatImgPath As String
            Dim sFormatFile As String
            ' The preview path drops the last four characters of the item (its extension) and adds
            ' ".bmp" under sTempDir, so "A4.dot" becomes "<temp>\A4.bmp", with a backslash added
            ' only when sTempDir lacks one.
            sFormatFile = CType(lstSelectFormat.SelectedItem, String)
            iLenFile = Len(sFormatFile)
            If Microsoft.VisualBasic.Right(pb_typSubject.sTempDir, 1) = "\" Then
                sFormatImgPath = pb_typSubject.sTempDir & Mid(sFormatFile, 1, iLenFile - 4) & ".bmp"
            Else
                sFormatImgPath = pb_typSubject.sTempDir & "\" & Mid(sFormatFile, 1, iLenFile - 4) & ".bmp"
            End If
            ' A template with no bitmap of its own falls back to the shared "カスタム設定.bmp" in the
            ' same folder.
            If IO.File.Exists(sFormatImgPath) = False Then
                'ビットマップファイルがない場合
                If Microsoft.VisualBasic.Right(pb_typSubject.sTempDir, 1) = "\" Then
                    sFormatImgPath = pb_typSubject.sTempDir & "カスタム設定.bmp"
                Else
                    sFormatImgPath = pb_typSubject.sTempDir & "\カスタム設定.bmp"
                End If
            End If
            ' The picture shown before is released once the new one is loaded.
            Dim imgBefore As System.Drawing.Image = pBoxFormat.Image
            ' The new image is assigned before the old one is disposed, so the picture box never
            ' holds a disposed image. If FromFile throws, the old image stays shown and the Catch
            ' reports the error.
            pBoxFormat.Image = System.Drawing.Image.FromFile(sFormatImgPath)
            If imgBefore IsNot Nothing Then imgBefore.Dispose()
        Catch ex As Exception
            MessageBox.Show("frmOption:lstSelectFormat_SelectedIndexChanged：" & Err.Number & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " テスト出力順序 "
    ''' <summary>
    ''' The pictures beside the output-order options act as click targets; PerformClick checks the
    ''' matching radio button, which raises its CheckedChanged.
    ''' </summary>
    Private Sub picKougo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKougo.Click
        rdoKougo.PerformClick()
    End Sub
    Private Sub picToiSonota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picToiSonota.Click
        rdoToiSonota.PerformClick()
    End Sub
    Private Sub picBetubetu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        rdoBetubetu.PerformClick()
    End Sub
#End Region

#Region " ラジオボタン選択 "
    ''' <summary>
    ''' Modes 1 to 3 match these three radios. CheckedChanged also fires when a radio is unchecked,
    ''' so a switch calls ViewOutputLayout for both the old mode and the new one.
    ''' </summary>
    Private Sub rdoKougo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        ViewOutputLayout(rchJunjoSample, 1)
    End Sub
    Private Sub rdoToiSonota_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoToiSonota.CheckedChanged
        ViewOutputLayout(rchJunjoSample, 2)
    End Sub
    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        ViewOutputLayout(rchJunjoSample, 3)
    End Sub

#End Region


End Class
