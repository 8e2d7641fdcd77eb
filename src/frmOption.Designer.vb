Option Strict On
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    'Form がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCan As System.Windows.Forms.Button
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIchitaro As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUnitChuu As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUnitDai As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWord As System.Windows.Forms.RadioButton
    Friend WithEvents lstSelectFormat As System.Windows.Forms.ListBox
    Friend WithEvents btnDataDirEdit As System.Windows.Forms.Button
    Friend WithEvents txtDataDir As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pBoxFormat As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lBoxJunjoSample As System.Windows.Forms.ListBox
    Friend WithEvents rdoKougo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoToiSonota As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBetubetu As System.Windows.Forms.RadioButton
    Friend WithEvents picKougo As System.Windows.Forms.PictureBox
    Friend WithEvents picToiSonota As System.Windows.Forms.PictureBox
    Friend WithEvents picBetubetu As System.Windows.Forms.PictureBox
    Friend WithEvents chkInfoExp As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoAns As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoToi As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoTangen As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoBikou As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoBunrui As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoJoken As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoSetumon As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoNendo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoFileNo As System.Windows.Forms.CheckBox
    Friend WithEvents rchJunjoSample As System.Windows.Forms.RichTextBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使って変更できます。  
    'コード エディタは使わないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnDataDirEdit = New System.Windows.Forms.Button()
        Me.txtDataDir = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pBoxFormat = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lstSelectFormat = New System.Windows.Forms.ListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkHistory = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        Me.rdoAuto = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoIchitaro = New System.Windows.Forms.RadioButton()
        Me.rdoWord = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rdoUnitDai = New System.Windows.Forms.RadioButton()
        Me.rdoUnitChuu = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkInfoExp = New System.Windows.Forms.CheckBox()
        Me.chkInfoAns = New System.Windows.Forms.CheckBox()
        Me.chkInfoToi = New System.Windows.Forms.CheckBox()
        Me.chkInfoTangen = New System.Windows.Forms.CheckBox()
        Me.chkInfoBikou = New System.Windows.Forms.CheckBox()
        Me.chkInfoBunrui = New System.Windows.Forms.CheckBox()
        Me.chkInfoJoken = New System.Windows.Forms.CheckBox()
        Me.chkInfoMemo = New System.Windows.Forms.CheckBox()
        Me.chkInfoSetumon = New System.Windows.Forms.CheckBox()
        Me.chkInfoNendo = New System.Windows.Forms.CheckBox()
        Me.chkInfoFileNo = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.picBetubetu = New System.Windows.Forms.PictureBox()
        Me.picToiSonota = New System.Windows.Forms.PictureBox()
        Me.picKougo = New System.Windows.Forms.PictureBox()
        Me.rdoBetubetu = New System.Windows.Forms.RadioButton()
        Me.rdoToiSonota = New System.Windows.Forms.RadioButton()
        Me.rdoKougo = New System.Windows.Forms.RadioButton()
        Me.rchJunjoSample = New System.Windows.Forms.RichTextBox()
        Me.lBoxJunjoSample = New System.Windows.Forms.ListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCan = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(474, 328)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnDataDirEdit)
        Me.TabPage1.Controls.Add(Me.txtDataDir)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(466, 302)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "データフォルダ"
        '
        'btnDataDirEdit
        '
        Me.btnDataDirEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDataDirEdit.Location = New System.Drawing.Point(392, 192)
        Me.btnDataDirEdit.Name = "btnDataDirEdit"
        Me.btnDataDirEdit.Size = New System.Drawing.Size(48, 19)
        Me.btnDataDirEdit.TabIndex = 7
        Me.btnDataDirEdit.Text = "変更"
        '
        'txtDataDir
        '
        Me.txtDataDir.Location = New System.Drawing.Point(32, 192)
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.Size = New System.Drawing.Size(352, 19)
        Me.txtDataDir.TabIndex = 6
        Me.txtDataDir.Text = "C:\LANRILOR\CenterTen\TestDoc"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(32, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(352, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "センターTen 問題データフォルダの場所"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(24, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(400, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "※むやみに設定変更を行うとデータ参照ができなくなりますのでご注意ください。"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(24, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(400, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "※手動コピー＆設定も可能です。詳細はPDFマニュアルや操作方法をご覧ください。"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(40, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(384, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "・センターTen2012以外のデータも同時にテスト作成、編集が可能になります。"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(40, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(384, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "・CD-ROMを必要としません。問題データの書き換えも可能になります。"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "［問題データのインストール］を実行すると次のようなご利用が可能になります。"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(466, 302)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ワープロ・テスト作成"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pBoxFormat)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lstSelectFormat)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(200, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 248)
        Me.GroupBox4.TabIndex = 3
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
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(32, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 48)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "インストール先のTemplateフォルダに追加すれば、オリジナルのテストテンプレートも利用できます。"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkHistory)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(16, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(168, 56)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ヒストリー設定"
        '
        'chkHistory
        '
        Me.chkHistory.Checked = True
        Me.chkHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHistory.Location = New System.Drawing.Point(16, 24)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(128, 16)
        Me.chkHistory.TabIndex = 0
        Me.chkHistory.Text = "ヒストリーに記録"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoManual)
        Me.GroupBox2.Controls.Add(Me.rdoAuto)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 80)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "テスト作成オプション"
        '
        'rdoManual
        '
        Me.rdoManual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoManual.Location = New System.Drawing.Point(16, 48)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(128, 16)
        Me.rdoManual.TabIndex = 1
        Me.rdoManual.Text = "１問ずつ問い合わせ"
        '
        'rdoAuto
        '
        Me.rdoAuto.Checked = True
        Me.rdoAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAuto.Location = New System.Drawing.Point(16, 24)
        Me.rdoAuto.Name = "rdoAuto"
        Me.rdoAuto.Size = New System.Drawing.Size(128, 16)
        Me.rdoAuto.TabIndex = 0
        Me.rdoAuto.TabStop = True
        Me.rdoAuto.Text = "自動作成（標準）"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoIchitaro)
        Me.GroupBox1.Controls.Add(Me.rdoWord)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "使用するワープロソフト"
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
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(466, 302)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "テスト作成詳細"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rdoUnitDai)
        Me.GroupBox9.Controls.Add(Me.rdoUnitChuu)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(176, 80)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "テスト出力単位"
        '
        'rdoUnitDai
        '
        Me.rdoUnitDai.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitDai.Location = New System.Drawing.Point(16, 48)
        Me.rdoUnitDai.Name = "rdoUnitDai"
        Me.rdoUnitDai.Size = New System.Drawing.Size(128, 16)
        Me.rdoUnitDai.TabIndex = 1
        Me.rdoUnitDai.Text = "大設問単位"
        '
        'rdoUnitChuu
        '
        Me.rdoUnitChuu.Checked = True
        Me.rdoUnitChuu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUnitChuu.Location = New System.Drawing.Point(16, 24)
        Me.rdoUnitChuu.Name = "rdoUnitChuu"
        Me.rdoUnitChuu.Size = New System.Drawing.Size(128, 16)
        Me.rdoUnitChuu.TabIndex = 0
        Me.rdoUnitChuu.TabStop = True
        Me.rdoUnitChuu.Text = "中・小設問単位"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.chkInfoExp)
        Me.GroupBox6.Controls.Add(Me.chkInfoAns)
        Me.GroupBox6.Controls.Add(Me.chkInfoToi)
        Me.GroupBox6.Controls.Add(Me.chkInfoTangen)
        Me.GroupBox6.Controls.Add(Me.chkInfoBikou)
        Me.GroupBox6.Controls.Add(Me.chkInfoBunrui)
        Me.GroupBox6.Controls.Add(Me.chkInfoJoken)
        Me.GroupBox6.Controls.Add(Me.chkInfoMemo)
        Me.GroupBox6.Controls.Add(Me.chkInfoSetumon)
        Me.GroupBox6.Controls.Add(Me.chkInfoNendo)
        Me.GroupBox6.Controls.Add(Me.chkInfoFileNo)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(176, 176)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "テスト出力情報"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(74, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(1, 144)
        Me.Label7.TabIndex = 11
        '
        'chkInfoExp
        '
        Me.chkInfoExp.Checked = True
        Me.chkInfoExp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfoExp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoExp.Location = New System.Drawing.Point(16, 66)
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
        Me.chkInfoAns.Location = New System.Drawing.Point(16, 45)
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
        Me.chkInfoToi.Location = New System.Drawing.Point(16, 24)
        Me.chkInfoToi.Name = "chkInfoToi"
        Me.chkInfoToi.Size = New System.Drawing.Size(56, 16)
        Me.chkInfoToi.TabIndex = 8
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
        'chkInfoBikou
        '
        Me.chkInfoBikou.Enabled = False
        Me.chkInfoBikou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInfoBikou.Location = New System.Drawing.Point(16, 150)
        Me.chkInfoBikou.Name = "chkInfoBikou"
        Me.chkInfoBikou.Size = New System.Drawing.Size(48, 16)
        Me.chkInfoBikou.TabIndex = 7
        Me.chkInfoBikou.Text = "備考"
        Me.chkInfoBikou.Visible = False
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
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.picBetubetu)
        Me.GroupBox5.Controls.Add(Me.picToiSonota)
        Me.GroupBox5.Controls.Add(Me.picKougo)
        Me.GroupBox5.Controls.Add(Me.rdoBetubetu)
        Me.GroupBox5.Controls.Add(Me.rdoToiSonota)
        Me.GroupBox5.Controls.Add(Me.rdoKougo)
        Me.GroupBox5.Controls.Add(Me.rchJunjoSample)
        Me.GroupBox5.Controls.Add(Me.lBoxJunjoSample)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(208, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(240, 224)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "テスト出力順序"
        '
        'picBetubetu
        '
        Me.picBetubetu.Image = CType(resources.GetObject("picBetubetu.Image"), System.Drawing.Image)
        Me.picBetubetu.Location = New System.Drawing.Point(40, 152)
        Me.picBetubetu.Name = "picBetubetu"
        Me.picBetubetu.Size = New System.Drawing.Size(91, 47)
        Me.picBetubetu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBetubetu.TabIndex = 8
        Me.picBetubetu.TabStop = False
        '
        'picToiSonota
        '
        Me.picToiSonota.Image = CType(resources.GetObject("picToiSonota.Image"), System.Drawing.Image)
        Me.picToiSonota.Location = New System.Drawing.Point(40, 96)
        Me.picToiSonota.Name = "picToiSonota"
        Me.picToiSonota.Size = New System.Drawing.Size(91, 47)
        Me.picToiSonota.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picToiSonota.TabIndex = 7
        Me.picToiSonota.TabStop = False
        '
        'picKougo
        '
        Me.picKougo.Image = CType(resources.GetObject("picKougo.Image"), System.Drawing.Image)
        Me.picKougo.Location = New System.Drawing.Point(40, 32)
        Me.picKougo.Name = "picKougo"
        Me.picKougo.Size = New System.Drawing.Size(62, 54)
        Me.picKougo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picKougo.TabIndex = 6
        Me.picKougo.TabStop = False
        '
        'rdoBetubetu
        '
        Me.rdoBetubetu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBetubetu.Location = New System.Drawing.Point(16, 168)
        Me.rdoBetubetu.Name = "rdoBetubetu"
        Me.rdoBetubetu.Size = New System.Drawing.Size(32, 16)
        Me.rdoBetubetu.TabIndex = 11
        '
        'rdoToiSonota
        '
        Me.rdoToiSonota.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoToiSonota.Location = New System.Drawing.Point(16, 108)
        Me.rdoToiSonota.Name = "rdoToiSonota"
        Me.rdoToiSonota.Size = New System.Drawing.Size(32, 16)
        Me.rdoToiSonota.TabIndex = 10
        '
        'rdoKougo
        '
        Me.rdoKougo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoKougo.Location = New System.Drawing.Point(16, 48)
        Me.rdoKougo.Name = "rdoKougo"
        Me.rdoKougo.Size = New System.Drawing.Size(32, 16)
        Me.rdoKougo.TabIndex = 9
        '
        'rchJunjoSample
        '
        Me.rchJunjoSample.BackColor = System.Drawing.SystemColors.Window
        Me.rchJunjoSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchJunjoSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.rchJunjoSample.Location = New System.Drawing.Point(144, 40)
        Me.rchJunjoSample.Name = "rchJunjoSample"
        Me.rchJunjoSample.ReadOnly = True
        Me.rchJunjoSample.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rchJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.rchJunjoSample.TabIndex = 9
        Me.rchJunjoSample.Text = ""
        '
        'lBoxJunjoSample
        '
        Me.lBoxJunjoSample.ItemHeight = 12
        Me.lBoxJunjoSample.Items.AddRange(New Object() {"【問題１】", "・・・・・・・・・・", "【解答１】", "・・・・・・・・・・", "【解説１】", "・・・・・・・・・・", "【問題２】", "・・・・・・・・・・", "【解答２】", "・・・・・・・・・・", "【解説２】", "・・・・・・・・・・"})
        Me.lBoxJunjoSample.Location = New System.Drawing.Point(144, 40)
        Me.lBoxJunjoSample.Name = "lBoxJunjoSample"
        Me.lBoxJunjoSample.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lBoxJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.lBoxJunjoSample.TabIndex = 5
        Me.lBoxJunjoSample.Visible = False
        '
        'Label12
        '
        Me.Label12.Enabled = False
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(264, 272)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 16)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "次の問題選択から有効になります。"
        Me.Label12.Visible = False
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(288, 336)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCan
        '
        Me.btnCan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCan.Location = New System.Drawing.Point(376, 336)
        Me.btnCan.Name = "btnCan"
        Me.btnCan.Size = New System.Drawing.Size(72, 24)
        Me.btnCan.TabIndex = 2
        Me.btnCan.Text = "ｷｬﾝｾﾙ"
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 368)
        Me.Controls.Add(Me.btnCan)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pBoxFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToiSonota, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
