''' <summary>
''' Start-up form: shown by frmMain while it loads, closed at the end of frmMain_Load.
''' </summary>
Public Class frmStartUp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Size = New Size(400, 120)
        Me.Controls.Add(New Label With {.Text = "起動中...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

End Class
