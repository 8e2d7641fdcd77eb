Public Class frmAbout

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblSubject.Text = "センターTen2012" & pb_typSubject.sSubjectNameJP

        lblVersion.Text = "Ver " & pb_typSubject.sProductVersion

        lblCopyright.Text = "Copyright(C)1995-2012" & vbCrLf & "Sample Publishing Co., Ltd." & vbCrLf & "Allright reserved."

        'User information
        lblName.Text = pb_typSubject.sUserName

        lblHoujin.Text = pb_typSubject.sCompanyName
        ' A serial key that is empty or only spaces is shown as the fixed placeholder text;
        ' otherwise the trimmed key is shown.
        lblSerial.Text = IIf(Trim(pb_typSubject.sSerialKey) <> "", Trim(pb_typSubject.sSerialKey), "未登録")

        ' The caution text is built as three paragraphs, each separated by a blank line made of
        ' two vbCrLf.
        Dim s As String
        s = "本製品は著作権により保護されていますので、許諾契約の範囲外で製品のすべてまたは一部を"
        s = s & "他人に譲渡・販売・複製したりネットワーク上でご使用になることはできません。"
        s = s & vbCrLf
        s = s & vbCrLf
        s = s & "本製品はテスト作成や教材研究等のための教師用ソフトであり、コンピュータ室などで生徒向けにはご利用になれません。"
        s = s & vbCrLf
        s = s & vbCrLf
        s = s & "その他、使用条件などについては、製品CD-ROMパッケージ裏面か、ＰＤＦマニュアル内のソフトウェア使用許諾契約をご覧ください。"
        s = s & ""

        lblCaution.Text = s

    End Sub
End Class
