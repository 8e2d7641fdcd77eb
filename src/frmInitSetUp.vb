' A four-page setup wizard that the user cannot close until the settings from the last page are
' written. The constructor removes Close from the system menu, and the Closing handler cancels
' every close while bFinished is False. pv_iPanel holds the current page: Forward and Back change
' it, and PanelControl shows the matching panel and sets up the buttons. On load, ShowConfig hands
' this form's controls to SetConfigOption. On finish, WriteConfig collects the same controls
' through GetFormObject for WriteRegistry, and the form closes only if pb_bConfigWriteSuccess is
' True afterwards.
Imports System.IO


Public Class frmInitSetUp
    Private Declare Function GetSystemMenu Lib "USER32.DLL" ( _
         ByVal hWnd As IntPtr, _
         ByVal bRevert As Integer) As IntPtr

    Private Declare Function RemoveMenu Lib "USER32.DLL" ( _
         ByVal hMenu As IntPtr, _
         ByVal nPosition As Integer, _
         ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' The Win32 system-menu Close command ID; MF_BYCOMMAND makes RemoveMenu treat its argument as
    ''' a command ID, not a menu position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0


    ''' <summary>
    ''' Becomes True only after a successful finish; until then the Closing handler refuses to
    ''' close.
    ''' </summary>
    Private bFinished As Boolean = False
    ''' <summary>
    ''' The current page, 1 to 4. Back is disabled on page 1 and Forward finishes instead of
    ''' advancing on page 4, so clicks keep it in that range.
    ''' </summary>
    Private pv_iPanel As Integer = 1

    Sub New()
        MyBase.New()
        InitializeComponent()

        Dim hMenu As IntPtr
        ' A bRevert of 0 returns the window's own editable copy of the system menu; removing Close
        ' from it also disables the title-bar close button.
        hMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    Private Sub frmInitSetUp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close request, including Alt+F4 or a Close call, is cancelled unless the finish step
        ' has succeeded.
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmInitSetUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSubjectName1.Text = "センターTen2012"
        ' Narrow converts full-width characters in the subject list to their half-width forms
        ' where such forms exist.
        lblSubjectName2.Text = StrConv("日本史／世界史／現代社会／政治・経済／倫理", VbStrConv.Narrow)
        ShowConfig()
        PanelControl()
    End Sub

    Private Sub PanelControl()
        ' All four panels are hidden first, so exactly one is visible afterwards; a pv_iPanel
        ' outside 1 to 4 would leave none visible and the buttons unchanged.
        Panel_1.Visible = False
        Panel_2.Visible = False
        Panel_3.Visible = False
        Panel_4.Visible = False
        Select Case pv_iPanel
            Case 1
                Panel_1.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = False
            Case 2
                Panel_2.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 3
                Panel_3.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 4
                Panel_4.Visible = True
                btnForward.Text = "完了"
                btnForward.Enabled = True
                btnBack.Enabled = True
        End Select
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        ' Page 3 requires at least one of the three content checkboxes to be ticked; otherwise a
        ' warning is shown and the page does not change.
        If pv_iPanel = 3 Then
            If (Not chkInfoToi.Checked) And (Not chkInfoAns.Checked) And (Not chkInfoExp.Checked) Then
                MsgBox("テスト出力情報が選択されていません。" & vbCrLf & _
                "「問題」「解答」「解説」のいずれかにチェックを入れてください。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        End If

        ' On pages 1 to 3 this button advances; on page 4 it completes the wizard.
        If pv_iPanel < 4 Then
            pv_iPanel = pv_iPanel + 1
            PanelControl()
        Else
            ' The form is disabled while writing to block further clicks. It is re-enabled on both
            ' paths, so a failed write leaves the user on page 4 to try again.
            Me.Enabled = False
            WriteConfig()
            ReadRegistry()
            If pb_bConfigWriteSuccess = True Then
                bFinished = True
                ' Mono ignores Close on a disabled form (Windows does not), so the form is enabled first.
                Me.Enabled = True
                Me.Close()
                Exit Sub
            End If
            Me.Enabled = True
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' PanelControl disables Back on page 1, so the page cannot drop below 1 through the
        ' buttons.
        pv_iPanel = pv_iPanel - 1
        PanelControl()
    End Sub

    Private Sub ShowConfig()
        Dim typConfigOption As ConfigOption
        With typConfigOption
            ' The structure receives references to this form's controls, and the shared
            ' pb_typSubject gets its unit and output-info values before SetConfigOption is called.
            GetFormObject(typConfigOption)
            pb_typSubject.iTestMondaiUnit = 1
            pb_typSubject.sTestOutputInfo = "11111100000"
            SetConfigOption(typConfigOption)
        End With
    End Sub

    Private Sub WriteConfig()
        Dim typConfigOption As ConfigOption
        With typConfigOption
            GetFormObject(typConfigOption)
            WriteRegistry(typConfigOption)
        End With
    End Sub

    Private Sub GetFormObject(ByRef typConfigOption As ConfigOption)
        ' Fields set to Nothing correspond to controls this form does not have.
        typConfigOption.txtDataDir = Nothing
        typConfigOption.rdoWord = Me.rdoWord
        typConfigOption.rdoIchitaro = Me.rdoIchitaro
        typConfigOption.rdoAuto = Nothing
        typConfigOption.rdoManual = Nothing
        typConfigOption.chkHistory = Me.chkHistory
        typConfigOption.lstSelectFormat = Me.lstSelectFormat
        typConfigOption.rdoUnitChuu = Me.rdoUnitChuu
        typConfigOption.rdoUnitDai = Me.rdoUnitDai
        typConfigOption.rdoKougo = Me.rdoKougo
        typConfigOption.rdoToiSonota = Me.rdoToiSonota
        typConfigOption.rdoBetubetu = Me.rdoBetubetu
        typConfigOption.chkInfoToi = Me.chkInfoToi
        typConfigOption.chkInfoAns = Me.chkInfoAns
        typConfigOption.chkInfoExp = Me.chkInfoExp
        typConfigOption.chkInfoFileNo = Me.chkInfoFileNo
        typConfigOption.chkInfoNendo = Me.chkInfoNendo
        typConfigOption.chkInfoSetumon = Me.chkInfoSetumon
        typConfigOption.chkInfoTangen = Me.chkInfoTangen
        typConfigOption.chkInfoMemo = Me.chkInfoMemo
        typConfigOption.chkInfoJoken = Me.chkInfoJoken
        typConfigOption.chkInfoBunrui = Me.chkInfoBunrui
        typConfigOption.chkInfoBikou = Me.chkInfoBikou
    End Sub

    Private Sub rdoWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoWord.Click
        ' Choosing a word processor reloads the template list, and a new selection in that list
        ' then updates the preview picture.
        Call GetTemplateList(Me.lstSelectFormat, "Word")
    End Sub

    Private Sub rdoIchitaro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIchitaro.Click
        Call GetTemplateList(Me.lstSelectFormat, "Ichitaro")
    End Sub

    Private Sub lstSelectFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectFormat.SelectedIndexChanged
        Dim sDotName As String
        Try
            sDotName = lstSelectFormat.SelectedItem
            Dim iLen As Integer
            Dim sBmpPath As String
            ' The last four characters of the selected name are dropped and ".bmp" is added; for
            ' example, "A.dot" (length 5) gives Mid(…,1,1) = "A", so the path is "A.bmp" in
            ' sTempDir. A name shorter than four characters gives a negative length, so Mid throws
            ' and the Catch shows the error.
            iLen = Len(sDotName)
            ' A backslash is inserted only when sTempDir does not already end with one.
            If Strings.Right(pb_typSubject.sTempDir, 1) = "\" Then
                sBmpPath = pb_typSubject.sTempDir & Mid(sDotName, 1, iLen - 4) & ".bmp"
            Else
                sBmpPath = pb_typSubject.sTempDir & "\" & Mid(sDotName, 1, iLen - 4) & ".bmp"
            End If

            ' If there is no preview bitmap for this template, a shared default bitmap in the same
            ' folder is used instead.
            If Not File.Exists(sBmpPath) Then
                If Strings.Right(pb_typSubject.sTempDir, 1) = "\" Then
                    sBmpPath = pb_typSubject.sTempDir & "カスタム設定.bmp"
                Else
                    sBmpPath = pb_typSubject.sTempDir & "\カスタム設定.bmp"
                End If
            End If

            ' The picture shown before is released once the new one is loaded.
            Dim imgBefore As Image = pBoxFormat.Image
            pBoxFormat.Image = Image.FromFile(sBmpPath)
            If imgBefore IsNot Nothing Then imgBefore.Dispose()
        Catch ex As Exception
            ' Inside a Catch, Err.Number and Err.Description describe the exception that was
            ' caught.
            MessageBox.Show("frmOption:lstSelectFormat_SelectedIndexChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub picKougo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKougo.Click
        ' PerformClick checks the radio button and raises the same events as a user click, so the
        ' picture acts as a larger click target for its option.
        Me.rdoKougo.PerformClick()
    End Sub

    Private Sub picToiSonota_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picToiSonota.Click
        Me.rdoToiSonota.PerformClick()
    End Sub

    Private Sub picBetubetu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        Me.rdoBetubetu.PerformClick()
    End Sub

    Private Sub rdoKougo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        ' Each layout option redraws the sample in rchJunjoSample with its own layout number, 1, 2
        ' or 3. CheckedChanged also fires when a button is unchecked, so this handler runs when
        ' another layout is chosen as well.
        Call ViewOutputLayout(Me.rchJunjoSample, 1)
    End Sub

    Private Sub rdoToiSonota_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoToiSonota.CheckedChanged
        Call ViewOutputLayout(Me.rchJunjoSample, 2)
    End Sub

    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        Call ViewOutputLayout(Me.rchJunjoSample, 3)
    End Sub

End Class
