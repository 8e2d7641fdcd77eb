Partial Class frmInitSetUp
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel_3 As System.Windows.Forms.Panel
    Friend WithEvents Panel_2 As System.Windows.Forms.Panel
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnForward As System.Windows.Forms.Button
    Friend WithEvents GroupBox_PageBtn As System.Windows.Forms.GroupBox
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUnitChuu As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUnitDai As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents picBetubetu As System.Windows.Forms.PictureBox
    Friend WithEvents picToiSonota As System.Windows.Forms.PictureBox
    Friend WithEvents picKougo As System.Windows.Forms.PictureBox
    Friend WithEvents lBoxJunjoSample As System.Windows.Forms.ListBox
    Friend WithEvents rdoBetubetu As System.Windows.Forms.RadioButton
    Friend WithEvents rdoToiSonota As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKougo As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pBoxFormat As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstSelectFormat As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoIchitaro As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWord As System.Windows.Forms.RadioButton
    Friend WithEvents chkInfoExp As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoAns As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoToi As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoTangen As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoBunrui As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoJoken As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoSetumon As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoNendo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoFileNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoBikou As System.Windows.Forms.CheckBox
    Friend WithEvents rchJunjoSample As System.Windows.Forms.RichTextBox
    Friend WithEvents lblSubjectName1 As System.Windows.Forms.Label
    Friend WithEvents lblSubjectName2 As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInitSetUp))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblSubjectName1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel_3 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoUnitDai = New System.Windows.Forms.RadioButton
        Me.rdoUnitChuu = New System.Windows.Forms.RadioButton
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkHistory = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkInfoExp = New System.Windows.Forms.CheckBox
        Me.chkInfoAns = New System.Windows.Forms.CheckBox
        Me.chkInfoToi = New System.Windows.Forms.CheckBox
        Me.chkInfoTangen = New System.Windows.Forms.CheckBox
        Me.chkInfoBunrui = New System.Windows.Forms.CheckBox
        Me.chkInfoJoken = New System.Windows.Forms.CheckBox
        Me.chkInfoMemo = New System.Windows.Forms.CheckBox
        Me.chkInfoSetumon = New System.Windows.Forms.CheckBox
        Me.chkInfoNendo = New System.Windows.Forms.CheckBox
        Me.chkInfoFileNo = New System.Windows.Forms.CheckBox
        Me.chkInfoBikou = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rchJunjoSample = New System.Windows.Forms.RichTextBox
        Me.picBetubetu = New System.Windows.Forms.PictureBox
        Me.picToiSonota = New System.Windows.Forms.PictureBox
        Me.picKougo = New System.Windows.Forms.PictureBox
        Me.lBoxJunjoSample = New System.Windows.Forms.ListBox
        Me.rdoBetubetu = New System.Windows.Forms.RadioButton
        Me.rdoToiSonota = New System.Windows.Forms.RadioButton
        Me.rdoKougo = New System.Windows.Forms.RadioButton
        Me.Panel_2 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoIchitaro = New System.Windows.Forms.RadioButton
        Me.rdoWord = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.pBoxFormat = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lstSelectFormat = New System.Windows.Forms.ListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel_1 = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel_4 = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox_PageBtn = New System.Windows.Forms.GroupBox
        Me.btnForward = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.lblSubjectName2 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1.SuspendLayout()
        Me.Panel_4.SuspendLayout()
        Me.GroupBox_PageBtn.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(210, 93)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(248, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "センター試験問題データベース"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubjectName1
        '
        Me.lblSubjectName1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSubjectName1.Location = New System.Drawing.Point(248, 40)
        Me.lblSubjectName1.Name = "lblSubjectName1"
        Me.lblSubjectName1.Size = New System.Drawing.Size(176, 16)
        Me.lblSubjectName1.TabIndex = 1
        Me.lblSubjectName1.Text = "センターTen20xx"
        Me.lblSubjectName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(248, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "初期設定"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_3
        '
        Me.Panel_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_3.Controls.Add(Me.GroupBox2)
        Me.Panel_3.Controls.Add(Me.Label21)
        Me.Panel_3.Controls.Add(Me.GroupBox1)
        Me.Panel_3.Controls.Add(Me.GroupBox6)
        Me.Panel_3.Controls.Add(Me.Label6)
        Me.Panel_3.Controls.Add(Me.GroupBox5)
        Me.Panel_3.Location = New System.Drawing.Point(8, 112)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.Size = New System.Drawing.Size(440, 304)
        Me.Panel_3.TabIndex = 5
        Me.Panel_3.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoUnitDai)
        Me.GroupBox2.Controls.Add(Me.rdoUnitChuu)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "テスト出力単位"
        '
        'rdoUnitDai
        '
        Me.rdoUnitDai.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitDai.Location = New System.Drawing.Point(16, 40)
        Me.rdoUnitDai.Name = "rdoUnitDai"
        Me.rdoUnitDai.Size = New System.Drawing.Size(144, 16)
        Me.rdoUnitDai.TabIndex = 1
        Me.rdoUnitDai.Text = "大設問単位"
        '
        'rdoUnitChuu
        '
        Me.rdoUnitChuu.Checked = True
        Me.rdoUnitChuu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitChuu.Location = New System.Drawing.Point(16, 24)
        Me.rdoUnitChuu.Name = "rdoUnitChuu"
        Me.rdoUnitChuu.Size = New System.Drawing.Size(144, 16)
        Me.rdoUnitChuu.TabIndex = 0
        Me.rdoUnitChuu.TabStop = True
        Me.rdoUnitChuu.Text = "中・小設問単位"
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label21.Location = New System.Drawing.Point(392, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 16)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "(3/4)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkHistory)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(200, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 40)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ヒストリー設定"
        '
        'chkHistory
        '
        Me.chkHistory.Checked = True
        Me.chkHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHistory.Location = New System.Drawing.Point(24, 16)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(136, 16)
        Me.chkHistory.TabIndex = 0
        Me.chkHistory.Text = "ヒストリーに記録"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.chkInfoExp)
        Me.GroupBox6.Controls.Add(Me.chkInfoAns)
        Me.GroupBox6.Controls.Add(Me.chkInfoToi)
        Me.GroupBox6.Controls.Add(Me.chkInfoTangen)
        Me.GroupBox6.Controls.Add(Me.chkInfoBunrui)
        Me.GroupBox6.Controls.Add(Me.chkInfoJoken)
        Me.GroupBox6.Controls.Add(Me.chkInfoMemo)
        Me.GroupBox6.Controls.Add(Me.chkInfoSetumon)
        Me.GroupBox6.Controls.Add(Me.chkInfoNendo)
        Me.GroupBox6.Controls.Add(Me.chkInfoFileNo)
        Me.GroupBox6.Controls.Add(Me.chkInfoBikou)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(176, 176)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "テスト出力情報"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(74, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 144)
        Me.Label2.TabIndex = 14
        '
        'chkInfoExp
        '
        Me.chkInfoExp.Checked = True
        Me.chkInfoExp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoExp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoExp.Location = New System.Drawing.Point(16, 66)
        Me.chkInfoExp.Name = "chkInfoExp"
        Me.chkInfoExp.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoExp.TabIndex = 13
        Me.chkInfoExp.Text = "解説"
        '
        'chkInfoAns
        '
        Me.chkInfoAns.Checked = True
        Me.chkInfoAns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoAns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoAns.Location = New System.Drawing.Point(16, 45)
        Me.chkInfoAns.Name = "chkInfoAns"
        Me.chkInfoAns.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoAns.TabIndex = 12
        Me.chkInfoAns.Text = "解答"
        '
        'chkInfoToi
        '
        Me.chkInfoToi.Checked = True
        Me.chkInfoToi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoToi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoToi.Location = New System.Drawing.Point(16, 24)
        Me.chkInfoToi.Name = "chkInfoToi"
        Me.chkInfoToi.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoToi.TabIndex = 11
        Me.chkInfoToi.Text = "問題"
        '
        'chkInfoTangen
        '
        Me.chkInfoTangen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoTangen.Location = New System.Drawing.Point(88, 87)
        Me.chkInfoTangen.Name = "chkInfoTangen"
        Me.chkInfoTangen.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoTangen.TabIndex = 3
        Me.chkInfoTangen.Text = "単元・内容"
        '
        'chkInfoBunrui
        '
        Me.chkInfoBunrui.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoBunrui.Location = New System.Drawing.Point(88, 150)
        Me.chkInfoBunrui.Name = "chkInfoBunrui"
        Me.chkInfoBunrui.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoBunrui.TabIndex = 6
        Me.chkInfoBunrui.Text = "分類１～５"
        '
        'chkInfoJoken
        '
        Me.chkInfoJoken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoJoken.Location = New System.Drawing.Point(88, 129)
        Me.chkInfoJoken.Name = "chkInfoJoken"
        Me.chkInfoJoken.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoJoken.TabIndex = 5
        Me.chkInfoJoken.Text = "検索条件"
        '
        'chkInfoMemo
        '
        Me.chkInfoMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoMemo.Location = New System.Drawing.Point(88, 108)
        Me.chkInfoMemo.Name = "chkInfoMemo"
        Me.chkInfoMemo.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoMemo.TabIndex = 4
        Me.chkInfoMemo.Text = "メモ"
        '
        'chkInfoSetumon
        '
        Me.chkInfoSetumon.Checked = True
        Me.chkInfoSetumon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoSetumon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoSetumon.Location = New System.Drawing.Point(88, 66)
        Me.chkInfoSetumon.Name = "chkInfoSetumon"
        Me.chkInfoSetumon.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoSetumon.TabIndex = 2
        Me.chkInfoSetumon.Text = "設問番号"
        '
        'chkInfoNendo
        '
        Me.chkInfoNendo.Checked = True
        Me.chkInfoNendo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoNendo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoNendo.Location = New System.Drawing.Point(88, 45)
        Me.chkInfoNendo.Name = "chkInfoNendo"
        Me.chkInfoNendo.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoNendo.TabIndex = 1
        Me.chkInfoNendo.Text = "年度・科目"
        '
        'chkInfoFileNo
        '
        Me.chkInfoFileNo.Checked = True
        Me.chkInfoFileNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoFileNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoFileNo.Location = New System.Drawing.Point(88, 24)
        Me.chkInfoFileNo.Name = "chkInfoFileNo"
        Me.chkInfoFileNo.Size = New System.Drawing.Size(80, 16)
        Me.chkInfoFileNo.TabIndex = 0
        Me.chkInfoFileNo.Text = "FileNo"
        '
        'chkInfoBikou
        '
        Me.chkInfoBikou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoBikou.Location = New System.Drawing.Point(16, 150)
        Me.chkInfoBikou.Name = "chkInfoBikou"
        Me.chkInfoBikou.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoBikou.TabIndex = 7
        Me.chkInfoBikou.Text = "備考"
        Me.chkInfoBikou.Visible = False
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "テスト作成設定"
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
        Me.GroupBox5.Location = New System.Drawing.Point(200, 40)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(224, 200)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "テスト出力順序"
        '
        'rchJunjoSample
        '
        Me.rchJunjoSample.BackColor = System.Drawing.SystemColors.Window
        Me.rchJunjoSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchJunjoSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.rchJunjoSample.Location = New System.Drawing.Point(132, 32)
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
        Me.picBetubetu.Location = New System.Drawing.Point(32, 144)
        Me.picBetubetu.Name = "picBetubetu"
        Me.picBetubetu.Size = New System.Drawing.Size(91, 47)
        Me.picBetubetu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBetubetu.TabIndex = 8
        Me.picBetubetu.TabStop = False
        '
        'picToiSonota
        '
        Me.picToiSonota.Image = CType(resources.GetObject("picToiSonota.Image"), System.Drawing.Image)
        Me.picToiSonota.Location = New System.Drawing.Point(32, 88)
        Me.picToiSonota.Name = "picToiSonota"
        Me.picToiSonota.Size = New System.Drawing.Size(91, 47)
        Me.picToiSonota.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picToiSonota.TabIndex = 7
        Me.picToiSonota.TabStop = False
        '
        'picKougo
        '
        Me.picKougo.Image = CType(resources.GetObject("picKougo.Image"), System.Drawing.Image)
        Me.picKougo.Location = New System.Drawing.Point(32, 24)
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
        Me.lBoxJunjoSample.Location = New System.Drawing.Point(132, 32)
        Me.lBoxJunjoSample.Name = "lBoxJunjoSample"
        Me.lBoxJunjoSample.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lBoxJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.lBoxJunjoSample.TabIndex = 5
        Me.lBoxJunjoSample.Visible = False
        '
        'rdoBetubetu
        '
        Me.rdoBetubetu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBetubetu.Location = New System.Drawing.Point(8, 160)
        Me.rdoBetubetu.Name = "rdoBetubetu"
        Me.rdoBetubetu.Size = New System.Drawing.Size(32, 16)
        Me.rdoBetubetu.TabIndex = 11
        '
        'rdoToiSonota
        '
        Me.rdoToiSonota.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoToiSonota.Location = New System.Drawing.Point(8, 100)
        Me.rdoToiSonota.Name = "rdoToiSonota"
        Me.rdoToiSonota.Size = New System.Drawing.Size(32, 16)
        Me.rdoToiSonota.TabIndex = 10
        '
        'rdoKougo
        '
        Me.rdoKougo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoKougo.Location = New System.Drawing.Point(8, 40)
        Me.rdoKougo.Name = "rdoKougo"
        Me.rdoKougo.Size = New System.Drawing.Size(32, 16)
        Me.rdoKougo.TabIndex = 9
        '
        'Panel_2
        '
        Me.Panel_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_2.Controls.Add(Me.GroupBox3)
        Me.Panel_2.Controls.Add(Me.GroupBox4)
        Me.Panel_2.Controls.Add(Me.Label19)
        Me.Panel_2.Controls.Add(Me.Label7)
        Me.Panel_2.Location = New System.Drawing.Point(8, 112)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.Size = New System.Drawing.Size(440, 304)
        Me.Panel_2.TabIndex = 4
        Me.Panel_2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoIchitaro)
        Me.GroupBox3.Controls.Add(Me.rdoWord)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(160, 80)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "使用するワープロソフト"
        '
        'rdoIchitaro
        '
        Me.rdoIchitaro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIchitaro.Location = New System.Drawing.Point(16, 48)
        Me.rdoIchitaro.Name = "rdoIchitaro"
        Me.rdoIchitaro.Size = New System.Drawing.Size(128, 16)
        Me.rdoIchitaro.TabIndex = 1
        Me.rdoIchitaro.Text = "一太郎 10以上"
        '
        'rdoWord
        '
        Me.rdoWord.Checked = True
        Me.rdoWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoWord.Location = New System.Drawing.Point(16, 24)
        Me.rdoWord.Name = "rdoWord"
        Me.rdoWord.Size = New System.Drawing.Size(128, 16)
        Me.rdoWord.TabIndex = 0
        Me.rdoWord.TabStop = True
        Me.rdoWord.Text = "MS-Word 97以上"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pBoxFormat)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.lstSelectFormat)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(176, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 248)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "用紙サイズ・用紙方向"
        '
        'pBoxFormat
        '
        Me.pBoxFormat.BackColor = System.Drawing.Color.Transparent
        Me.pBoxFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pBoxFormat.Image = CType(resources.GetObject("pBoxFormat.Image"), System.Drawing.Image)
        Me.pBoxFormat.Location = New System.Drawing.Point(136, 48)
        Me.pBoxFormat.Name = "pBoxFormat"
        Me.pBoxFormat.Size = New System.Drawing.Size(100, 100)
        Me.pBoxFormat.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pBoxFormat.TabIndex = 3
        Me.pBoxFormat.TabStop = False
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 48)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "インストール先のTemplateフォルダに追加すれば、オリジナルのテストテンプレートも利用できます。"
        '
        'lstSelectFormat
        '
        Me.lstSelectFormat.ItemHeight = 12
        Me.lstSelectFormat.Items.AddRange(New Object() {"A4横段組.dot", "A4縦.dot", "A4縦段組.dot", "B4横.dot", "B4横段組.dot", "B4縦.dot", "B4縦段組.dot", "B5横.dot", "B5縦.dot"})
        Me.lstSelectFormat.Location = New System.Drawing.Point(16, 40)
        Me.lstSelectFormat.Name = "lstSelectFormat"
        Me.lstSelectFormat.Size = New System.Drawing.Size(112, 136)
        Me.lstSelectFormat.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(16, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "テストテンプレート"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label19
        '
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label19.Location = New System.Drawing.Point(392, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "(2/4)"
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 24)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "ワープロ・テンプレート設定"
        '
        'Panel_1
        '
        Me.Panel_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_1.Controls.Add(Me.Label20)
        Me.Panel_1.Controls.Add(Me.Label11)
        Me.Panel_1.Controls.Add(Me.Label9)
        Me.Panel_1.Controls.Add(Me.Label8)
        Me.Panel_1.Location = New System.Drawing.Point(8, 112)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(440, 304)
        Me.Panel_1.TabIndex = 3
        Me.Panel_1.Visible = False
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label20.Location = New System.Drawing.Point(392, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "(1/4)"
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(24, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(288, 16)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "[次へ]をクリックしてください。"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(24, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(288, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "はじめての起動ですので、初期設定を行います。"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "初期設定"
        '
        'Panel_4
        '
        Me.Panel_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_4.Controls.Add(Me.Label22)
        Me.Panel_4.Controls.Add(Me.Label17)
        Me.Panel_4.Controls.Add(Me.Label12)
        Me.Panel_4.Controls.Add(Me.Label15)
        Me.Panel_4.Controls.Add(Me.Label16)
        Me.Panel_4.Location = New System.Drawing.Point(8, 112)
        Me.Panel_4.Name = "Panel_4"
        Me.Panel_4.Size = New System.Drawing.Size(440, 304)
        Me.Panel_4.TabIndex = 6
        Me.Panel_4.Visible = False
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label22.Location = New System.Drawing.Point(392, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 16)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "(4/4)"
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(24, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(288, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "メニューの「ツール」→「オプション」を選んでください。"
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(24, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(288, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "後から設定を変更することもできます。"
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(24, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(288, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "ここまでの設定でよろしければ[完了]をクリックしてください。"
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 24)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "設定終了"
        '
        'GroupBox_PageBtn
        '
        Me.GroupBox_PageBtn.Controls.Add(Me.btnForward)
        Me.GroupBox_PageBtn.Controls.Add(Me.btnBack)
        Me.GroupBox_PageBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox_PageBtn.Location = New System.Drawing.Point(280, 422)
        Me.GroupBox_PageBtn.Name = "GroupBox_PageBtn"
        Me.GroupBox_PageBtn.Size = New System.Drawing.Size(168, 44)
        Me.GroupBox_PageBtn.TabIndex = 7
        Me.GroupBox_PageBtn.TabStop = False
        '
        'btnForward
        '
        Me.btnForward.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnForward.Location = New System.Drawing.Point(96, 13)
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Size = New System.Drawing.Size(56, 24)
        Me.btnForward.TabIndex = 1
        Me.btnForward.Text = "次へ"
        '
        'btnBack
        '
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(16, 13)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(56, 24)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = "戻る"
        '
        'lblSubjectName2
        '
        Me.lblSubjectName2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSubjectName2.Location = New System.Drawing.Point(224, 56)
        Me.lblSubjectName2.Name = "lblSubjectName2"
        Me.lblSubjectName2.Size = New System.Drawing.Size(224, 29)
        Me.lblSubjectName2.TabIndex = 8
        Me.lblSubjectName2.Text = "科目"
        Me.lblSubjectName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmInitSetUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 474)
        Me.Controls.Add(Me.lblSubjectName2)
        Me.Controls.Add(Me.GroupBox_PageBtn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblSubjectName1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel_4)
        Me.Controls.Add(Me.Panel_1)
        Me.Controls.Add(Me.Panel_2)
        Me.Controls.Add(Me.Panel_3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInitSetUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期設定"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_4.ResumeLayout(False)
        Me.GroupBox_PageBtn.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
