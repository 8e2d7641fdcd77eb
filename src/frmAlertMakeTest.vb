' Asks the user to confirm making a test, in a dialog that can only be dismissed through its two
' buttons. The constructor removes the Close item from the window's system menu, and the Closing
' handler cancels every close until a button handler sets bFinished. The caller reads the outcome
' afterwards through IsMakeTest, which returns True only when the make-test button was pressed.
Imports System.Windows.Forms

Public Class frmAlertMakeTest

    'Elimination of CloseMenu
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    Private bFinished As Boolean = False
    Private pv_bMakeTest As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '× などで閉じるのを禁ずる
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        ' With SC_CLOSE removed, the title-bar close button stops working, and the Closing handler
        ' still blocks any other way of closing.
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub frmAlertMakeTest_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub btnMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click
        Try
            pv_bMakeTest = True
            ' bFinished must be set before Close, or the Closing handler cancels the close.
            bFinished = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            bFinished = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Function IsMakeTest() As Boolean
        Return (pv_bMakeTest)
    End Function

End Class
