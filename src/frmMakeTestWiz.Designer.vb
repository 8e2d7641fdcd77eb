Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing


Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMakeTestWiz))
        Me.btnMakeTest = New System.Windows.Forms.Button()
        Me.chkHistory = New System.Windows.Forms.CheckBox()
        Me.pbarShinchoku = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkInfoExp = New System.Windows.Forms.CheckBox()
        Me.chkInfoAns = New System.Windows.Forms.CheckBox()
        Me.chkInfoToi = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rdoUnitDai = New System.Windows.Forms.RadioButton()
        Me.rdoUnitChuu = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rchJunjoSample = New System.Windows.Forms.RichTextBox()
        Me.picBetubetu = New System.Windows.Forms.PictureBox()
        Me.picToiSonota = New System.Windows.Forms.PictureBox()
        Me.picKougo = New System.Windows.Forms.PictureBox()
        Me.lBoxJunjoSample = New System.Windows.Forms.ListBox()
        Me.rdoBetubetu = New System.Windows.Forms.RadioButton()
        Me.rdoToiSonota = New System.Windows.Forms.RadioButton()
        Me.rdoKougo = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pBoxFormat = New System.Windows.Forms.PictureBox()
        Me.lstSelectFormat = New System.Windows.Forms.ListBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtDummy = New System.Windows.Forms.TextBox()
        Me.grdTestList = New DataGridExLib.clsDataGridEx()
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTestList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnMakeTest
        '
        Me.btnMakeTest.BackColor = System.Drawing.Color.Transparent
        Me.btnMakeTest.BackgroundImage = CType(resources.GetObject("btnMakeTest.BackgroundImage"), System.Drawing.Image)
        Me.btnMakeTest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMakeTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMakeTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMakeTest.Location = New System.Drawing.Point(24, 496)
        Me.btnMakeTest.Name = "btnMakeTest"
        Me.btnMakeTest.Size = New System.Drawing.Size(111, 31)
        Me.btnMakeTest.TabIndex = 3
        Me.btnMakeTest.UseVisualStyleBackColor = False
        '
        'chkHistory
        '
        Me.chkHistory.Checked = True
        Me.chkHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHistory.Location = New System.Drawing.Point(152, 504)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(104, 16)
        Me.chkHistory.TabIndex = 4
        Me.chkHistory.Text = "ヒストリーに記録"
        '
        'pbarShinchoku
        '
        Me.pbarShinchoku.Location = New System.Drawing.Point(16, 544)
        Me.pbarShinchoku.Name = "pbarShinchoku"
        Me.pbarShinchoku.Size = New System.Drawing.Size(240, 16)
        Me.pbarShinchoku.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox9)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnMakeTest)
        Me.Panel1.Controls.Add(Me.chkHistory)
        Me.Panel1.Controls.Add(Me.pbarShinchoku)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(512, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 574)
        Me.Panel1.TabIndex = 6
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkInfoExp)
        Me.GroupBox6.Controls.Add(Me.chkInfoAns)
        Me.GroupBox6.Controls.Add(Me.chkInfoToi)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(160, 192)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(96, 80)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "テスト出力情報"
        '
        'chkInfoExp
        '
        Me.chkInfoExp.Checked = True
        Me.chkInfoExp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoExp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoExp.Location = New System.Drawing.Point(16, 56)
        Me.chkInfoExp.Name = "chkInfoExp"
        Me.chkInfoExp.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoExp.TabIndex = 10
        Me.chkInfoExp.Text = "解説"
        '
        'chkInfoAns
        '
        Me.chkInfoAns.Checked = True
        Me.chkInfoAns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoAns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoAns.Location = New System.Drawing.Point(16, 36)
        Me.chkInfoAns.Name = "chkInfoAns"
        Me.chkInfoAns.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoAns.TabIndex = 9
        Me.chkInfoAns.Text = "解答"
        '
        'chkInfoToi
        '
        Me.chkInfoToi.Checked = True
        Me.chkInfoToi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoToi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoToi.Location = New System.Drawing.Point(16, 16)
        Me.chkInfoToi.Name = "chkInfoToi"
        Me.chkInfoToi.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoToi.TabIndex = 8
        Me.chkInfoToi.Text = "問題"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rdoUnitDai)
        Me.GroupBox9.Controls.Add(Me.rdoUnitChuu)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(136, 80)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "テスト出力単位"
        '
        'rdoUnitDai
        '
        Me.rdoUnitDai.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitDai.Location = New System.Drawing.Point(16, 48)
        Me.rdoUnitDai.Name = "rdoUnitDai"
        Me.rdoUnitDai.Size = New System.Drawing.Size(112, 16)
        Me.rdoUnitDai.TabIndex = 1
        Me.rdoUnitDai.Text = "大設問単位"
        '
        'rdoUnitChuu
        '
        Me.rdoUnitChuu.Checked = True
        Me.rdoUnitChuu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitChuu.Location = New System.Drawing.Point(16, 24)
        Me.rdoUnitChuu.Name = "rdoUnitChuu"
        Me.rdoUnitChuu.Size = New System.Drawing.Size(112, 16)
        Me.rdoUnitChuu.TabIndex = 0
        Me.rdoUnitChuu.TabStop = True
        Me.rdoUnitChuu.Text = "中・小設問単位"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rchJunjoSample)
        Me.GroupBox5.Controls.Add(Me.picBetubetu)
        Me.GroupBox5.Controls.Add(Me.picToiSonota)
        Me.GroupBox5.Controls.Add(Me.picKougo)
        Me.GroupBox5.Controls.Add(Me.lBoxJunjoSample)
        Me.GroupBox5.Controls.Add(Me.rdoBetubetu)
        Me.GroupBox5.Controls.Add(Me.rdoToiSonota)
        Me.GroupBox5.Controls.Add(Me.rdoKougo)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(8, 280)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(248, 200)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "テスト出力順序"
        '
        'rchJunjoSample
        '
        Me.rchJunjoSample.BackColor = System.Drawing.SystemColors.Window
        Me.rchJunjoSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchJunjoSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.rchJunjoSample.Location = New System.Drawing.Point(152, 28)
        Me.rchJunjoSample.Name = "rchJunjoSample"
        Me.rchJunjoSample.ReadOnly = True
        Me.rchJunjoSample.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rchJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.rchJunjoSample.TabIndex = 12
        Me.rchJunjoSample.Text = ""
        '
        'picBetubetu
        '
        Me.picBetubetu.Image = CType(resources.GetObject("picBetubetu.Image"), System.Drawing.Image)
        Me.picBetubetu.Location = New System.Drawing.Point(40, 140)
        Me.picBetubetu.Name = "picBetubetu"
        Me.picBetubetu.Size = New System.Drawing.Size(91, 47)
        Me.picBetubetu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBetubetu.TabIndex = 8
        Me.picBetubetu.TabStop = False
        '
        'picToiSonota
        '
        Me.picToiSonota.Image = CType(resources.GetObject("picToiSonota.Image"), System.Drawing.Image)
        Me.picToiSonota.Location = New System.Drawing.Point(40, 84)
        Me.picToiSonota.Name = "picToiSonota"
        Me.picToiSonota.Size = New System.Drawing.Size(91, 47)
        Me.picToiSonota.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picToiSonota.TabIndex = 7
        Me.picToiSonota.TabStop = False
        '
        'picKougo
        '
        Me.picKougo.Image = CType(resources.GetObject("picKougo.Image"), System.Drawing.Image)
        Me.picKougo.Location = New System.Drawing.Point(40, 20)
        Me.picKougo.Name = "picKougo"
        Me.picKougo.Size = New System.Drawing.Size(62, 54)
        Me.picKougo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picKougo.TabIndex = 6
        Me.picKougo.TabStop = False
        '
        'lBoxJunjoSample
        '
        Me.lBoxJunjoSample.ItemHeight = 12
        Me.lBoxJunjoSample.Items.AddRange(New Object() {"【問題１】", "・・・・・・・・・・", "【解答１】", "・・・・・・・・・・", "【解説１】", "・・・・・・・・・・", "【問題２】", "・・・・・・・・・・", "【解答２】", "・・・・・・・・・・", "【解説２】", "・・・・・・・・・・"})
        Me.lBoxJunjoSample.Location = New System.Drawing.Point(152, 28)
        Me.lBoxJunjoSample.Name = "lBoxJunjoSample"
        Me.lBoxJunjoSample.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lBoxJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.lBoxJunjoSample.TabIndex = 5
        Me.lBoxJunjoSample.Visible = False
        '
        'rdoBetubetu
        '
        Me.rdoBetubetu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBetubetu.Location = New System.Drawing.Point(16, 156)
        Me.rdoBetubetu.Name = "rdoBetubetu"
        Me.rdoBetubetu.Size = New System.Drawing.Size(32, 16)
        Me.rdoBetubetu.TabIndex = 11
        '
        'rdoToiSonota
        '
        Me.rdoToiSonota.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoToiSonota.Location = New System.Drawing.Point(16, 100)
        Me.rdoToiSonota.Name = "rdoToiSonota"
        Me.rdoToiSonota.Size = New System.Drawing.Size(32, 16)
        Me.rdoToiSonota.TabIndex = 10
        '
        'rdoKougo
        '
        Me.rdoKougo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoKougo.Location = New System.Drawing.Point(16, 36)
        Me.rdoKougo.Name = "rdoKougo"
        Me.rdoKougo.Size = New System.Drawing.Size(32, 16)
        Me.rdoKougo.TabIndex = 9
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pBoxFormat)
        Me.GroupBox4.Controls.Add(Me.lstSelectFormat)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 176)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "用紙サイズ・用紙方向"
        '
        'pBoxFormat
        '
        Me.pBoxFormat.BackColor = System.Drawing.Color.Transparent
        Me.pBoxFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pBoxFormat.Image = CType(resources.GetObject("pBoxFormat.Image"), System.Drawing.Image)
        Me.pBoxFormat.Location = New System.Drawing.Point(136, 32)
        Me.pBoxFormat.Name = "pBoxFormat"
        Me.pBoxFormat.Size = New System.Drawing.Size(100, 100)
        Me.pBoxFormat.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pBoxFormat.TabIndex = 3
        Me.pBoxFormat.TabStop = False
        '
        'lstSelectFormat
        '
        Me.lstSelectFormat.ItemHeight = 12
        Me.lstSelectFormat.Items.AddRange(New Object() {"A4横段組.dot", "A4縦.dot", "A4縦段組.dot", "B4横.dot", "B4横段組.dot", "B4縦.dot", "B4縦段組.dot", "B5横.dot", "B5縦.dot"})
        Me.lstSelectFormat.Location = New System.Drawing.Point(16, 24)
        Me.lstSelectFormat.Name = "lstSelectFormat"
        Me.lstSelectFormat.Size = New System.Drawing.Size(112, 136)
        Me.lstSelectFormat.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Lavender
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(184, 528)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        Me.btnClose.Visible = False
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(512, 352)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(0, 19)
        Me.txtDummy.TabIndex = 7
        '
        'grdTestList
        '
        Me.grdTestList.AllowSorting = False
        Me.grdTestList.DataMember = ""
        Me.grdTestList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTestList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTestList.Location = New System.Drawing.Point(0, 0)
        Me.grdTestList.Name = "grdTestList"
        Me.grdTestList.ReadOnly = True
        Me.grdTestList.Size = New System.Drawing.Size(512, 574)
        Me.grdTestList.TabIndex = 8
        '
        'frmMakeTestWiz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 574)
        Me.Controls.Add(Me.grdTestList)
        Me.Controls.Add(Me.txtDummy)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmMakeTestWiz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "テスト作成画面"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTestList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
