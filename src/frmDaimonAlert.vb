' Shows a caution that several questions from the same major question are selected and makes the
' user pick one of three choices, written into pb_nIsDaimonCancel as 0, 1 or 2. The Close command
' is removed from the system menu, and FormClosing cancels any close until a button sets
' bFinished.
Imports System
Imports System.Runtime.InteropServices

Public Class frmDaimonAlert
    ''' <summary>
    ''' Set only by the three button handlers, just before they close the form.
    ''' </summary>
    Private bFinished As Boolean = False

#Region " [共通] X ボタン無効 "
    <DllImport("USER32.DLL")> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Int32) As IntPtr
    End Function
    <DllImport("USER32.DLL")> _
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As Int32, ByVal wFlags As Int32) As Int32
    End Function
    Private Shared SC_CLOSE As Int32 = &HF060
    Private Shared MF_BYCOMMAND As Int32 = &H0

    Sub New()
        MyBase.New()

        InitializeComponent()

        ' [共通] X ボタン無効
        Dim HMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(HMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub
#End Region

    Private Sub btnOK2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK2.Click
        ' btnOK writes 1 and btnCancel writes 0.
        pb_nIsDaimonCancel = 2
        bFinished = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        pb_nIsDaimonCancel = 1
        bFinished = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pb_nIsDaimonCancel = 0
        bFinished = True
        Me.Close()
    End Sub

    Private Sub frmDaimonAlert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any other close, such as Alt+F4, is cancelled.
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmDaimonAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sTxt As String = ""

        ' The message is one line, a blank line, then the prompt.
        sTxt = "同じ大設問内の問題が複数選択されています。"
        sTxt = sTxt & vbCrLf
        sTxt = sTxt & vbCrLf
        sTxt = sTxt & "次のいずれかのテスト作成方法を選択してください。"
        sTxt = sTxt & ""
        lblCaution.Text = sTxt
    End Sub
End Class
