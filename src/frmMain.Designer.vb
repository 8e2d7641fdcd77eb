Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'この手順は、Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って修正しないでください。
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("日付", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("日付", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("履歴", New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6})
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem()
        Me.MenuFOpenPDF = New System.Windows.Forms.MenuItem()
        Me.MenuFOpenWord = New System.Windows.Forms.MenuItem()
        Me.MenuFOpenIchitaro = New System.Windows.Forms.MenuItem()
        Me.MenuFOpenText = New System.Windows.Forms.MenuItem()
        Me.MenuFOpenLib = New System.Windows.Forms.MenuItem()
        Me.MenuItem29 = New System.Windows.Forms.MenuItem()
        Me.MenuExit = New System.Windows.Forms.MenuItem()
        Me.MenuView = New System.Windows.Forms.MenuItem()
        Me.MenuEOpenSound = New System.Windows.Forms.MenuItem()
        Me.MenuEEditPDF = New System.Windows.Forms.MenuItem()
        Me.MenuEEditText = New System.Windows.Forms.MenuItem()
        Me.MenuEEditDoc = New System.Windows.Forms.MenuItem()
        Me.MenuEEditDocTan = New System.Windows.Forms.MenuItem()
        Me.MenuEEditAns = New System.Windows.Forms.MenuItem()
        Me.MenuEEditExp = New System.Windows.Forms.MenuItem()
        Me.MenuEEditInfo = New System.Windows.Forms.MenuItem()
        Me.MenuItem31 = New System.Windows.Forms.MenuItem()
        Me.MenuEPreview = New System.Windows.Forms.MenuItem()
        Me.MenuEMaxMin = New System.Windows.Forms.MenuItem()
        Me.MenuTool = New System.Windows.Forms.MenuItem()
        Me.MenuTMakeTest = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.MenuTInstData = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuTHistoryImp = New System.Windows.Forms.MenuItem()
        Me.MenuTHistoryExp = New System.Windows.Forms.MenuItem()
        Me.MenuTResultExp = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuTOption = New System.Windows.Forms.MenuItem()
        Me.MenuHelp = New System.Windows.Forms.MenuItem()
        Me.MenuHAtFirst = New System.Windows.Forms.MenuItem()
        Me.MenuHTut = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.MenuHPDFManual = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.MenuHSystemInfo = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuHVersion = New System.Windows.Forms.MenuItem()
        Me.PanelToolBar = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PanelLeftBtm = New System.Windows.Forms.Panel()
        Me.tvHistory = New System.Windows.Forms.TreeView()
        Me.ContextMenu_TreeView = New System.Windows.Forms.ContextMenu()
        Me.conMenuTrVw_Kakunou = New System.Windows.Forms.MenuItem()
        Me.conMenuTrVw_DeleteNode = New System.Windows.Forms.MenuItem()
        Me.conMenuTrVw_NameChg = New System.Windows.Forms.MenuItem()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnInpHistry = New System.Windows.Forms.Button()
        Me.btnExpHistry = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TabCtrKensakuJoken = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnJKKatei3 = New System.Windows.Forms.Button()
        Me.btnJKKamoku4 = New System.Windows.Forms.Button()
        Me.btnJKKamoku2 = New System.Windows.Forms.Button()
        Me.btnJKKamoku3 = New System.Windows.Forms.Button()
        Me.btnJKKamoku1 = New System.Windows.Forms.Button()
        Me.lblJKKamoku = New System.Windows.Forms.Label()
        Me.btnJKMemo2 = New System.Windows.Forms.Button()
        Me.btnJKMemo1 = New System.Windows.Forms.Button()
        Me.lblJKMemo = New System.Windows.Forms.Label()
        Me.btnJKShiken2 = New System.Windows.Forms.Button()
        Me.btnJKShiken1 = New System.Windows.Forms.Button()
        Me.lblJKShiken = New System.Windows.Forms.Label()
        Me.btnJKKatei2 = New System.Windows.Forms.Button()
        Me.btnJKKatei1 = New System.Windows.Forms.Button()
        Me.lblJKKatei = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblMondaiNaiyouTips = New System.Windows.Forms.Label()
        Me.lboxJKDaibunrui = New System.Windows.Forms.ListBox()
        Me.lboxJKCyubunrui = New System.Windows.Forms.ListBox()
        Me.lboxJKSyoubunrui = New System.Windows.Forms.ListBox()
        Me.lblJKMondaiNaiyouNot = New System.Windows.Forms.Label()
        Me.chkJKMondaiNaiyouNot = New System.Windows.Forms.CheckBox()
        Me.btnJKMondaiNaiyoExec = New System.Windows.Forms.Button()
        Me.cmbJKShobunrui = New System.Windows.Forms.ComboBox()
        Me.lblJKShobunrui = New System.Windows.Forms.Label()
        Me.cmbJKChubunrui = New System.Windows.Forms.ComboBox()
        Me.lblJKChubunrui = New System.Windows.Forms.Label()
        Me.cmbJKDaibunrui = New System.Windows.Forms.ComboBox()
        Me.lblJKDaibunrui = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkJKNendo2012 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2011 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2010 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2009 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2008 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2007 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2006 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1987 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1988 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1989 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1990 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1991 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1992 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1993 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1994 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1995 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1996 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1997 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1998 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo1999 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2000 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2001 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2002 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2003 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2004 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2005 = New System.Windows.Forms.CheckBox()
        Me.btnJKNendoExec = New System.Windows.Forms.Button()
        Me.btnJKNendoAllOff = New System.Windows.Forms.Button()
        Me.btnJKNendoAllOn = New System.Windows.Forms.Button()
        Me.splLeftMid = New System.Windows.Forms.Splitter()
        Me.PanelLeftTop = New System.Windows.Forms.Panel()
        Me.btnGoHelp = New System.Windows.Forms.Button()
        Me.gboxKensakuTaisyou = New System.Windows.Forms.GroupBox()
        Me.rdoBunrui = New System.Windows.Forms.RadioButton()
        Me.rdoMondai = New System.Windows.Forms.RadioButton()
        Me.rdoMemo = New System.Windows.Forms.RadioButton()
        Me.gboxListJunjo = New System.Windows.Forms.GroupBox()
        Me.rdo50OnJun = New System.Windows.Forms.RadioButton()
        Me.rdoHidukeJun = New System.Windows.Forms.RadioButton()
        Me.cboFreeWord = New System.Windows.Forms.ComboBox()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnJKBack2 = New System.Windows.Forms.Button()
        Me.btnClearJoken2 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.splLeft = New System.Windows.Forms.Splitter()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelRightBtm = New System.Windows.Forms.Panel()
        Me.btnLockKaniHyouji = New System.Windows.Forms.Button()
        Me.btnSizeKaniHyouji = New System.Windows.Forms.Button()
        Me.TabCtrPreview = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnLockBikou = New System.Windows.Forms.Button()
        Me.lblMdsiBunrui3 = New System.Windows.Forms.Label()
        Me.txtBunrui2 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui2 = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui5 = New System.Windows.Forms.Label()
        Me.txtBunrui1 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui1 = New System.Windows.Forms.Label()
        Me.txtBunrui5 = New System.Windows.Forms.TextBox()
        Me.txtBunrui4 = New System.Windows.Forms.TextBox()
        Me.txtBunrui3 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui4 = New System.Windows.Forms.Label()
        Me.txtBikou = New System.Windows.Forms.TextBox()
        Me.lblBikou = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnLockMemo = New System.Windows.Forms.Button()
        Me.lblCopyright2 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.lblTitleSetsumon = New System.Windows.Forms.Label()
        Me.lblTitleMondaiNaiyou = New System.Windows.Forms.Label()
        Me.lblTitleFileNo = New System.Windows.Forms.Label()
        Me.txtFileNo = New System.Windows.Forms.TextBox()
        Me.txtSetsumon = New System.Windows.Forms.TextBox()
        Me.txtMondaiNaiyou = New System.Windows.Forms.TextBox()
        Me.txtKaniHyouji = New RichTextBoxExLib.clsRichTextBoxEx()
        Me.ContextMenu_KaniHyouji = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conMenuKaniHyouji_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMenuKaniHyouji_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMenuKaniHyouji_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtPreTitle = New System.Windows.Forms.TextBox()
        Me.lblTitleKanihyouji = New System.Windows.Forms.Label()
        Me.PanelRightTop = New System.Windows.Forms.Panel()
        Me.btnListenSound = New System.Windows.Forms.Button()
        Me.btnShowPDF = New System.Windows.Forms.Button()
        Me.btnShowText = New System.Windows.Forms.Button()
        Me.btnShowWpAppAll = New System.Windows.Forms.Button()
        Me.btnShowWpApp = New System.Windows.Forms.Button()
        Me.btnShowWpAppAns = New System.Windows.Forms.Button()
        Me.btnShowWpAppExp = New System.Windows.Forms.Button()
        Me.btnShowInfo = New System.Windows.Forms.Button()
        Me.imgLockText = New System.Windows.Forms.ImageList(Me.components)
        Me.imgSizeKaniHyouji = New System.Windows.Forms.ImageList(Me.components)
        Me.imgListenSound = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowPDF = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowText = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpAppAll = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpApp = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpAppAns = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpAppExp = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowInfo = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMid = New System.Windows.Forms.Panel()
        Me.PanelMidBtm = New System.Windows.Forms.Panel()
        Me.grdWel = New DataGridExLib.clsDataGridEx()
        Me.ContextMenu_Wel = New System.Windows.Forms.ContextMenu()
        Me.conMenuWel_TrayDel = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_PDF = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_Text = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_WpAll = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_WpTan = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_WpAns = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_WpExp = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_Info = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_AllCheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuWel_AllCheckOff = New System.Windows.Forms.MenuItem()
        Me.PanelWel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnMakeTest = New System.Windows.Forms.Button()
        Me.btnWelClear = New System.Windows.Forms.Button()
        Me.txtDummy = New System.Windows.Forms.TextBox()
        Me.splMidMid = New System.Windows.Forms.Splitter()
        Me.PanelMidTop = New System.Windows.Forms.Panel()
        Me.grdResult = New DataGridExLib.clsDataGridEx()
        Me.ContextMenu_Result = New System.Windows.Forms.ContextMenu()
        Me.conMenuResult_TrayIn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_CheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_CheckOff = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_PDF = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_Text = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpAll = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpTan = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpAns = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpExp = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_Info = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_AllCheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_AllCheckOff = New System.Windows.Forms.MenuItem()
        Me.PanelResult = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnExpResult = New System.Windows.Forms.Button()
        Me.btnPutTray = New System.Windows.Forms.Button()
        Me.btnAllChecked = New System.Windows.Forms.Button()
        Me.btnAllUnChecked = New System.Windows.Forms.Button()
        Me.splMidTop = New System.Windows.Forms.Splitter()
        Me.PanelRecord = New System.Windows.Forms.Panel()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.lblPerRecords = New System.Windows.Forms.Label()
        Me.btnMoveLast = New System.Windows.Forms.Button()
        Me.btnMoveNext = New System.Windows.Forms.Button()
        Me.txtRecCount = New System.Windows.Forms.TextBox()
        Me.btnMovePrev = New System.Windows.Forms.Button()
        Me.btnMoveFirst = New System.Windows.Forms.Button()
        Me.PanelSearchTreeBase = New System.Windows.Forms.Panel()
        Me.PanelSTBottom = New System.Windows.Forms.Panel()
        Me.grdSearchTree = New SearchTreeLib.SearchTree()
        Me.PanelSTTop = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnJKBack = New System.Windows.Forms.Button()
        Me.btnJKForward = New System.Windows.Forms.Button()
        Me.btnClearJoken = New System.Windows.Forms.Button()
        Me.PanelPreviewControl = New System.Windows.Forms.Panel()
        Me.btnPreviewControl = New System.Windows.Forms.Button()
        Me.imgPreviewControl = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Timers.Timer()
        Me.PanelLeft.SuspendLayout()
        Me.PanelLeftBtm.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCtrKensakuJoken.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PanelLeftTop.SuspendLayout()
        Me.gboxKensakuTaisyou.SuspendLayout()
        Me.gboxListJunjo.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRight.SuspendLayout()
        Me.PanelRightBtm.SuspendLayout()
        Me.TabCtrPreview.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.ContextMenu_KaniHyouji.SuspendLayout()
        Me.PanelRightTop.SuspendLayout()
        Me.PanelMid.SuspendLayout()
        Me.PanelMidBtm.SuspendLayout()
        CType(Me.grdWel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMidTop.SuspendLayout()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelResult.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRecord.SuspendLayout()
        Me.PanelSearchTreeBase.SuspendLayout()
        Me.PanelSTBottom.SuspendLayout()
        CType(Me.grdSearchTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSTTop.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreviewControl.SuspendLayout()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuView, Me.MenuTool, Me.MenuHelp})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFOpenPDF, Me.MenuFOpenWord, Me.MenuFOpenIchitaro, Me.MenuFOpenText, Me.MenuFOpenLib, Me.MenuItem29, Me.MenuExit})
        Me.MenuFile.Text = "ファイル(&F)"
        '
        'MenuFOpenPDF
        '
        Me.MenuFOpenPDF.Index = 0
        Me.MenuFOpenPDF.Text = "PDFを開く(&P)"
        '
        'MenuFOpenWord
        '
        Me.MenuFOpenWord.Index = 1
        Me.MenuFOpenWord.Text = "Wordを開く(&W)"
        '
        'MenuFOpenIchitaro
        '
        Me.MenuFOpenIchitaro.Index = 2
        Me.MenuFOpenIchitaro.Text = "一太郎を開く(&I)"
        '
        'MenuFOpenText
        '
        Me.MenuFOpenText.Index = 3
        Me.MenuFOpenText.Text = "テキストを開く(&T)"
        '
        'MenuFOpenLib
        '
        Me.MenuFOpenLib.Index = 4
        Me.MenuFOpenLib.Text = "ライブラリを開く(&L)"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 5
        Me.MenuItem29.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 6
        Me.MenuExit.Text = "終了(&X)"
        '
        'MenuView
        '
        Me.MenuView.Index = 1
        Me.MenuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEOpenSound, Me.MenuEEditPDF, Me.MenuEEditText, Me.MenuEEditDoc, Me.MenuEEditDocTan, Me.MenuEEditAns, Me.MenuEEditExp, Me.MenuEEditInfo, Me.MenuItem31, Me.MenuEPreview, Me.MenuEMaxMin})
        Me.MenuView.Text = "表示/編集(&E)"
        '
        'MenuEOpenSound
        '
        Me.MenuEOpenSound.Index = 0
        Me.MenuEOpenSound.Text = "音声再生(&M)"
        '
        'MenuEEditPDF
        '
        Me.MenuEEditPDF.Index = 1
        Me.MenuEEditPDF.Text = "PDF表示(&P)"
        '
        'MenuEEditText
        '
        Me.MenuEEditText.Index = 2
        Me.MenuEEditText.Text = "テキスト表示(&T)"
        '
        'MenuEEditDoc
        '
        Me.MenuEEditDoc.Index = 3
        Me.MenuEEditDoc.Text = "ワープロ全問表示(&A)"
        '
        'MenuEEditDocTan
        '
        Me.MenuEEditDocTan.Index = 4
        Me.MenuEEditDocTan.Text = "ワープロ単問表示(&S)"
        '
        'MenuEEditAns
        '
        Me.MenuEEditAns.Index = 5
        Me.MenuEEditAns.Text = "ワープロ解答表示(&K)"
        '
        'MenuEEditExp
        '
        Me.MenuEEditExp.Index = 6
        Me.MenuEEditExp.Text = "ワープロ解説表示(&C)"
        '
        'MenuEEditInfo
        '
        Me.MenuEEditInfo.Index = 7
        Me.MenuEEditInfo.Text = "分析表示(&I)"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 8
        Me.MenuItem31.Text = "-"
        '
        'MenuEPreview
        '
        Me.MenuEPreview.Index = 9
        Me.MenuEPreview.Text = "プレビュー(&V)"
        '
        'MenuEMaxMin
        '
        Me.MenuEMaxMin.Index = 10
        Me.MenuEMaxMin.Text = "簡易表示拡大縮小(&D)"
        '
        'MenuTool
        '
        Me.MenuTool.Index = 2
        Me.MenuTool.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTMakeTest, Me.MenuItem18, Me.MenuTInstData, Me.MenuItem1, Me.MenuTHistoryImp, Me.MenuTHistoryExp, Me.MenuTResultExp, Me.MenuItem3, Me.MenuTOption})
        Me.MenuTool.Text = "ツール(&T)"
        '
        'MenuTMakeTest
        '
        Me.MenuTMakeTest.Index = 0
        Me.MenuTMakeTest.Text = "テスト作成(&M)"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 1
        Me.MenuItem18.Text = "-"
        '
        'MenuTInstData
        '
        Me.MenuTInstData.Index = 2
        Me.MenuTInstData.Text = "問題データのインストール(&C)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MenuTHistoryImp
        '
        Me.MenuTHistoryImp.Index = 4
        Me.MenuTHistoryImp.Text = "ヒストリーのインポート"
        '
        'MenuTHistoryExp
        '
        Me.MenuTHistoryExp.Index = 5
        Me.MenuTHistoryExp.Text = "ヒストリーのエクスポート"
        '
        'MenuTResultExp
        '
        Me.MenuTResultExp.Index = 6
        Me.MenuTResultExp.Text = "検索結果のエクスポート"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'MenuTOption
        '
        Me.MenuTOption.Index = 8
        Me.MenuTOption.Text = "オプション(&O)"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 3
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuHAtFirst, Me.MenuHTut, Me.MenuItem24, Me.MenuHPDFManual, Me.MenuItem26, Me.MenuHSystemInfo, Me.MenuItem4, Me.MenuHVersion})
        Me.MenuHelp.Text = "ヘルプ(&H)"
        '
        'MenuHAtFirst
        '
        Me.MenuHAtFirst.Index = 0
        Me.MenuHAtFirst.Text = "はじめに(&F)"
        '
        'MenuHTut
        '
        Me.MenuHTut.Index = 1
        Me.MenuHTut.Text = "操作方法(&C)"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 2
        Me.MenuItem24.Text = "-"
        '
        'MenuHPDFManual
        '
        Me.MenuHPDFManual.Index = 3
        Me.MenuHPDFManual.Text = "PDFマニュアル(&P)"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 4
        Me.MenuItem26.Text = "-"
        '
        'MenuHSystemInfo
        '
        Me.MenuHSystemInfo.Index = 5
        Me.MenuHSystemInfo.Text = "システム情報(&I)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "-"
        '
        'MenuHVersion
        '
        Me.MenuHVersion.Index = 7
        Me.MenuHVersion.Text = "バージョン情報(&A)"
        '
        'PanelToolBar
        '
        Me.PanelToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolBar.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolBar.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelToolBar.Name = "PanelToolBar"
        Me.PanelToolBar.Size = New System.Drawing.Size(984, 0)
        Me.PanelToolBar.TabIndex = 1
        Me.PanelToolBar.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Enabled = False
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Margin = New System.Windows.Forms.Padding(2)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(984, 1)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 595)
        Me.StatusBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(984, 12)
        Me.StatusBar1.TabIndex = 3
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.PanelLeftBtm)
        Me.PanelLeft.Controls.Add(Me.splLeftMid)
        Me.PanelLeft.Controls.Add(Me.PanelLeftTop)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 1)
        Me.PanelLeft.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(226, 594)
        Me.PanelLeft.TabIndex = 4
        '
        'PanelLeftBtm
        '
        Me.PanelLeftBtm.Controls.Add(Me.tvHistory)
        Me.PanelLeftBtm.Controls.Add(Me.Panel6)
        Me.PanelLeftBtm.Controls.Add(Me.TabCtrKensakuJoken)
        Me.PanelLeftBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeftBtm.Location = New System.Drawing.Point(0, 133)
        Me.PanelLeftBtm.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelLeftBtm.Name = "PanelLeftBtm"
        Me.PanelLeftBtm.Size = New System.Drawing.Size(226, 461)
        Me.PanelLeftBtm.TabIndex = 2
        '
        'tvHistory
        '
        Me.tvHistory.ContextMenu = Me.ContextMenu_TreeView
        Me.tvHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.tvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHistory.HotTracking = True
        Me.tvHistory.Location = New System.Drawing.Point(0, 325)
        Me.tvHistory.Margin = New System.Windows.Forms.Padding(2)
        Me.tvHistory.Name = "tvHistory"
        TreeNode1.Name = ""
        TreeNode1.Text = "コード/年度/大学"
        TreeNode2.Name = ""
        TreeNode2.Text = "コード/年度/大学"
        TreeNode3.Name = ""
        TreeNode3.Text = "日付"
        TreeNode4.Name = ""
        TreeNode4.Text = "コード/年度/大学"
        TreeNode5.Name = ""
        TreeNode5.Text = "コード/年度/大学"
        TreeNode6.Name = ""
        TreeNode6.Text = "日付"
        TreeNode7.Name = ""
        TreeNode7.Text = "履歴"
        Me.tvHistory.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7})
        Me.tvHistory.Scrollable = False
        Me.tvHistory.Size = New System.Drawing.Size(226, 136)
        Me.tvHistory.TabIndex = 71
        '
        'ContextMenu_TreeView
        '
        Me.ContextMenu_TreeView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuTrVw_Kakunou, Me.conMenuTrVw_DeleteNode, Me.conMenuTrVw_NameChg})
        '
        'conMenuTrVw_Kakunou
        '
        Me.conMenuTrVw_Kakunou.Index = 0
        Me.conMenuTrVw_Kakunou.Text = "テストトレイに格納(&E)"
        '
        'conMenuTrVw_DeleteNode
        '
        Me.conMenuTrVw_DeleteNode.Index = 1
        Me.conMenuTrVw_DeleteNode.Text = "削除(&D)"
        '
        'conMenuTrVw_NameChg
        '
        Me.conMenuTrVw_NameChg.Index = 2
        Me.conMenuTrVw_NameChg.Text = "名前を変更(&C)"
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.btnInpHistry)
        Me.Panel6.Controls.Add(Me.btnExpHistry)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 301)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(226, 24)
        Me.Panel6.TabIndex = 13
        '
        'btnInpHistry
        '
        Me.btnInpHistry.BackColor = System.Drawing.Color.Transparent
        Me.btnInpHistry.BackgroundImage = CType(resources.GetObject("btnInpHistry.BackgroundImage"), System.Drawing.Image)
        Me.btnInpHistry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInpHistry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInpHistry.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInpHistry.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnInpHistry.Location = New System.Drawing.Point(142, 0)
        Me.btnInpHistry.Margin = New System.Windows.Forms.Padding(2)
        Me.btnInpHistry.Name = "btnInpHistry"
        Me.btnInpHistry.Size = New System.Drawing.Size(40, 20)
        Me.btnInpHistry.TabIndex = 14
        Me.btnInpHistry.UseVisualStyleBackColor = False
        '
        'btnExpHistry
        '
        Me.btnExpHistry.BackColor = System.Drawing.Color.Transparent
        Me.btnExpHistry.BackgroundImage = CType(resources.GetObject("btnExpHistry.BackgroundImage"), System.Drawing.Image)
        Me.btnExpHistry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpHistry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExpHistry.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExpHistry.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExpHistry.Location = New System.Drawing.Point(182, 0)
        Me.btnExpHistry.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExpHistry.Name = "btnExpHistry"
        Me.btnExpHistry.Size = New System.Drawing.Size(40, 20)
        Me.btnExpHistry.TabIndex = 13
        Me.btnExpHistry.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox5.TabIndex = 12
        Me.PictureBox5.TabStop = False
        '
        'TabCtrKensakuJoken
        '
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage1)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage2)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage3)
        Me.TabCtrKensakuJoken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabCtrKensakuJoken.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabCtrKensakuJoken.HotTrack = True
        Me.TabCtrKensakuJoken.ItemSize = New System.Drawing.Size(74, 22)
        Me.TabCtrKensakuJoken.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrKensakuJoken.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCtrKensakuJoken.Name = "TabCtrKensakuJoken"
        Me.TabCtrKensakuJoken.SelectedIndex = 0
        Me.TabCtrKensakuJoken.Size = New System.Drawing.Size(226, 301)
        Me.TabCtrKensakuJoken.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabCtrKensakuJoken.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gray
        Me.TabPage1.Controls.Add(Me.btnJKKatei3)
        Me.TabPage1.Controls.Add(Me.btnJKKamoku4)
        Me.TabPage1.Controls.Add(Me.btnJKKamoku2)
        Me.TabPage1.Controls.Add(Me.btnJKKamoku3)
        Me.TabPage1.Controls.Add(Me.btnJKKamoku1)
        Me.TabPage1.Controls.Add(Me.lblJKKamoku)
        Me.TabPage1.Controls.Add(Me.btnJKMemo2)
        Me.TabPage1.Controls.Add(Me.btnJKMemo1)
        Me.TabPage1.Controls.Add(Me.lblJKMemo)
        Me.TabPage1.Controls.Add(Me.btnJKShiken2)
        Me.TabPage1.Controls.Add(Me.btnJKShiken1)
        Me.TabPage1.Controls.Add(Me.lblJKShiken)
        Me.TabPage1.Controls.Add(Me.btnJKKatei2)
        Me.TabPage1.Controls.Add(Me.btnJKKatei1)
        Me.TabPage1.Controls.Add(Me.lblJKKatei)
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(218, 271)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本検索"
        '
        'btnJKKatei3
        '
        Me.btnJKKatei3.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKatei3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKatei3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKatei3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKatei3.Location = New System.Drawing.Point(50, 136)
        Me.btnJKKatei3.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKatei3.Name = "btnJKKatei3"
        Me.btnJKKatei3.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKatei3.TabIndex = 38
        Me.btnJKKatei3.Text = "～1996"
        Me.btnJKKatei3.UseVisualStyleBackColor = False
        '
        'btnJKKamoku4
        '
        Me.btnJKKamoku4.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKamoku4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKamoku4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKamoku4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKamoku4.Location = New System.Drawing.Point(134, 40)
        Me.btnJKKamoku4.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKamoku4.Name = "btnJKKamoku4"
        Me.btnJKKamoku4.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKamoku4.TabIndex = 37
        Me.btnJKKamoku4.Text = "数学Ⅱ･Ｂ"
        Me.btnJKKamoku4.UseVisualStyleBackColor = False
        '
        'btnJKKamoku2
        '
        Me.btnJKKamoku2.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKamoku2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKamoku2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKamoku2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKamoku2.Location = New System.Drawing.Point(134, 12)
        Me.btnJKKamoku2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKamoku2.Name = "btnJKKamoku2"
        Me.btnJKKamoku2.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKamoku2.TabIndex = 36
        Me.btnJKKamoku2.Text = "数学Ⅱ"
        Me.btnJKKamoku2.UseVisualStyleBackColor = False
        '
        'btnJKKamoku3
        '
        Me.btnJKKamoku3.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKamoku3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKamoku3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKamoku3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKamoku3.Location = New System.Drawing.Point(50, 40)
        Me.btnJKKamoku3.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKamoku3.Name = "btnJKKamoku3"
        Me.btnJKKamoku3.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKamoku3.TabIndex = 35
        Me.btnJKKamoku3.Text = "数学Ⅰ･Ａ"
        Me.btnJKKamoku3.UseVisualStyleBackColor = False
        '
        'btnJKKamoku1
        '
        Me.btnJKKamoku1.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKamoku1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKamoku1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKamoku1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKamoku1.Location = New System.Drawing.Point(50, 12)
        Me.btnJKKamoku1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKamoku1.Name = "btnJKKamoku1"
        Me.btnJKKamoku1.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKamoku1.TabIndex = 34
        Me.btnJKKamoku1.Text = "数学Ⅰ"
        Me.btnJKKamoku1.UseVisualStyleBackColor = False
        '
        'lblJKKamoku
        '
        Me.lblJKKamoku.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKKamoku.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJKKamoku.ForeColor = System.Drawing.Color.White
        Me.lblJKKamoku.Location = New System.Drawing.Point(8, 16)
        Me.lblJKKamoku.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKKamoku.Name = "lblJKKamoku"
        Me.lblJKKamoku.Size = New System.Drawing.Size(34, 16)
        Me.lblJKKamoku.TabIndex = 33
        Me.lblJKKamoku.Text = "科目"
        Me.lblJKKamoku.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnJKMemo2
        '
        Me.btnJKMemo2.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKMemo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKMemo2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKMemo2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKMemo2.Location = New System.Drawing.Point(134, 216)
        Me.btnJKMemo2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKMemo2.Name = "btnJKMemo2"
        Me.btnJKMemo2.Size = New System.Drawing.Size(76, 24)
        Me.btnJKMemo2.TabIndex = 32
        Me.btnJKMemo2.Text = "メモなし"
        Me.btnJKMemo2.UseVisualStyleBackColor = False
        '
        'btnJKMemo1
        '
        Me.btnJKMemo1.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKMemo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKMemo1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKMemo1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKMemo1.Location = New System.Drawing.Point(50, 216)
        Me.btnJKMemo1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKMemo1.Name = "btnJKMemo1"
        Me.btnJKMemo1.Size = New System.Drawing.Size(76, 24)
        Me.btnJKMemo1.TabIndex = 31
        Me.btnJKMemo1.Text = "メモあり"
        Me.btnJKMemo1.UseVisualStyleBackColor = False
        '
        'lblJKMemo
        '
        Me.lblJKMemo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJKMemo.ForeColor = System.Drawing.Color.White
        Me.lblJKMemo.Location = New System.Drawing.Point(8, 216)
        Me.lblJKMemo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKMemo.Name = "lblJKMemo"
        Me.lblJKMemo.Size = New System.Drawing.Size(34, 32)
        Me.lblJKMemo.TabIndex = 30
        Me.lblJKMemo.Text = "メモ 有無"
        Me.lblJKMemo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnJKShiken2
        '
        Me.btnJKShiken2.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKShiken2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKShiken2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKShiken2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKShiken2.Location = New System.Drawing.Point(134, 176)
        Me.btnJKShiken2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKShiken2.Name = "btnJKShiken2"
        Me.btnJKShiken2.Size = New System.Drawing.Size(76, 24)
        Me.btnJKShiken2.TabIndex = 26
        Me.btnJKShiken2.Text = "追試験"
        Me.btnJKShiken2.UseVisualStyleBackColor = False
        '
        'btnJKShiken1
        '
        Me.btnJKShiken1.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKShiken1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKShiken1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKShiken1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKShiken1.Location = New System.Drawing.Point(50, 176)
        Me.btnJKShiken1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKShiken1.Name = "btnJKShiken1"
        Me.btnJKShiken1.Size = New System.Drawing.Size(76, 24)
        Me.btnJKShiken1.TabIndex = 25
        Me.btnJKShiken1.Text = "本試験"
        Me.btnJKShiken1.UseVisualStyleBackColor = False
        '
        'lblJKShiken
        '
        Me.lblJKShiken.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKShiken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJKShiken.ForeColor = System.Drawing.Color.White
        Me.lblJKShiken.Location = New System.Drawing.Point(8, 176)
        Me.lblJKShiken.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKShiken.Name = "lblJKShiken"
        Me.lblJKShiken.Size = New System.Drawing.Size(34, 32)
        Me.lblJKShiken.TabIndex = 24
        Me.lblJKShiken.Text = "本・追試験"
        Me.lblJKShiken.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnJKKatei2
        '
        Me.btnJKKatei2.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKatei2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKatei2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKatei2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKatei2.Location = New System.Drawing.Point(50, 108)
        Me.btnJKKatei2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKatei2.Name = "btnJKKatei2"
        Me.btnJKKatei2.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKatei2.TabIndex = 23
        Me.btnJKKatei2.Text = "1997～2005"
        Me.btnJKKatei2.UseVisualStyleBackColor = False
        '
        'btnJKKatei1
        '
        Me.btnJKKatei1.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKKatei1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKatei1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKatei1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKatei1.Location = New System.Drawing.Point(50, 80)
        Me.btnJKKatei1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKKatei1.Name = "btnJKKatei1"
        Me.btnJKKatei1.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKatei1.TabIndex = 22
        Me.btnJKKatei1.Text = "2006～"
        Me.btnJKKatei1.UseVisualStyleBackColor = False
        '
        'lblJKKatei
        '
        Me.lblJKKatei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKKatei.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJKKatei.ForeColor = System.Drawing.Color.White
        Me.lblJKKatei.Location = New System.Drawing.Point(8, 84)
        Me.lblJKKatei.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKKatei.Name = "lblJKKatei"
        Me.lblJKKatei.Size = New System.Drawing.Size(34, 16)
        Me.lblJKKatei.TabIndex = 21
        Me.lblJKKatei.Text = "課程"
        Me.lblJKKatei.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Gray
        Me.TabPage2.Controls.Add(Me.lblMondaiNaiyouTips)
        Me.TabPage2.Controls.Add(Me.lboxJKDaibunrui)
        Me.TabPage2.Controls.Add(Me.lboxJKCyubunrui)
        Me.TabPage2.Controls.Add(Me.lboxJKSyoubunrui)
        Me.TabPage2.Controls.Add(Me.lblJKMondaiNaiyouNot)
        Me.TabPage2.Controls.Add(Me.chkJKMondaiNaiyouNot)
        Me.TabPage2.Controls.Add(Me.btnJKMondaiNaiyoExec)
        Me.TabPage2.Controls.Add(Me.cmbJKShobunrui)
        Me.TabPage2.Controls.Add(Me.lblJKShobunrui)
        Me.TabPage2.Controls.Add(Me.cmbJKChubunrui)
        Me.TabPage2.Controls.Add(Me.lblJKChubunrui)
        Me.TabPage2.Controls.Add(Me.cmbJKDaibunrui)
        Me.TabPage2.Controls.Add(Me.lblJKDaibunrui)
        Me.TabPage2.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(218, 271)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "問題内容"
        Me.TabPage2.Visible = False
        '
        'lblMondaiNaiyouTips
        '
        Me.lblMondaiNaiyouTips.ForeColor = System.Drawing.Color.White
        Me.lblMondaiNaiyouTips.Location = New System.Drawing.Point(8, 8)
        Me.lblMondaiNaiyouTips.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMondaiNaiyouTips.Name = "lblMondaiNaiyouTips"
        Me.lblMondaiNaiyouTips.Size = New System.Drawing.Size(202, 16)
        Me.lblMondaiNaiyouTips.TabIndex = 13
        Me.lblMondaiNaiyouTips.Text = "複数選択：[CTRL]を押しながらクリック"
        '
        'lboxJKDaibunrui
        '
        Me.lboxJKDaibunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKDaibunrui.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKDaibunrui.ItemHeight = 12
        Me.lboxJKDaibunrui.Location = New System.Drawing.Point(8, 41)
        Me.lboxJKDaibunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKDaibunrui.Name = "lboxJKDaibunrui"
        Me.lboxJKDaibunrui.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lboxJKDaibunrui.Size = New System.Drawing.Size(203, 40)
        Me.lboxJKDaibunrui.TabIndex = 2
        '
        'lboxJKCyubunrui
        '
        Me.lboxJKCyubunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKCyubunrui.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKCyubunrui.ItemHeight = 12
        Me.lboxJKCyubunrui.Location = New System.Drawing.Point(8, 113)
        Me.lboxJKCyubunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKCyubunrui.Name = "lboxJKCyubunrui"
        Me.lboxJKCyubunrui.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lboxJKCyubunrui.Size = New System.Drawing.Size(203, 40)
        Me.lboxJKCyubunrui.TabIndex = 5
        '
        'lboxJKSyoubunrui
        '
        Me.lboxJKSyoubunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKSyoubunrui.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKSyoubunrui.ItemHeight = 12
        Me.lboxJKSyoubunrui.Location = New System.Drawing.Point(8, 184)
        Me.lboxJKSyoubunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKSyoubunrui.Name = "lboxJKSyoubunrui"
        Me.lboxJKSyoubunrui.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lboxJKSyoubunrui.Size = New System.Drawing.Size(203, 40)
        Me.lboxJKSyoubunrui.TabIndex = 8
        '
        'lblJKMondaiNaiyouNot
        '
        Me.lblJKMondaiNaiyouNot.BackColor = System.Drawing.Color.Gray
        Me.lblJKMondaiNaiyouNot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJKMondaiNaiyouNot.ForeColor = System.Drawing.Color.White
        Me.lblJKMondaiNaiyouNot.Location = New System.Drawing.Point(42, 244)
        Me.lblJKMondaiNaiyouNot.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKMondaiNaiyouNot.Name = "lblJKMondaiNaiyouNot"
        Me.lblJKMondaiNaiyouNot.Size = New System.Drawing.Size(58, 16)
        Me.lblJKMondaiNaiyouNot.TabIndex = 10
        Me.lblJKMondaiNaiyouNot.Text = "NOT検索"
        Me.lblJKMondaiNaiyouNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkJKMondaiNaiyouNot
        '
        Me.chkJKMondaiNaiyouNot.BackColor = System.Drawing.Color.Gray
        Me.chkJKMondaiNaiyouNot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKMondaiNaiyouNot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkJKMondaiNaiyouNot.ForeColor = System.Drawing.Color.White
        Me.chkJKMondaiNaiyouNot.Location = New System.Drawing.Point(26, 244)
        Me.chkJKMondaiNaiyouNot.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKMondaiNaiyouNot.Name = "chkJKMondaiNaiyouNot"
        Me.chkJKMondaiNaiyouNot.Size = New System.Drawing.Size(75, 16)
        Me.chkJKMondaiNaiyouNot.TabIndex = 9
        Me.chkJKMondaiNaiyouNot.UseVisualStyleBackColor = False
        '
        'btnJKMondaiNaiyoExec
        '
        Me.btnJKMondaiNaiyoExec.BackColor = System.Drawing.SystemColors.Control
        Me.btnJKMondaiNaiyoExec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKMondaiNaiyoExec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKMondaiNaiyoExec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKMondaiNaiyoExec.Location = New System.Drawing.Point(126, 240)
        Me.btnJKMondaiNaiyoExec.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKMondaiNaiyoExec.Name = "btnJKMondaiNaiyoExec"
        Me.btnJKMondaiNaiyoExec.Size = New System.Drawing.Size(76, 24)
        Me.btnJKMondaiNaiyoExec.TabIndex = 11
        Me.btnJKMondaiNaiyoExec.Text = "実行"
        Me.btnJKMondaiNaiyoExec.UseVisualStyleBackColor = False
        '
        'cmbJKShobunrui
        '
        Me.cmbJKShobunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbJKShobunrui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJKShobunrui.Location = New System.Drawing.Point(58, 168)
        Me.cmbJKShobunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbJKShobunrui.Name = "cmbJKShobunrui"
        Me.cmbJKShobunrui.Size = New System.Drawing.Size(152, 20)
        Me.cmbJKShobunrui.TabIndex = 7
        Me.cmbJKShobunrui.Visible = False
        '
        'lblJKShobunrui
        '
        Me.lblJKShobunrui.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKShobunrui.ForeColor = System.Drawing.Color.White
        Me.lblJKShobunrui.Location = New System.Drawing.Point(8, 171)
        Me.lblJKShobunrui.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKShobunrui.Name = "lblJKShobunrui"
        Me.lblJKShobunrui.Size = New System.Drawing.Size(50, 16)
        Me.lblJKShobunrui.TabIndex = 6
        Me.lblJKShobunrui.Text = "小分類"
        '
        'cmbJKChubunrui
        '
        Me.cmbJKChubunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbJKChubunrui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJKChubunrui.Location = New System.Drawing.Point(58, 97)
        Me.cmbJKChubunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbJKChubunrui.Name = "cmbJKChubunrui"
        Me.cmbJKChubunrui.Size = New System.Drawing.Size(152, 20)
        Me.cmbJKChubunrui.TabIndex = 4
        Me.cmbJKChubunrui.Visible = False
        '
        'lblJKChubunrui
        '
        Me.lblJKChubunrui.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKChubunrui.ForeColor = System.Drawing.Color.White
        Me.lblJKChubunrui.Location = New System.Drawing.Point(8, 100)
        Me.lblJKChubunrui.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKChubunrui.Name = "lblJKChubunrui"
        Me.lblJKChubunrui.Size = New System.Drawing.Size(50, 16)
        Me.lblJKChubunrui.TabIndex = 3
        Me.lblJKChubunrui.Text = "中分類"
        '
        'cmbJKDaibunrui
        '
        Me.cmbJKDaibunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbJKDaibunrui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJKDaibunrui.Location = New System.Drawing.Point(58, 25)
        Me.cmbJKDaibunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbJKDaibunrui.Name = "cmbJKDaibunrui"
        Me.cmbJKDaibunrui.Size = New System.Drawing.Size(152, 20)
        Me.cmbJKDaibunrui.TabIndex = 1
        Me.cmbJKDaibunrui.Visible = False
        '
        'lblJKDaibunrui
        '
        Me.lblJKDaibunrui.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJKDaibunrui.ForeColor = System.Drawing.Color.White
        Me.lblJKDaibunrui.Location = New System.Drawing.Point(8, 28)
        Me.lblJKDaibunrui.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJKDaibunrui.Name = "lblJKDaibunrui"
        Me.lblJKDaibunrui.Size = New System.Drawing.Size(50, 16)
        Me.lblJKDaibunrui.TabIndex = 0
        Me.lblJKDaibunrui.Text = "大分類"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Gray
        Me.TabPage3.Controls.Add(Me.chkJKNendo2012)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2011)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2010)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2009)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2008)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2007)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2006)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1987)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1988)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1989)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1990)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1991)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1992)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1993)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1994)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1995)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1996)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1997)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1998)
        Me.TabPage3.Controls.Add(Me.chkJKNendo1999)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2000)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2001)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2002)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2003)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2004)
        Me.TabPage3.Controls.Add(Me.chkJKNendo2005)
        Me.TabPage3.Controls.Add(Me.btnJKNendoExec)
        Me.TabPage3.Controls.Add(Me.btnJKNendoAllOff)
        Me.TabPage3.Controls.Add(Me.btnJKNendoAllOn)
        Me.TabPage3.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(218, 271)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "年度"
        Me.TabPage3.Visible = False
        '
        'chkJKNendo2012
        '
        Me.chkJKNendo2012.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2012.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2012.Location = New System.Drawing.Point(10, 7)
        Me.chkJKNendo2012.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2012.Name = "chkJKNendo2012"
        Me.chkJKNendo2012.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2012.TabIndex = 28
        Me.chkJKNendo2012.Text = "2012年（H24）"
        '
        'chkJKNendo2011
        '
        Me.chkJKNendo2011.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2011.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2011.Location = New System.Drawing.Point(10, 25)
        Me.chkJKNendo2011.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2011.Name = "chkJKNendo2011"
        Me.chkJKNendo2011.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2011.TabIndex = 0
        Me.chkJKNendo2011.Text = "2011年（H23）"
        '
        'chkJKNendo2010
        '
        Me.chkJKNendo2010.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2010.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2010.Location = New System.Drawing.Point(10, 43)
        Me.chkJKNendo2010.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2010.Name = "chkJKNendo2010"
        Me.chkJKNendo2010.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2010.TabIndex = 1
        Me.chkJKNendo2010.Text = "2010年（H22）"
        '
        'chkJKNendo2009
        '
        Me.chkJKNendo2009.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2009.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2009.Location = New System.Drawing.Point(10, 61)
        Me.chkJKNendo2009.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2009.Name = "chkJKNendo2009"
        Me.chkJKNendo2009.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2009.TabIndex = 2
        Me.chkJKNendo2009.Text = "2009年（H21）"
        '
        'chkJKNendo2008
        '
        Me.chkJKNendo2008.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2008.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2008.Location = New System.Drawing.Point(10, 79)
        Me.chkJKNendo2008.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2008.Name = "chkJKNendo2008"
        Me.chkJKNendo2008.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2008.TabIndex = 3
        Me.chkJKNendo2008.Text = "2008年（H20）"
        '
        'chkJKNendo2007
        '
        Me.chkJKNendo2007.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2007.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2007.Location = New System.Drawing.Point(10, 97)
        Me.chkJKNendo2007.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2007.Name = "chkJKNendo2007"
        Me.chkJKNendo2007.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2007.TabIndex = 4
        Me.chkJKNendo2007.Text = "2007年（H19）"
        '
        'chkJKNendo2006
        '
        Me.chkJKNendo2006.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2006.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2006.Location = New System.Drawing.Point(10, 115)
        Me.chkJKNendo2006.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2006.Name = "chkJKNendo2006"
        Me.chkJKNendo2006.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2006.TabIndex = 5
        Me.chkJKNendo2006.Text = "2006年（H18）"
        '
        'chkJKNendo1987
        '
        Me.chkJKNendo1987.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1987.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1987.Location = New System.Drawing.Point(121, 223)
        Me.chkJKNendo1987.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1987.Name = "chkJKNendo1987"
        Me.chkJKNendo1987.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1987.TabIndex = 24
        Me.chkJKNendo1987.Text = "1987年（S62）"
        '
        'chkJKNendo1988
        '
        Me.chkJKNendo1988.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1988.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1988.Location = New System.Drawing.Point(121, 205)
        Me.chkJKNendo1988.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1988.Name = "chkJKNendo1988"
        Me.chkJKNendo1988.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1988.TabIndex = 23
        Me.chkJKNendo1988.Text = "1988年（S63）"
        '
        'chkJKNendo1989
        '
        Me.chkJKNendo1989.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1989.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1989.Location = New System.Drawing.Point(121, 187)
        Me.chkJKNendo1989.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1989.Name = "chkJKNendo1989"
        Me.chkJKNendo1989.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1989.TabIndex = 22
        Me.chkJKNendo1989.Text = "1989年（H元）"
        '
        'chkJKNendo1990
        '
        Me.chkJKNendo1990.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1990.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1990.Location = New System.Drawing.Point(121, 169)
        Me.chkJKNendo1990.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1990.Name = "chkJKNendo1990"
        Me.chkJKNendo1990.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1990.TabIndex = 21
        Me.chkJKNendo1990.Text = "1990年（H2）"
        '
        'chkJKNendo1991
        '
        Me.chkJKNendo1991.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1991.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1991.Location = New System.Drawing.Point(121, 151)
        Me.chkJKNendo1991.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1991.Name = "chkJKNendo1991"
        Me.chkJKNendo1991.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1991.TabIndex = 20
        Me.chkJKNendo1991.Text = "1991年（H3）"
        '
        'chkJKNendo1992
        '
        Me.chkJKNendo1992.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1992.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1992.Location = New System.Drawing.Point(121, 133)
        Me.chkJKNendo1992.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1992.Name = "chkJKNendo1992"
        Me.chkJKNendo1992.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1992.TabIndex = 19
        Me.chkJKNendo1992.Text = "1992年（H4）"
        '
        'chkJKNendo1993
        '
        Me.chkJKNendo1993.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1993.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1993.Location = New System.Drawing.Point(121, 115)
        Me.chkJKNendo1993.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1993.Name = "chkJKNendo1993"
        Me.chkJKNendo1993.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1993.TabIndex = 18
        Me.chkJKNendo1993.Text = "1993年（H5）"
        '
        'chkJKNendo1994
        '
        Me.chkJKNendo1994.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1994.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1994.Location = New System.Drawing.Point(121, 97)
        Me.chkJKNendo1994.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1994.Name = "chkJKNendo1994"
        Me.chkJKNendo1994.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1994.TabIndex = 17
        Me.chkJKNendo1994.Text = "1994年（H6）"
        '
        'chkJKNendo1995
        '
        Me.chkJKNendo1995.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1995.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1995.Location = New System.Drawing.Point(121, 79)
        Me.chkJKNendo1995.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1995.Name = "chkJKNendo1995"
        Me.chkJKNendo1995.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1995.TabIndex = 16
        Me.chkJKNendo1995.Text = "1995年（H7）"
        '
        'chkJKNendo1996
        '
        Me.chkJKNendo1996.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1996.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1996.Location = New System.Drawing.Point(121, 61)
        Me.chkJKNendo1996.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1996.Name = "chkJKNendo1996"
        Me.chkJKNendo1996.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1996.TabIndex = 15
        Me.chkJKNendo1996.Text = "1996年（H8）"
        '
        'chkJKNendo1997
        '
        Me.chkJKNendo1997.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1997.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1997.Location = New System.Drawing.Point(121, 43)
        Me.chkJKNendo1997.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1997.Name = "chkJKNendo1997"
        Me.chkJKNendo1997.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1997.TabIndex = 14
        Me.chkJKNendo1997.Text = "1997年（H9）"
        '
        'chkJKNendo1998
        '
        Me.chkJKNendo1998.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1998.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1998.Location = New System.Drawing.Point(121, 25)
        Me.chkJKNendo1998.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1998.Name = "chkJKNendo1998"
        Me.chkJKNendo1998.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1998.TabIndex = 13
        Me.chkJKNendo1998.Text = "1998年（H10）"
        '
        'chkJKNendo1999
        '
        Me.chkJKNendo1999.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo1999.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo1999.Location = New System.Drawing.Point(121, 7)
        Me.chkJKNendo1999.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo1999.Name = "chkJKNendo1999"
        Me.chkJKNendo1999.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo1999.TabIndex = 12
        Me.chkJKNendo1999.Text = "1999年（H11）"
        '
        'chkJKNendo2000
        '
        Me.chkJKNendo2000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2000.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2000.Location = New System.Drawing.Point(10, 223)
        Me.chkJKNendo2000.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2000.Name = "chkJKNendo2000"
        Me.chkJKNendo2000.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2000.TabIndex = 11
        Me.chkJKNendo2000.Text = "2000年（H12）"
        '
        'chkJKNendo2001
        '
        Me.chkJKNendo2001.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2001.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2001.Location = New System.Drawing.Point(10, 205)
        Me.chkJKNendo2001.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2001.Name = "chkJKNendo2001"
        Me.chkJKNendo2001.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2001.TabIndex = 10
        Me.chkJKNendo2001.Text = "2001年（H13）"
        '
        'chkJKNendo2002
        '
        Me.chkJKNendo2002.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2002.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2002.Location = New System.Drawing.Point(10, 187)
        Me.chkJKNendo2002.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2002.Name = "chkJKNendo2002"
        Me.chkJKNendo2002.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2002.TabIndex = 9
        Me.chkJKNendo2002.Text = "2002年（H14）"
        '
        'chkJKNendo2003
        '
        Me.chkJKNendo2003.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2003.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2003.Location = New System.Drawing.Point(10, 169)
        Me.chkJKNendo2003.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2003.Name = "chkJKNendo2003"
        Me.chkJKNendo2003.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2003.TabIndex = 8
        Me.chkJKNendo2003.Text = "2003年（H15）"
        '
        'chkJKNendo2004
        '
        Me.chkJKNendo2004.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2004.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2004.Location = New System.Drawing.Point(10, 151)
        Me.chkJKNendo2004.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2004.Name = "chkJKNendo2004"
        Me.chkJKNendo2004.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2004.TabIndex = 7
        Me.chkJKNendo2004.Text = "2004年（H16）"
        '
        'chkJKNendo2005
        '
        Me.chkJKNendo2005.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2005.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2005.Location = New System.Drawing.Point(10, 133)
        Me.chkJKNendo2005.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2005.Name = "chkJKNendo2005"
        Me.chkJKNendo2005.Size = New System.Drawing.Size(99, 16)
        Me.chkJKNendo2005.TabIndex = 6
        Me.chkJKNendo2005.Text = "2005年（H17）"
        '
        'btnJKNendoExec
        '
        Me.btnJKNendoExec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKNendoExec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKNendoExec.Location = New System.Drawing.Point(142, 243)
        Me.btnJKNendoExec.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKNendoExec.Name = "btnJKNendoExec"
        Me.btnJKNendoExec.Size = New System.Drawing.Size(68, 24)
        Me.btnJKNendoExec.TabIndex = 27
        Me.btnJKNendoExec.Text = "実行"
        '
        'btnJKNendoAllOff
        '
        Me.btnJKNendoAllOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKNendoAllOff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKNendoAllOff.Location = New System.Drawing.Point(76, 243)
        Me.btnJKNendoAllOff.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKNendoAllOff.Name = "btnJKNendoAllOff"
        Me.btnJKNendoAllOff.Size = New System.Drawing.Size(58, 24)
        Me.btnJKNendoAllOff.TabIndex = 26
        Me.btnJKNendoAllOff.Text = "すべてｵﾌ"
        '
        'btnJKNendoAllOn
        '
        Me.btnJKNendoAllOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKNendoAllOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKNendoAllOn.Location = New System.Drawing.Point(8, 243)
        Me.btnJKNendoAllOn.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKNendoAllOn.Name = "btnJKNendoAllOn"
        Me.btnJKNendoAllOn.Size = New System.Drawing.Size(59, 24)
        Me.btnJKNendoAllOn.TabIndex = 25
        Me.btnJKNendoAllOn.Text = "すべてｵﾝ"
        '
        'splLeftMid
        '
        Me.splLeftMid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splLeftMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.splLeftMid.Enabled = False
        Me.splLeftMid.Location = New System.Drawing.Point(0, 131)
        Me.splLeftMid.Margin = New System.Windows.Forms.Padding(2)
        Me.splLeftMid.Name = "splLeftMid"
        Me.splLeftMid.Size = New System.Drawing.Size(226, 2)
        Me.splLeftMid.TabIndex = 1
        Me.splLeftMid.TabStop = False
        '
        'PanelLeftTop
        '
        Me.PanelLeftTop.BackgroundImage = CType(resources.GetObject("PanelLeftTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelLeftTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelLeftTop.Controls.Add(Me.btnGoHelp)
        Me.PanelLeftTop.Controls.Add(Me.gboxKensakuTaisyou)
        Me.PanelLeftTop.Controls.Add(Me.gboxListJunjo)
        Me.PanelLeftTop.Controls.Add(Me.cboFreeWord)
        Me.PanelLeftTop.Controls.Add(Me.btnGo)
        Me.PanelLeftTop.Controls.Add(Me.Panel5)
        Me.PanelLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeftTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelLeftTop.Name = "PanelLeftTop"
        Me.PanelLeftTop.Size = New System.Drawing.Size(226, 131)
        Me.PanelLeftTop.TabIndex = 0
        '
        'btnGoHelp
        '
        Me.btnGoHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnGoHelp.BackgroundImage = CType(resources.GetObject("btnGoHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnGoHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGoHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGoHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGoHelp.Location = New System.Drawing.Point(197, 32)
        Me.btnGoHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGoHelp.Name = "btnGoHelp"
        Me.btnGoHelp.Size = New System.Drawing.Size(20, 20)
        Me.btnGoHelp.TabIndex = 13
        Me.btnGoHelp.UseVisualStyleBackColor = False
        '
        'gboxKensakuTaisyou
        '
        Me.gboxKensakuTaisyou.BackColor = System.Drawing.Color.Transparent
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoBunrui)
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoMondai)
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoMemo)
        Me.gboxKensakuTaisyou.Location = New System.Drawing.Point(8, 56)
        Me.gboxKensakuTaisyou.Margin = New System.Windows.Forms.Padding(2)
        Me.gboxKensakuTaisyou.Name = "gboxKensakuTaisyou"
        Me.gboxKensakuTaisyou.Padding = New System.Windows.Forms.Padding(2)
        Me.gboxKensakuTaisyou.Size = New System.Drawing.Size(101, 68)
        Me.gboxKensakuTaisyou.TabIndex = 11
        Me.gboxKensakuTaisyou.TabStop = False
        Me.gboxKensakuTaisyou.Text = "検索対象"
        '
        'rdoBunrui
        '
        Me.rdoBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBunrui.Location = New System.Drawing.Point(8, 48)
        Me.rdoBunrui.Margin = New System.Windows.Forms.Padding(2)
        Me.rdoBunrui.Name = "rdoBunrui"
        Me.rdoBunrui.Size = New System.Drawing.Size(92, 16)
        Me.rdoBunrui.TabIndex = 2
        Me.rdoBunrui.Text = "検索分類名"
        '
        'rdoMondai
        '
        Me.rdoMondai.BackColor = System.Drawing.Color.Transparent
        Me.rdoMondai.Checked = True
        Me.rdoMondai.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoMondai.Location = New System.Drawing.Point(8, 16)
        Me.rdoMondai.Margin = New System.Windows.Forms.Padding(2)
        Me.rdoMondai.Name = "rdoMondai"
        Me.rdoMondai.Size = New System.Drawing.Size(92, 16)
        Me.rdoMondai.TabIndex = 0
        Me.rdoMondai.TabStop = True
        Me.rdoMondai.Text = "問題文"
        Me.rdoMondai.UseVisualStyleBackColor = False
        '
        'rdoMemo
        '
        Me.rdoMemo.BackColor = System.Drawing.Color.Transparent
        Me.rdoMemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoMemo.Location = New System.Drawing.Point(8, 32)
        Me.rdoMemo.Margin = New System.Windows.Forms.Padding(2)
        Me.rdoMemo.Name = "rdoMemo"
        Me.rdoMemo.Size = New System.Drawing.Size(92, 16)
        Me.rdoMemo.TabIndex = 1
        Me.rdoMemo.Text = "メモ・備考"
        Me.rdoMemo.UseVisualStyleBackColor = False
        '
        'gboxListJunjo
        '
        Me.gboxListJunjo.BackColor = System.Drawing.Color.Transparent
        Me.gboxListJunjo.Controls.Add(Me.rdo50OnJun)
        Me.gboxListJunjo.Controls.Add(Me.rdoHidukeJun)
        Me.gboxListJunjo.Location = New System.Drawing.Point(118, 56)
        Me.gboxListJunjo.Margin = New System.Windows.Forms.Padding(2)
        Me.gboxListJunjo.Name = "gboxListJunjo"
        Me.gboxListJunjo.Padding = New System.Windows.Forms.Padding(2)
        Me.gboxListJunjo.Size = New System.Drawing.Size(100, 68)
        Me.gboxListJunjo.TabIndex = 10
        Me.gboxListJunjo.TabStop = False
        Me.gboxListJunjo.Text = "リストの順序"
        '
        'rdo50OnJun
        '
        Me.rdo50OnJun.BackColor = System.Drawing.Color.Transparent
        Me.rdo50OnJun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdo50OnJun.Location = New System.Drawing.Point(8, 44)
        Me.rdo50OnJun.Margin = New System.Windows.Forms.Padding(2)
        Me.rdo50OnJun.Name = "rdo50OnJun"
        Me.rdo50OnJun.Size = New System.Drawing.Size(92, 16)
        Me.rdo50OnJun.TabIndex = 9
        Me.rdo50OnJun.Text = "五十音順"
        Me.rdo50OnJun.UseVisualStyleBackColor = False
        '
        'rdoHidukeJun
        '
        Me.rdoHidukeJun.BackColor = System.Drawing.Color.Transparent
        Me.rdoHidukeJun.Checked = True
        Me.rdoHidukeJun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoHidukeJun.Location = New System.Drawing.Point(8, 20)
        Me.rdoHidukeJun.Margin = New System.Windows.Forms.Padding(2)
        Me.rdoHidukeJun.Name = "rdoHidukeJun"
        Me.rdoHidukeJun.Size = New System.Drawing.Size(92, 16)
        Me.rdoHidukeJun.TabIndex = 8
        Me.rdoHidukeJun.TabStop = True
        Me.rdoHidukeJun.Text = "使用日時順"
        Me.rdoHidukeJun.UseVisualStyleBackColor = False
        '
        'cboFreeWord
        '
        Me.cboFreeWord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFreeWord.Location = New System.Drawing.Point(8, 31)
        Me.cboFreeWord.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFreeWord.Name = "cboFreeWord"
        Me.cboFreeWord.Size = New System.Drawing.Size(164, 20)
        Me.cboFreeWord.TabIndex = 9
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.Color.Transparent
        Me.btnGo.BackgroundImage = CType(resources.GetObject("btnGo.BackgroundImage"), System.Drawing.Image)
        Me.btnGo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGo.Location = New System.Drawing.Point(177, 32)
        Me.btnGo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(20, 20)
        Me.btnGo.TabIndex = 5
        Me.btnGo.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.btnJKBack2)
        Me.Panel5.Controls.Add(Me.btnClearJoken2)
        Me.Panel5.Controls.Add(Me.PictureBox4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(226, 24)
        Me.Panel5.TabIndex = 12
        '
        'btnJKBack2
        '
        Me.btnJKBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnJKBack2.BackgroundImage = CType(resources.GetObject("btnJKBack2.BackgroundImage"), System.Drawing.Image)
        Me.btnJKBack2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKBack2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKBack2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKBack2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKBack2.Location = New System.Drawing.Point(116, 0)
        Me.btnJKBack2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKBack2.Name = "btnJKBack2"
        Me.btnJKBack2.Size = New System.Drawing.Size(44, 20)
        Me.btnJKBack2.TabIndex = 14
        Me.btnJKBack2.UseVisualStyleBackColor = False
        '
        'btnClearJoken2
        '
        Me.btnClearJoken2.BackColor = System.Drawing.Color.Transparent
        Me.btnClearJoken2.BackgroundImage = CType(resources.GetObject("btnClearJoken2.BackgroundImage"), System.Drawing.Image)
        Me.btnClearJoken2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearJoken2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearJoken2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearJoken2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearJoken2.Location = New System.Drawing.Point(160, 0)
        Me.btnClearJoken2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearJoken2.Name = "btnClearJoken2"
        Me.btnClearJoken2.Size = New System.Drawing.Size(62, 20)
        Me.btnClearJoken2.TabIndex = 13
        Me.btnClearJoken2.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.TabStop = False
        '
        'splLeft
        '
        Me.splLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splLeft.Enabled = False
        Me.splLeft.Location = New System.Drawing.Point(226, 1)
        Me.splLeft.Margin = New System.Windows.Forms.Padding(2)
        Me.splLeft.Name = "splLeft"
        Me.splLeft.Size = New System.Drawing.Size(2, 594)
        Me.splLeft.TabIndex = 5
        Me.splLeft.TabStop = False
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelRightBtm)
        Me.PanelRight.Controls.Add(Me.PanelRightTop)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(620, 1)
        Me.PanelRight.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(364, 594)
        Me.PanelRight.TabIndex = 6
        '
        'PanelRightBtm
        '
        Me.PanelRightBtm.BackColor = System.Drawing.Color.Silver
        Me.PanelRightBtm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRightBtm.Controls.Add(Me.btnLockKaniHyouji)
        Me.PanelRightBtm.Controls.Add(Me.btnSizeKaniHyouji)
        Me.PanelRightBtm.Controls.Add(Me.TabCtrPreview)
        Me.PanelRightBtm.Controls.Add(Me.lblTitleSetsumon)
        Me.PanelRightBtm.Controls.Add(Me.lblTitleMondaiNaiyou)
        Me.PanelRightBtm.Controls.Add(Me.lblTitleFileNo)
        Me.PanelRightBtm.Controls.Add(Me.txtFileNo)
        Me.PanelRightBtm.Controls.Add(Me.txtSetsumon)
        Me.PanelRightBtm.Controls.Add(Me.txtMondaiNaiyou)
        Me.PanelRightBtm.Controls.Add(Me.txtKaniHyouji)
        Me.PanelRightBtm.Controls.Add(Me.txtPreTitle)
        Me.PanelRightBtm.Controls.Add(Me.lblTitleKanihyouji)
        Me.PanelRightBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRightBtm.Location = New System.Drawing.Point(0, 24)
        Me.PanelRightBtm.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRightBtm.Name = "PanelRightBtm"
        Me.PanelRightBtm.Size = New System.Drawing.Size(364, 570)
        Me.PanelRightBtm.TabIndex = 4
        '
        'btnLockKaniHyouji
        '
        Me.btnLockKaniHyouji.BackColor = System.Drawing.Color.Transparent
        Me.btnLockKaniHyouji.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockKaniHyouji.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLockKaniHyouji.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockKaniHyouji.Location = New System.Drawing.Point(334, 100)
        Me.btnLockKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockKaniHyouji.Name = "btnLockKaniHyouji"
        Me.btnLockKaniHyouji.Size = New System.Drawing.Size(20, 20)
        Me.btnLockKaniHyouji.TabIndex = 81
        Me.btnLockKaniHyouji.UseVisualStyleBackColor = False
        '
        'btnSizeKaniHyouji
        '
        Me.btnSizeKaniHyouji.BackColor = System.Drawing.Color.Transparent
        Me.btnSizeKaniHyouji.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSizeKaniHyouji.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSizeKaniHyouji.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSizeKaniHyouji.Location = New System.Drawing.Point(314, 100)
        Me.btnSizeKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSizeKaniHyouji.Name = "btnSizeKaniHyouji"
        Me.btnSizeKaniHyouji.Size = New System.Drawing.Size(20, 20)
        Me.btnSizeKaniHyouji.TabIndex = 80
        Me.btnSizeKaniHyouji.UseVisualStyleBackColor = False
        '
        'TabCtrPreview
        '
        Me.TabCtrPreview.Controls.Add(Me.TabPage4)
        Me.TabCtrPreview.Controls.Add(Me.TabPage5)
        Me.TabCtrPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabCtrPreview.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabCtrPreview.HotTrack = True
        Me.TabCtrPreview.ItemSize = New System.Drawing.Size(176, 20)
        Me.TabCtrPreview.Location = New System.Drawing.Point(0, 246)
        Me.TabCtrPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCtrPreview.Name = "TabCtrPreview"
        Me.TabCtrPreview.SelectedIndex = 0
        Me.TabCtrPreview.Size = New System.Drawing.Size(360, 320)
        Me.TabCtrPreview.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabCtrPreview.TabIndex = 79
        Me.TabCtrPreview.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Silver
        Me.TabPage4.Controls.Add(Me.btnLockBikou)
        Me.TabPage4.Controls.Add(Me.lblMdsiBunrui3)
        Me.TabPage4.Controls.Add(Me.txtBunrui2)
        Me.TabPage4.Controls.Add(Me.lblMdsiBunrui2)
        Me.TabPage4.Controls.Add(Me.lblMdsiBunrui5)
        Me.TabPage4.Controls.Add(Me.txtBunrui1)
        Me.TabPage4.Controls.Add(Me.lblMdsiBunrui1)
        Me.TabPage4.Controls.Add(Me.txtBunrui5)
        Me.TabPage4.Controls.Add(Me.txtBunrui4)
        Me.TabPage4.Controls.Add(Me.txtBunrui3)
        Me.TabPage4.Controls.Add(Me.lblMdsiBunrui4)
        Me.TabPage4.Controls.Add(Me.txtBikou)
        Me.TabPage4.Controls.Add(Me.lblBikou)
        Me.TabPage4.Controls.Add(Me.lblCopyright)
        Me.TabPage4.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(352, 292)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "試験情報"
        '
        'btnLockBikou
        '
        Me.btnLockBikou.BackColor = System.Drawing.Color.Transparent
        Me.btnLockBikou.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockBikou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLockBikou.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockBikou.Location = New System.Drawing.Point(325, 84)
        Me.btnLockBikou.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockBikou.Name = "btnLockBikou"
        Me.btnLockBikou.Size = New System.Drawing.Size(20, 20)
        Me.btnLockBikou.TabIndex = 72
        Me.btnLockBikou.UseVisualStyleBackColor = False
        '
        'lblMdsiBunrui3
        '
        Me.lblMdsiBunrui3.AutoSize = True
        Me.lblMdsiBunrui3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui3.Location = New System.Drawing.Point(6, 64)
        Me.lblMdsiBunrui3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui3.Name = "lblMdsiBunrui3"
        Me.lblMdsiBunrui3.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui3.TabIndex = 36
        Me.lblMdsiBunrui3.Text = "分類３"
        '
        'txtBunrui2
        '
        Me.txtBunrui2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui2.Location = New System.Drawing.Point(42, 37)
        Me.txtBunrui2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui2.Name = "txtBunrui2"
        Me.txtBunrui2.ReadOnly = True
        Me.txtBunrui2.Size = New System.Drawing.Size(130, 19)
        Me.txtBunrui2.TabIndex = 63
        '
        'lblMdsiBunrui2
        '
        Me.lblMdsiBunrui2.AutoSize = True
        Me.lblMdsiBunrui2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui2.Location = New System.Drawing.Point(6, 40)
        Me.lblMdsiBunrui2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui2.Name = "lblMdsiBunrui2"
        Me.lblMdsiBunrui2.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui2.TabIndex = 32
        Me.lblMdsiBunrui2.Text = "分類２"
        '
        'lblMdsiBunrui5
        '
        Me.lblMdsiBunrui5.AutoSize = True
        Me.lblMdsiBunrui5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui5.Location = New System.Drawing.Point(180, 40)
        Me.lblMdsiBunrui5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui5.Name = "lblMdsiBunrui5"
        Me.lblMdsiBunrui5.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui5.TabIndex = 30
        Me.lblMdsiBunrui5.Text = "分類５"
        '
        'txtBunrui1
        '
        Me.txtBunrui1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui1.Location = New System.Drawing.Point(42, 13)
        Me.txtBunrui1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui1.Name = "txtBunrui1"
        Me.txtBunrui1.ReadOnly = True
        Me.txtBunrui1.Size = New System.Drawing.Size(130, 19)
        Me.txtBunrui1.TabIndex = 62
        '
        'lblMdsiBunrui1
        '
        Me.lblMdsiBunrui1.AutoSize = True
        Me.lblMdsiBunrui1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui1.Location = New System.Drawing.Point(6, 16)
        Me.lblMdsiBunrui1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui1.Name = "lblMdsiBunrui1"
        Me.lblMdsiBunrui1.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui1.TabIndex = 28
        Me.lblMdsiBunrui1.Text = "分類１"
        '
        'txtBunrui5
        '
        Me.txtBunrui5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui5.Location = New System.Drawing.Point(216, 37)
        Me.txtBunrui5.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui5.Name = "txtBunrui5"
        Me.txtBunrui5.ReadOnly = True
        Me.txtBunrui5.Size = New System.Drawing.Size(130, 19)
        Me.txtBunrui5.TabIndex = 66
        '
        'txtBunrui4
        '
        Me.txtBunrui4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui4.Location = New System.Drawing.Point(216, 13)
        Me.txtBunrui4.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui4.Name = "txtBunrui4"
        Me.txtBunrui4.ReadOnly = True
        Me.txtBunrui4.Size = New System.Drawing.Size(130, 19)
        Me.txtBunrui4.TabIndex = 65
        '
        'txtBunrui3
        '
        Me.txtBunrui3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui3.Location = New System.Drawing.Point(42, 61)
        Me.txtBunrui3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui3.Name = "txtBunrui3"
        Me.txtBunrui3.ReadOnly = True
        Me.txtBunrui3.Size = New System.Drawing.Size(130, 19)
        Me.txtBunrui3.TabIndex = 64
        '
        'lblMdsiBunrui4
        '
        Me.lblMdsiBunrui4.AutoSize = True
        Me.lblMdsiBunrui4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui4.Location = New System.Drawing.Point(180, 16)
        Me.lblMdsiBunrui4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui4.Name = "lblMdsiBunrui4"
        Me.lblMdsiBunrui4.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui4.TabIndex = 40
        Me.lblMdsiBunrui4.Text = "分類４"
        '
        'txtBikou
        '
        Me.txtBikou.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBikou.BackColor = System.Drawing.Color.White
        Me.txtBikou.Location = New System.Drawing.Point(8, 104)
        Me.txtBikou.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBikou.MaxLength = 5000
        Me.txtBikou.Multiline = True
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.ReadOnly = True
        Me.txtBikou.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou.Size = New System.Drawing.Size(337, 161)
        Me.txtBikou.TabIndex = 71
        '
        'lblBikou
        '
        Me.lblBikou.AutoSize = True
        Me.lblBikou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBikou.Location = New System.Drawing.Point(6, 88)
        Me.lblBikou.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBikou.Name = "lblBikou"
        Me.lblBikou.Size = New System.Drawing.Size(29, 12)
        Me.lblBikou.TabIndex = 70
        Me.lblBikou.Text = "備考"
        '
        'lblCopyright
        '
        Me.lblCopyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright.Location = New System.Drawing.Point(63, 274)
        Me.lblCopyright.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(275, 12)
        Me.lblCopyright.TabIndex = 54
        Me.lblCopyright.Text = "Copyright(C)1995-20xx Sample Learning Co."
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Silver
        Me.TabPage5.Controls.Add(Me.btnLockMemo)
        Me.TabPage5.Controls.Add(Me.lblCopyright2)
        Me.TabPage5.Controls.Add(Me.txtMemo)
        Me.TabPage5.Controls.Add(Me.lblMemo)
        Me.TabPage5.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(352, 292)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "メモ"
        '
        'btnLockMemo
        '
        Me.btnLockMemo.BackColor = System.Drawing.Color.Transparent
        Me.btnLockMemo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockMemo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockMemo.Location = New System.Drawing.Point(325, 12)
        Me.btnLockMemo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockMemo.Name = "btnLockMemo"
        Me.btnLockMemo.Size = New System.Drawing.Size(20, 20)
        Me.btnLockMemo.TabIndex = 59
        Me.btnLockMemo.UseVisualStyleBackColor = False
        '
        'lblCopyright2
        '
        Me.lblCopyright2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright2.AutoSize = True
        Me.lblCopyright2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright2.Location = New System.Drawing.Point(63, 274)
        Me.lblCopyright2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCopyright2.Name = "lblCopyright2"
        Me.lblCopyright2.Size = New System.Drawing.Size(275, 12)
        Me.lblCopyright2.TabIndex = 58
        Me.lblCopyright2.Text = "Copyright(C)1995-20xx Sample Learning Co."
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.Location = New System.Drawing.Point(8, 32)
        Me.txtMemo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMemo.MaxLength = 5000
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ReadOnly = True
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.Size = New System.Drawing.Size(337, 233)
        Me.txtMemo.TabIndex = 57
        Me.txtMemo.Text = "TextBox1"
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMemo.Location = New System.Drawing.Point(6, 16)
        Me.lblMemo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(22, 12)
        Me.lblMemo.TabIndex = 44
        Me.lblMemo.Text = "メモ"
        '
        'lblTitleSetsumon
        '
        Me.lblTitleSetsumon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleSetsumon.Location = New System.Drawing.Point(126, 32)
        Me.lblTitleSetsumon.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitleSetsumon.Name = "lblTitleSetsumon"
        Me.lblTitleSetsumon.Size = New System.Drawing.Size(34, 16)
        Me.lblTitleSetsumon.TabIndex = 78
        Me.lblTitleSetsumon.Text = "設問"
        '
        'lblTitleMondaiNaiyou
        '
        Me.lblTitleMondaiNaiyou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleMondaiNaiyou.Location = New System.Drawing.Point(6, 58)
        Me.lblTitleMondaiNaiyou.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitleMondaiNaiyou.Name = "lblTitleMondaiNaiyou"
        Me.lblTitleMondaiNaiyou.Size = New System.Drawing.Size(101, 16)
        Me.lblTitleMondaiNaiyou.TabIndex = 77
        Me.lblTitleMondaiNaiyou.Text = "単元・内容"
        '
        'lblTitleFileNo
        '
        Me.lblTitleFileNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleFileNo.Location = New System.Drawing.Point(6, 32)
        Me.lblTitleFileNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitleFileNo.Name = "lblTitleFileNo"
        Me.lblTitleFileNo.Size = New System.Drawing.Size(42, 16)
        Me.lblTitleFileNo.TabIndex = 76
        Me.lblTitleFileNo.Text = "FileNo"
        '
        'txtFileNo
        '
        Me.txtFileNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFileNo.Location = New System.Drawing.Point(48, 28)
        Me.txtFileNo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFileNo.Name = "txtFileNo"
        Me.txtFileNo.ReadOnly = True
        Me.txtFileNo.Size = New System.Drawing.Size(64, 19)
        Me.txtFileNo.TabIndex = 75
        Me.txtFileNo.Text = "E000E0"
        '
        'txtSetsumon
        '
        Me.txtSetsumon.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSetsumon.Location = New System.Drawing.Point(160, 28)
        Me.txtSetsumon.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSetsumon.Name = "txtSetsumon"
        Me.txtSetsumon.ReadOnly = True
        Me.txtSetsumon.Size = New System.Drawing.Size(194, 19)
        Me.txtSetsumon.TabIndex = 74
        '
        'txtMondaiNaiyou
        '
        Me.txtMondaiNaiyou.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMondaiNaiyou.Location = New System.Drawing.Point(8, 74)
        Me.txtMondaiNaiyou.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMondaiNaiyou.Name = "txtMondaiNaiyou"
        Me.txtMondaiNaiyou.ReadOnly = True
        Me.txtMondaiNaiyou.Size = New System.Drawing.Size(346, 19)
        Me.txtMondaiNaiyou.TabIndex = 72
        '
        'txtKaniHyouji
        '
        Me.txtKaniHyouji.AgreementWord = False
        Me.txtKaniHyouji.BackColor = System.Drawing.Color.White
        Me.txtKaniHyouji.ContextMenuStrip = Me.ContextMenu_KaniHyouji
        Me.txtKaniHyouji.Location = New System.Drawing.Point(8, 120)
        Me.txtKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKaniHyouji.MaxLength = 32767
        Me.txtKaniHyouji.Name = "txtKaniHyouji"
        Me.txtKaniHyouji.ReadOnly = True
        Me.txtKaniHyouji.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtKaniHyouji.Size = New System.Drawing.Size(346, 225)
        Me.txtKaniHyouji.TabIndex = 6
        Me.txtKaniHyouji.Text = ""
        '
        'ContextMenu_KaniHyouji
        '
        Me.ContextMenu_KaniHyouji.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMenuKaniHyouji_Undo, Me.ToolStripSeparator1, Me.conMenuKaniHyouji_Cut, Me.conMenuKaniHyouji_Copy, Me.conMenuKaniHyouji_Paste, Me.conMenuKaniHyouji_Delete, Me.ToolStripSeparator2, Me.conMenuKaniHyouji_SelectAll})
        Me.ContextMenu_KaniHyouji.Name = "ContextMenu_KaniHyouji"
        Me.ContextMenu_KaniHyouji.Size = New System.Drawing.Size(155, 148)
        '
        'conMenuKaniHyouji_Undo
        '
        Me.conMenuKaniHyouji_Undo.Name = "conMenuKaniHyouji_Undo"
        Me.conMenuKaniHyouji_Undo.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Undo.Text = "元に戻す(&U)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'conMenuKaniHyouji_Cut
        '
        Me.conMenuKaniHyouji_Cut.Name = "conMenuKaniHyouji_Cut"
        Me.conMenuKaniHyouji_Cut.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Cut.Text = "切り取り(&T)"
        '
        'conMenuKaniHyouji_Copy
        '
        Me.conMenuKaniHyouji_Copy.Name = "conMenuKaniHyouji_Copy"
        Me.conMenuKaniHyouji_Copy.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Copy.Text = "コピー(&C)"
        '
        'conMenuKaniHyouji_Paste
        '
        Me.conMenuKaniHyouji_Paste.Name = "conMenuKaniHyouji_Paste"
        Me.conMenuKaniHyouji_Paste.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Paste.Text = "貼り付け(&P)"
        '
        'conMenuKaniHyouji_Delete
        '
        Me.conMenuKaniHyouji_Delete.Name = "conMenuKaniHyouji_Delete"
        Me.conMenuKaniHyouji_Delete.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Delete.Text = "削除(&D)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        'conMenuKaniHyouji_SelectAll
        '
        Me.conMenuKaniHyouji_SelectAll.Name = "conMenuKaniHyouji_SelectAll"
        Me.conMenuKaniHyouji_SelectAll.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_SelectAll.Text = "すべて選択(&A)"
        '
        'txtPreTitle
        '
        Me.txtPreTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPreTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPreTitle.Location = New System.Drawing.Point(0, 0)
        Me.txtPreTitle.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPreTitle.Multiline = True
        Me.txtPreTitle.Name = "txtPreTitle"
        Me.txtPreTitle.ReadOnly = True
        Me.txtPreTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreTitle.Size = New System.Drawing.Size(360, 22)
        Me.txtPreTitle.TabIndex = 55
        Me.txtPreTitle.Text = "問題のタイトルをここに表示"
        '
        'lblTitleKanihyouji
        '
        Me.lblTitleKanihyouji.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleKanihyouji.Location = New System.Drawing.Point(6, 104)
        Me.lblTitleKanihyouji.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitleKanihyouji.Name = "lblTitleKanihyouji"
        Me.lblTitleKanihyouji.Size = New System.Drawing.Size(101, 16)
        Me.lblTitleKanihyouji.TabIndex = 46
        Me.lblTitleKanihyouji.Text = "問題簡易表示"
        '
        'PanelRightTop
        '
        Me.PanelRightTop.BackgroundImage = CType(resources.GetObject("PanelRightTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelRightTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelRightTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRightTop.Controls.Add(Me.btnListenSound)
        Me.PanelRightTop.Controls.Add(Me.btnShowPDF)
        Me.PanelRightTop.Controls.Add(Me.btnShowText)
        Me.PanelRightTop.Controls.Add(Me.btnShowWpAppAll)
        Me.PanelRightTop.Controls.Add(Me.btnShowWpApp)
        Me.PanelRightTop.Controls.Add(Me.btnShowWpAppAns)
        Me.PanelRightTop.Controls.Add(Me.btnShowWpAppExp)
        Me.PanelRightTop.Controls.Add(Me.btnShowInfo)
        Me.PanelRightTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRightTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelRightTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRightTop.Name = "PanelRightTop"
        Me.PanelRightTop.Size = New System.Drawing.Size(364, 24)
        Me.PanelRightTop.TabIndex = 3
        '
        'btnListenSound
        '
        Me.btnListenSound.BackColor = System.Drawing.Color.Transparent
        Me.btnListenSound.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnListenSound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListenSound.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnListenSound.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListenSound.Location = New System.Drawing.Point(0, 0)
        Me.btnListenSound.Margin = New System.Windows.Forms.Padding(2)
        Me.btnListenSound.Name = "btnListenSound"
        Me.btnListenSound.Size = New System.Drawing.Size(40, 20)
        Me.btnListenSound.TabIndex = 7
        Me.btnListenSound.UseVisualStyleBackColor = False
        Me.btnListenSound.Visible = False
        '
        'btnShowPDF
        '
        Me.btnShowPDF.BackColor = System.Drawing.Color.Transparent
        Me.btnShowPDF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowPDF.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowPDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowPDF.Location = New System.Drawing.Point(40, 0)
        Me.btnShowPDF.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowPDF.Name = "btnShowPDF"
        Me.btnShowPDF.Size = New System.Drawing.Size(40, 20)
        Me.btnShowPDF.TabIndex = 6
        Me.btnShowPDF.UseVisualStyleBackColor = False
        '
        'btnShowText
        '
        Me.btnShowText.BackColor = System.Drawing.Color.Transparent
        Me.btnShowText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowText.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowText.Location = New System.Drawing.Point(80, 0)
        Me.btnShowText.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowText.Name = "btnShowText"
        Me.btnShowText.Size = New System.Drawing.Size(40, 20)
        Me.btnShowText.TabIndex = 5
        Me.btnShowText.UseVisualStyleBackColor = False
        '
        'btnShowWpAppAll
        '
        Me.btnShowWpAppAll.BackColor = System.Drawing.Color.Transparent
        Me.btnShowWpAppAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowWpAppAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowWpAppAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowWpAppAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowWpAppAll.Location = New System.Drawing.Point(120, 0)
        Me.btnShowWpAppAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowWpAppAll.Name = "btnShowWpAppAll"
        Me.btnShowWpAppAll.Size = New System.Drawing.Size(50, 20)
        Me.btnShowWpAppAll.TabIndex = 3
        Me.btnShowWpAppAll.UseVisualStyleBackColor = False
        '
        'btnShowWpApp
        '
        Me.btnShowWpApp.BackColor = System.Drawing.Color.Transparent
        Me.btnShowWpApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowWpApp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowWpApp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowWpApp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowWpApp.Location = New System.Drawing.Point(170, 0)
        Me.btnShowWpApp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowWpApp.Name = "btnShowWpApp"
        Me.btnShowWpApp.Size = New System.Drawing.Size(50, 20)
        Me.btnShowWpApp.TabIndex = 4
        Me.btnShowWpApp.UseVisualStyleBackColor = False
        '
        'btnShowWpAppAns
        '
        Me.btnShowWpAppAns.BackColor = System.Drawing.Color.Transparent
        Me.btnShowWpAppAns.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowWpAppAns.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowWpAppAns.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowWpAppAns.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowWpAppAns.Location = New System.Drawing.Point(220, 0)
        Me.btnShowWpAppAns.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowWpAppAns.Name = "btnShowWpAppAns"
        Me.btnShowWpAppAns.Size = New System.Drawing.Size(50, 20)
        Me.btnShowWpAppAns.TabIndex = 9
        Me.btnShowWpAppAns.UseVisualStyleBackColor = False
        '
        'btnShowWpAppExp
        '
        Me.btnShowWpAppExp.BackColor = System.Drawing.Color.Transparent
        Me.btnShowWpAppExp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowWpAppExp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowWpAppExp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowWpAppExp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowWpAppExp.Location = New System.Drawing.Point(270, 0)
        Me.btnShowWpAppExp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowWpAppExp.Name = "btnShowWpAppExp"
        Me.btnShowWpAppExp.Size = New System.Drawing.Size(50, 20)
        Me.btnShowWpAppExp.TabIndex = 10
        Me.btnShowWpAppExp.UseVisualStyleBackColor = False
        '
        'btnShowInfo
        '
        Me.btnShowInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnShowInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnShowInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowInfo.Location = New System.Drawing.Point(320, 0)
        Me.btnShowInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowInfo.Name = "btnShowInfo"
        Me.btnShowInfo.Size = New System.Drawing.Size(40, 20)
        Me.btnShowInfo.TabIndex = 11
        Me.btnShowInfo.UseVisualStyleBackColor = False
        '
        'imgLockText
        '
        Me.imgLockText.ImageStream = CType(resources.GetObject("imgLockText.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLockText.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLockText.Images.SetKeyName(0, "")
        Me.imgLockText.Images.SetKeyName(1, "")
        '
        'imgSizeKaniHyouji
        '
        Me.imgSizeKaniHyouji.ImageStream = CType(resources.GetObject("imgSizeKaniHyouji.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSizeKaniHyouji.TransparentColor = System.Drawing.Color.Transparent
        Me.imgSizeKaniHyouji.Images.SetKeyName(0, "")
        Me.imgSizeKaniHyouji.Images.SetKeyName(1, "")
        '
        'imgListenSound
        '
        Me.imgListenSound.ImageStream = CType(resources.GetObject("imgListenSound.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListenSound.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListenSound.Images.SetKeyName(0, "")
        Me.imgListenSound.Images.SetKeyName(1, "")
        '
        'imgShowPDF
        '
        Me.imgShowPDF.ImageStream = CType(resources.GetObject("imgShowPDF.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowPDF.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowPDF.Images.SetKeyName(0, "")
        Me.imgShowPDF.Images.SetKeyName(1, "")
        '
        'imgShowText
        '
        Me.imgShowText.ImageStream = CType(resources.GetObject("imgShowText.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowText.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowText.Images.SetKeyName(0, "")
        Me.imgShowText.Images.SetKeyName(1, "")
        '
        'imgShowWpAppAll
        '
        Me.imgShowWpAppAll.ImageStream = CType(resources.GetObject("imgShowWpAppAll.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpAppAll.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpAppAll.Images.SetKeyName(0, "")
        Me.imgShowWpAppAll.Images.SetKeyName(1, "")
        '
        'imgShowWpApp
        '
        Me.imgShowWpApp.ImageStream = CType(resources.GetObject("imgShowWpApp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpApp.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpApp.Images.SetKeyName(0, "")
        Me.imgShowWpApp.Images.SetKeyName(1, "")
        '
        'imgShowWpAppAns
        '
        Me.imgShowWpAppAns.ImageStream = CType(resources.GetObject("imgShowWpAppAns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpAppAns.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpAppAns.Images.SetKeyName(0, "")
        Me.imgShowWpAppAns.Images.SetKeyName(1, "")
        '
        'imgShowWpAppExp
        '
        Me.imgShowWpAppExp.ImageStream = CType(resources.GetObject("imgShowWpAppExp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpAppExp.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpAppExp.Images.SetKeyName(0, "")
        Me.imgShowWpAppExp.Images.SetKeyName(1, "")
        '
        'imgShowInfo
        '
        Me.imgShowInfo.ImageStream = CType(resources.GetObject("imgShowInfo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowInfo.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowInfo.Images.SetKeyName(0, "")
        Me.imgShowInfo.Images.SetKeyName(1, "")
        '
        'PanelMid
        '
        Me.PanelMid.Controls.Add(Me.PanelMidBtm)
        Me.PanelMid.Controls.Add(Me.splMidMid)
        Me.PanelMid.Controls.Add(Me.PanelMidTop)
        Me.PanelMid.Controls.Add(Me.PanelPreviewControl)
        Me.PanelMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMid.Location = New System.Drawing.Point(228, 1)
        Me.PanelMid.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMid.Name = "PanelMid"
        Me.PanelMid.Size = New System.Drawing.Size(392, 594)
        Me.PanelMid.TabIndex = 8
        '
        'PanelMidBtm
        '
        Me.PanelMidBtm.Controls.Add(Me.grdWel)
        Me.PanelMidBtm.Controls.Add(Me.PanelWel)
        Me.PanelMidBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMidBtm.Location = New System.Drawing.Point(0, 434)
        Me.PanelMidBtm.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMidBtm.Name = "PanelMidBtm"
        Me.PanelMidBtm.Size = New System.Drawing.Size(380, 160)
        Me.PanelMidBtm.TabIndex = 2
        '
        'grdWel
        '
        Me.grdWel.AllowDrop = True
        Me.grdWel.AllowSorting = False
        Me.grdWel.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdWel.ContextMenu = Me.ContextMenu_Wel
        Me.grdWel.DataMember = ""
        Me.grdWel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWel.Location = New System.Drawing.Point(0, 24)
        Me.grdWel.Margin = New System.Windows.Forms.Padding(2)
        Me.grdWel.Name = "grdWel"
        Me.grdWel.ReadOnly = True
        Me.grdWel.Size = New System.Drawing.Size(380, 136)
        Me.grdWel.TabIndex = 2
        '
        'ContextMenu_Wel
        '
        Me.ContextMenu_Wel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuWel_TrayDel, Me.conMenuWel_PDF, Me.conMenuWel_Text, Me.conMenuWel_WpAll, Me.conMenuWel_WpTan, Me.conMenuWel_WpAns, Me.conMenuWel_WpExp, Me.conMenuWel_Info, Me.conMenuWel_AllCheckOn, Me.conMenuWel_AllCheckOff})
        '
        'conMenuWel_TrayDel
        '
        Me.conMenuWel_TrayDel.Index = 0
        Me.conMenuWel_TrayDel.Text = "トレイから削除(&D)"
        Me.conMenuWel_TrayDel.Visible = False
        '
        'conMenuWel_PDF
        '
        Me.conMenuWel_PDF.Index = 1
        Me.conMenuWel_PDF.Text = "PDF表示(&P)"
        '
        'conMenuWel_Text
        '
        Me.conMenuWel_Text.Index = 2
        Me.conMenuWel_Text.Text = "テキスト表示(&T)"
        '
        'conMenuWel_WpAll
        '
        Me.conMenuWel_WpAll.Index = 3
        Me.conMenuWel_WpAll.Text = "ワープロ全問表示(&A)"
        '
        'conMenuWel_WpTan
        '
        Me.conMenuWel_WpTan.Index = 4
        Me.conMenuWel_WpTan.Text = "ワープロ単問表示(&S)"
        '
        'conMenuWel_WpAns
        '
        Me.conMenuWel_WpAns.Index = 5
        Me.conMenuWel_WpAns.Text = "ワープロ解答表示(&K)"
        '
        'conMenuWel_WpExp
        '
        Me.conMenuWel_WpExp.Index = 6
        Me.conMenuWel_WpExp.Text = "ワープロ解説表示(&C)"
        '
        'conMenuWel_Info
        '
        Me.conMenuWel_Info.Index = 7
        Me.conMenuWel_Info.Text = "情報表示(&I)"
        '
        'conMenuWel_AllCheckOn
        '
        Me.conMenuWel_AllCheckOn.Index = 8
        Me.conMenuWel_AllCheckOn.Text = "すべてチェックオン"
        '
        'conMenuWel_AllCheckOff
        '
        Me.conMenuWel_AllCheckOff.Index = 9
        Me.conMenuWel_AllCheckOff.Text = "すべてチェックオフ"
        '
        'PanelWel
        '
        Me.PanelWel.BackgroundImage = CType(resources.GetObject("PanelWel.BackgroundImage"), System.Drawing.Image)
        Me.PanelWel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelWel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWel.Controls.Add(Me.PictureBox1)
        Me.PanelWel.Controls.Add(Me.btnUp)
        Me.PanelWel.Controls.Add(Me.btnDown)
        Me.PanelWel.Controls.Add(Me.btnMakeTest)
        Me.PanelWel.Controls.Add(Me.btnWelClear)
        Me.PanelWel.Controls.Add(Me.txtDummy)
        Me.PanelWel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWel.Location = New System.Drawing.Point(0, 0)
        Me.PanelWel.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelWel.Name = "PanelWel"
        Me.PanelWel.Size = New System.Drawing.Size(380, 24)
        Me.PanelWel.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Location = New System.Drawing.Point(176, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(20, 20)
        Me.btnUp.TabIndex = 8
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Location = New System.Drawing.Point(196, 0)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(20, 20)
        Me.btnDown.TabIndex = 7
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnMakeTest
        '
        Me.btnMakeTest.BackColor = System.Drawing.Color.Transparent
        Me.btnMakeTest.BackgroundImage = CType(resources.GetObject("btnMakeTest.BackgroundImage"), System.Drawing.Image)
        Me.btnMakeTest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMakeTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMakeTest.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMakeTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMakeTest.Location = New System.Drawing.Point(216, 0)
        Me.btnMakeTest.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMakeTest.Name = "btnMakeTest"
        Me.btnMakeTest.Size = New System.Drawing.Size(80, 20)
        Me.btnMakeTest.TabIndex = 6
        Me.btnMakeTest.UseVisualStyleBackColor = False
        '
        'btnWelClear
        '
        Me.btnWelClear.BackColor = System.Drawing.Color.Transparent
        Me.btnWelClear.BackgroundImage = CType(resources.GetObject("btnWelClear.BackgroundImage"), System.Drawing.Image)
        Me.btnWelClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnWelClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWelClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnWelClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnWelClear.Location = New System.Drawing.Point(296, 0)
        Me.btnWelClear.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWelClear.Name = "btnWelClear"
        Me.btnWelClear.Size = New System.Drawing.Size(80, 20)
        Me.btnWelClear.TabIndex = 5
        Me.btnWelClear.UseVisualStyleBackColor = False
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(68, 136)
        Me.txtDummy.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(1, 19)
        Me.txtDummy.TabIndex = 2
        '
        'splMidMid
        '
        Me.splMidMid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMidMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.splMidMid.Location = New System.Drawing.Point(0, 432)
        Me.splMidMid.Margin = New System.Windows.Forms.Padding(2)
        Me.splMidMid.Name = "splMidMid"
        Me.splMidMid.Size = New System.Drawing.Size(380, 2)
        Me.splMidMid.TabIndex = 1
        Me.splMidMid.TabStop = False
        '
        'PanelMidTop
        '
        Me.PanelMidTop.Controls.Add(Me.grdResult)
        Me.PanelMidTop.Controls.Add(Me.PanelResult)
        Me.PanelMidTop.Controls.Add(Me.splMidTop)
        Me.PanelMidTop.Controls.Add(Me.PanelRecord)
        Me.PanelMidTop.Controls.Add(Me.PanelSearchTreeBase)
        Me.PanelMidTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMidTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelMidTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMidTop.Name = "PanelMidTop"
        Me.PanelMidTop.Size = New System.Drawing.Size(380, 432)
        Me.PanelMidTop.TabIndex = 0
        '
        'grdResult
        '
        Me.grdResult.ContextMenu = Me.ContextMenu_Result
        Me.grdResult.DataMember = ""
        Me.grdResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdResult.Location = New System.Drawing.Point(0, 76)
        Me.grdResult.Margin = New System.Windows.Forms.Padding(2)
        Me.grdResult.Name = "grdResult"
        Me.grdResult.ReadOnly = True
        Me.grdResult.Size = New System.Drawing.Size(380, 331)
        Me.grdResult.TabIndex = 4
        '
        'ContextMenu_Result
        '
        Me.ContextMenu_Result.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuResult_TrayIn, Me.conMenuResult_CheckOn, Me.conMenuResult_CheckOff, Me.conMenuResult_PDF, Me.conMenuResult_Text, Me.conMenuResult_WpAll, Me.conMenuResult_WpTan, Me.conMenuResult_WpAns, Me.conMenuResult_WpExp, Me.conMenuResult_Info, Me.conMenuResult_AllCheckOn, Me.conMenuResult_AllCheckOff})
        '
        'conMenuResult_TrayIn
        '
        Me.conMenuResult_TrayIn.Index = 0
        Me.conMenuResult_TrayIn.Text = "トレイに入れる(&I)"
        '
        'conMenuResult_CheckOn
        '
        Me.conMenuResult_CheckOn.Index = 1
        Me.conMenuResult_CheckOn.Text = "チェックオン(&N)"
        '
        'conMenuResult_CheckOff
        '
        Me.conMenuResult_CheckOff.Index = 2
        Me.conMenuResult_CheckOff.Text = "チェックオフ(&F)"
        '
        'conMenuResult_PDF
        '
        Me.conMenuResult_PDF.Index = 3
        Me.conMenuResult_PDF.Text = "PDF表示(&P)"
        '
        'conMenuResult_Text
        '
        Me.conMenuResult_Text.Index = 4
        Me.conMenuResult_Text.Text = "テキスト表示(&T)"
        '
        'conMenuResult_WpAll
        '
        Me.conMenuResult_WpAll.Index = 5
        Me.conMenuResult_WpAll.Text = "ワープロ全問表示(&A)"
        '
        'conMenuResult_WpTan
        '
        Me.conMenuResult_WpTan.Index = 6
        Me.conMenuResult_WpTan.Text = "ワープロ単問表示(&S)"
        '
        'conMenuResult_WpAns
        '
        Me.conMenuResult_WpAns.Index = 7
        Me.conMenuResult_WpAns.Text = "ワープロ解答表示(&K)"
        '
        'conMenuResult_WpExp
        '
        Me.conMenuResult_WpExp.Index = 8
        Me.conMenuResult_WpExp.Text = "ワープロ解説表示(&C)"
        '
        'conMenuResult_Info
        '
        Me.conMenuResult_Info.Index = 9
        Me.conMenuResult_Info.Text = "情報表示(&I)"
        '
        'conMenuResult_AllCheckOn
        '
        Me.conMenuResult_AllCheckOn.Index = 10
        Me.conMenuResult_AllCheckOn.Text = "すべてチェックオン"
        '
        'conMenuResult_AllCheckOff
        '
        Me.conMenuResult_AllCheckOff.Index = 11
        Me.conMenuResult_AllCheckOff.Text = "すべてチェックオフ"
        '
        'PanelResult
        '
        Me.PanelResult.BackgroundImage = CType(resources.GetObject("PanelResult.BackgroundImage"), System.Drawing.Image)
        Me.PanelResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelResult.Controls.Add(Me.PictureBox2)
        Me.PanelResult.Controls.Add(Me.btnExpResult)
        Me.PanelResult.Controls.Add(Me.btnPutTray)
        Me.PanelResult.Controls.Add(Me.btnAllChecked)
        Me.PanelResult.Controls.Add(Me.btnAllUnChecked)
        Me.PanelResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelResult.Location = New System.Drawing.Point(0, 52)
        Me.PanelResult.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelResult.Name = "PanelResult"
        Me.PanelResult.Size = New System.Drawing.Size(380, 24)
        Me.PanelResult.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'btnExpResult
        '
        Me.btnExpResult.BackColor = System.Drawing.Color.Transparent
        Me.btnExpResult.BackgroundImage = CType(resources.GetObject("btnExpResult.BackgroundImage"), System.Drawing.Image)
        Me.btnExpResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpResult.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExpResult.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExpResult.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExpResult.ForeColor = System.Drawing.Color.Black
        Me.btnExpResult.Location = New System.Drawing.Point(96, 0)
        Me.btnExpResult.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExpResult.Name = "btnExpResult"
        Me.btnExpResult.Size = New System.Drawing.Size(40, 20)
        Me.btnExpResult.TabIndex = 11
        Me.btnExpResult.UseVisualStyleBackColor = False
        '
        'btnPutTray
        '
        Me.btnPutTray.BackColor = System.Drawing.Color.Transparent
        Me.btnPutTray.BackgroundImage = CType(resources.GetObject("btnPutTray.BackgroundImage"), System.Drawing.Image)
        Me.btnPutTray.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPutTray.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPutTray.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPutTray.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPutTray.ForeColor = System.Drawing.Color.Black
        Me.btnPutTray.Location = New System.Drawing.Point(136, 0)
        Me.btnPutTray.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPutTray.Name = "btnPutTray"
        Me.btnPutTray.Size = New System.Drawing.Size(80, 20)
        Me.btnPutTray.TabIndex = 5
        Me.btnPutTray.UseVisualStyleBackColor = False
        '
        'btnAllChecked
        '
        Me.btnAllChecked.BackColor = System.Drawing.Color.Transparent
        Me.btnAllChecked.BackgroundImage = CType(resources.GetObject("btnAllChecked.BackgroundImage"), System.Drawing.Image)
        Me.btnAllChecked.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllChecked.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllChecked.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAllChecked.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAllChecked.Location = New System.Drawing.Point(216, 0)
        Me.btnAllChecked.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAllChecked.Name = "btnAllChecked"
        Me.btnAllChecked.Size = New System.Drawing.Size(80, 20)
        Me.btnAllChecked.TabIndex = 4
        Me.btnAllChecked.UseVisualStyleBackColor = False
        '
        'btnAllUnChecked
        '
        Me.btnAllUnChecked.BackColor = System.Drawing.Color.Transparent
        Me.btnAllUnChecked.BackgroundImage = CType(resources.GetObject("btnAllUnChecked.BackgroundImage"), System.Drawing.Image)
        Me.btnAllUnChecked.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllUnChecked.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllUnChecked.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAllUnChecked.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAllUnChecked.Location = New System.Drawing.Point(296, 0)
        Me.btnAllUnChecked.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAllUnChecked.Name = "btnAllUnChecked"
        Me.btnAllUnChecked.Size = New System.Drawing.Size(80, 20)
        Me.btnAllUnChecked.TabIndex = 3
        Me.btnAllUnChecked.UseVisualStyleBackColor = False
        '
        'splMidTop
        '
        Me.splMidTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMidTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.splMidTop.Enabled = False
        Me.splMidTop.Location = New System.Drawing.Point(0, 51)
        Me.splMidTop.Margin = New System.Windows.Forms.Padding(2)
        Me.splMidTop.Name = "splMidTop"
        Me.splMidTop.Size = New System.Drawing.Size(380, 1)
        Me.splMidTop.TabIndex = 5
        Me.splMidTop.TabStop = False
        '
        'PanelRecord
        '
        Me.PanelRecord.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRecord.Controls.Add(Me.lblRecords)
        Me.PanelRecord.Controls.Add(Me.lblPerRecords)
        Me.PanelRecord.Controls.Add(Me.btnMoveLast)
        Me.PanelRecord.Controls.Add(Me.btnMoveNext)
        Me.PanelRecord.Controls.Add(Me.txtRecCount)
        Me.PanelRecord.Controls.Add(Me.btnMovePrev)
        Me.PanelRecord.Controls.Add(Me.btnMoveFirst)
        Me.PanelRecord.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelRecord.Location = New System.Drawing.Point(0, 407)
        Me.PanelRecord.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRecord.Name = "PanelRecord"
        Me.PanelRecord.Size = New System.Drawing.Size(380, 25)
        Me.PanelRecord.TabIndex = 3
        '
        'lblRecords
        '
        Me.lblRecords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lblRecords.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRecords.Location = New System.Drawing.Point(189, 0)
        Me.lblRecords.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(50, 21)
        Me.lblRecords.TabIndex = 6
        Me.lblRecords.Text = "xxxxx"
        Me.lblRecords.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblPerRecords
        '
        Me.lblPerRecords.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPerRecords.Location = New System.Drawing.Point(168, 0)
        Me.lblPerRecords.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPerRecords.Name = "lblPerRecords"
        Me.lblPerRecords.Size = New System.Drawing.Size(21, 21)
        Me.lblPerRecords.TabIndex = 5
        Me.lblPerRecords.Text = " / "
        Me.lblPerRecords.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnMoveLast
        '
        Me.btnMoveLast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveLast.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMoveLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveLast.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveLast.Location = New System.Drawing.Point(142, 0)
        Me.btnMoveLast.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(26, 21)
        Me.btnMoveLast.TabIndex = 4
        Me.btnMoveLast.Text = ">>"
        '
        'btnMoveNext
        '
        Me.btnMoveNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMoveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveNext.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveNext.Location = New System.Drawing.Point(116, 0)
        Me.btnMoveNext.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(26, 21)
        Me.btnMoveNext.TabIndex = 3
        Me.btnMoveNext.Text = ">"
        '
        'txtRecCount
        '
        Me.txtRecCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtRecCount.Location = New System.Drawing.Point(52, 0)
        Me.txtRecCount.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRecCount.Name = "txtRecCount"
        Me.txtRecCount.ReadOnly = True
        Me.txtRecCount.Size = New System.Drawing.Size(64, 19)
        Me.txtRecCount.TabIndex = 2
        Me.txtRecCount.Text = "38"
        Me.txtRecCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnMovePrev
        '
        Me.btnMovePrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMovePrev.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMovePrev.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMovePrev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMovePrev.Location = New System.Drawing.Point(26, 0)
        Me.btnMovePrev.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMovePrev.Name = "btnMovePrev"
        Me.btnMovePrev.Size = New System.Drawing.Size(26, 21)
        Me.btnMovePrev.TabIndex = 1
        Me.btnMovePrev.Text = "<"
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMoveFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveFirst.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveFirst.Location = New System.Drawing.Point(0, 0)
        Me.btnMoveFirst.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(26, 21)
        Me.btnMoveFirst.TabIndex = 0
        Me.btnMoveFirst.Text = "<<"
        '
        'PanelSearchTreeBase
        '
        Me.PanelSearchTreeBase.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSearchTreeBase.Controls.Add(Me.PanelSTBottom)
        Me.PanelSearchTreeBase.Controls.Add(Me.PanelSTTop)
        Me.PanelSearchTreeBase.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSearchTreeBase.Location = New System.Drawing.Point(0, 0)
        Me.PanelSearchTreeBase.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSearchTreeBase.Name = "PanelSearchTreeBase"
        Me.PanelSearchTreeBase.Size = New System.Drawing.Size(380, 51)
        Me.PanelSearchTreeBase.TabIndex = 0
        '
        'PanelSTBottom
        '
        Me.PanelSTBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSTBottom.Controls.Add(Me.grdSearchTree)
        Me.PanelSTBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSTBottom.Location = New System.Drawing.Point(0, 24)
        Me.PanelSTBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSTBottom.Name = "PanelSTBottom"
        Me.PanelSTBottom.Size = New System.Drawing.Size(380, 27)
        Me.PanelSTBottom.TabIndex = 13
        '
        'grdSearchTree
        '
        Me.grdSearchTree.AllowNavigation = False
        Me.grdSearchTree.AllowSorting = False
        Me.grdSearchTree.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSearchTree.CaptionVisible = False
        Me.grdSearchTree.DataMember = ""
        Me.grdSearchTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSearchTree.FlatMode = True
        Me.grdSearchTree.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.grdSearchTree.HeaderBackColor = System.Drawing.SystemColors.Window
        Me.grdSearchTree.HeaderFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdSearchTree.HeaderForeColor = System.Drawing.SystemColors.WindowText
        Me.grdSearchTree.Location = New System.Drawing.Point(0, 0)
        Me.grdSearchTree.Margin = New System.Windows.Forms.Padding(2)
        Me.grdSearchTree.Name = "grdSearchTree"
        Me.grdSearchTree.ParentRowsVisible = False
        Me.grdSearchTree.ReadOnly = True
        Me.grdSearchTree.RowHeadersVisible = False
        Me.grdSearchTree.Size = New System.Drawing.Size(376, 23)
        Me.grdSearchTree.TabIndex = 0
        Me.grdSearchTree.TabStop = False
        '
        'PanelSTTop
        '
        Me.PanelSTTop.BackgroundImage = CType(resources.GetObject("PanelSTTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelSTTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelSTTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSTTop.Controls.Add(Me.PictureBox3)
        Me.PanelSTTop.Controls.Add(Me.btnJKBack)
        Me.PanelSTTop.Controls.Add(Me.btnJKForward)
        Me.PanelSTTop.Controls.Add(Me.btnClearJoken)
        Me.PanelSTTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSTTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelSTTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSTTop.Name = "PanelSTTop"
        Me.PanelSTTop.Size = New System.Drawing.Size(380, 24)
        Me.PanelSTTop.TabIndex = 12
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.TabStop = False
        '
        'btnJKBack
        '
        Me.btnJKBack.BackColor = System.Drawing.Color.Transparent
        Me.btnJKBack.BackgroundImage = CType(resources.GetObject("btnJKBack.BackgroundImage"), System.Drawing.Image)
        Me.btnJKBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKBack.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKBack.Location = New System.Drawing.Point(256, 0)
        Me.btnJKBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKBack.Name = "btnJKBack"
        Me.btnJKBack.Size = New System.Drawing.Size(20, 20)
        Me.btnJKBack.TabIndex = 6
        Me.btnJKBack.UseVisualStyleBackColor = False
        '
        'btnJKForward
        '
        Me.btnJKForward.BackColor = System.Drawing.Color.Transparent
        Me.btnJKForward.BackgroundImage = CType(resources.GetObject("btnJKForward.BackgroundImage"), System.Drawing.Image)
        Me.btnJKForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKForward.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKForward.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKForward.Location = New System.Drawing.Point(276, 0)
        Me.btnJKForward.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKForward.Name = "btnJKForward"
        Me.btnJKForward.Size = New System.Drawing.Size(20, 20)
        Me.btnJKForward.TabIndex = 5
        Me.btnJKForward.UseVisualStyleBackColor = False
        '
        'btnClearJoken
        '
        Me.btnClearJoken.BackColor = System.Drawing.Color.Transparent
        Me.btnClearJoken.BackgroundImage = CType(resources.GetObject("btnClearJoken.BackgroundImage"), System.Drawing.Image)
        Me.btnClearJoken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearJoken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearJoken.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearJoken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearJoken.Location = New System.Drawing.Point(296, 0)
        Me.btnClearJoken.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearJoken.Name = "btnClearJoken"
        Me.btnClearJoken.Size = New System.Drawing.Size(80, 20)
        Me.btnClearJoken.TabIndex = 4
        Me.btnClearJoken.UseVisualStyleBackColor = False
        '
        'PanelPreviewControl
        '
        Me.PanelPreviewControl.Controls.Add(Me.btnPreviewControl)
        Me.PanelPreviewControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelPreviewControl.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelPreviewControl.Location = New System.Drawing.Point(380, 0)
        Me.PanelPreviewControl.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelPreviewControl.Name = "PanelPreviewControl"
        Me.PanelPreviewControl.Size = New System.Drawing.Size(12, 594)
        Me.PanelPreviewControl.TabIndex = 9
        '
        'btnPreviewControl
        '
        Me.btnPreviewControl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPreviewControl.BackColor = System.Drawing.Color.Transparent
        Me.btnPreviewControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreviewControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreviewControl.FlatAppearance.BorderSize = 0
        Me.btnPreviewControl.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPreviewControl.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPreviewControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewControl.ImageList = Me.imgPreviewControl
        Me.btnPreviewControl.Location = New System.Drawing.Point(0, 216)
        Me.btnPreviewControl.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPreviewControl.Name = "btnPreviewControl"
        Me.btnPreviewControl.Size = New System.Drawing.Size(10, 50)
        Me.btnPreviewControl.TabIndex = 0
        Me.btnPreviewControl.UseVisualStyleBackColor = False
        '
        'imgPreviewControl
        '
        Me.imgPreviewControl.ImageStream = CType(resources.GetObject("imgPreviewControl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgPreviewControl.TransparentColor = System.Drawing.Color.Transparent
        Me.imgPreviewControl.Images.SetKeyName(0, "")
        Me.imgPreviewControl.Images.SetKeyName(1, "")
        Me.imgPreviewControl.Images.SetKeyName(2, "")
        Me.imgPreviewControl.Images.SetKeyName(3, "")
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        Me.Timer1.SynchronizingObject = Me
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 607)
        Me.Controls.Add(Me.PanelMid)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.splLeft)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelToolBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(700, 550)
        Me.Name = "frmMain"
        Me.Text = "センターTen20xx科目"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeftBtm.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCtrKensakuJoken.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PanelLeftTop.ResumeLayout(False)
        Me.gboxKensakuTaisyou.ResumeLayout(False)
        Me.gboxListJunjo.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRightBtm.ResumeLayout(False)
        Me.PanelRightBtm.PerformLayout()
        Me.TabCtrPreview.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ContextMenu_KaniHyouji.ResumeLayout(False)
        Me.PanelRightTop.ResumeLayout(False)
        Me.PanelMid.ResumeLayout(False)
        Me.PanelMidBtm.ResumeLayout(False)
        CType(Me.grdWel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWel.ResumeLayout(False)
        Me.PanelWel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMidTop.ResumeLayout(False)
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelResult.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRecord.ResumeLayout(False)
        Me.PanelRecord.PerformLayout()
        Me.PanelSearchTreeBase.ResumeLayout(False)
        Me.PanelSTBottom.ResumeLayout(False)
        CType(Me.grdSearchTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSTTop.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreviewControl.ResumeLayout(False)
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MenuTMakeTest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTInstData As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHAtFirst As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHTut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHPDFManual As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTHistoryExp As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txtBunrui1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui4 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui5 As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenu_Result As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuResult_TrayIn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_CheckOn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_CheckOff As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_PDF As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_Text As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpTan As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpAll As System.Windows.Forms.MenuItem
    Friend WithEvents lblBikou As System.Windows.Forms.Label
    Friend WithEvents txtBikou As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnJKKatei3 As System.Windows.Forms.Button
    Friend WithEvents btnJKKamoku4 As System.Windows.Forms.Button
    Friend WithEvents btnJKKamoku2 As System.Windows.Forms.Button
    Friend WithEvents btnJKKamoku3 As System.Windows.Forms.Button
    Friend WithEvents btnJKKamoku1 As System.Windows.Forms.Button
    Friend WithEvents btnJKKatei2 As System.Windows.Forms.Button
    Friend WithEvents btnJKKatei1 As System.Windows.Forms.Button
    Friend WithEvents lblJKKamoku As System.Windows.Forms.Label
    Friend WithEvents btnJKMemo2 As System.Windows.Forms.Button
    Friend WithEvents btnJKMemo1 As System.Windows.Forms.Button
    Friend WithEvents lblJKMemo As System.Windows.Forms.Label
    Friend WithEvents btnJKShiken2 As System.Windows.Forms.Button
    Friend WithEvents btnJKShiken1 As System.Windows.Forms.Button
    Friend WithEvents lblJKShiken As System.Windows.Forms.Label
    Friend WithEvents lblJKKatei As System.Windows.Forms.Label
    Friend WithEvents cmbJKShobunrui As System.Windows.Forms.ComboBox
    Friend WithEvents lblJKShobunrui As System.Windows.Forms.Label
    Friend WithEvents cmbJKChubunrui As System.Windows.Forms.ComboBox
    Friend WithEvents lblJKChubunrui As System.Windows.Forms.Label
    Friend WithEvents lblJKDaibunrui As System.Windows.Forms.Label
    Friend WithEvents btnJKNendoAllOn As System.Windows.Forms.Button
    Friend WithEvents btnJKNendoAllOff As System.Windows.Forms.Button
    Friend WithEvents btnJKNendoExec As System.Windows.Forms.Button
    Friend WithEvents chkJKNendo2005 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2004 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2003 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2002 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2001 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2000 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1999 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1998 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1997 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1996 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1987 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1988 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1989 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1990 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1991 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1992 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1993 As System.Windows.Forms.CheckBox

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents chkJKNendo1994 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo1995 As System.Windows.Forms.CheckBox
    Friend WithEvents btnJKMondaiNaiyoExec As System.Windows.Forms.Button
    Friend WithEvents grdResult As DataGridExLib.clsDataGridEx
    Friend WithEvents grdWel As DataGridExLib.clsDataGridEx
    Friend WithEvents splLeftMid As System.Windows.Forms.Splitter
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lblPerRecords As System.Windows.Forms.Label
    Friend WithEvents btnMoveLast As System.Windows.Forms.Button
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents btnMovePrev As System.Windows.Forms.Button
    Friend WithEvents MenuTHistoryImp As System.Windows.Forms.MenuItem
    Friend WithEvents btnWelClear As System.Windows.Forms.Button
    Friend WithEvents MenuEPreview As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_Wel As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuWel_TrayDel As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_PDF As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_Text As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_WpTan As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_WpAll As System.Windows.Forms.MenuItem
    Friend WithEvents btnShowText As System.Windows.Forms.Button
    Friend WithEvents btnShowWpApp As System.Windows.Forms.Button
    Friend WithEvents btnShowWpAppAll As System.Windows.Forms.Button
    Friend WithEvents btnShowPDF As System.Windows.Forms.Button
    Friend WithEvents PanelPreviewControl As System.Windows.Forms.Panel
    Friend WithEvents btnPreviewControl As System.Windows.Forms.Button
    Friend WithEvents imgPreviewControl As System.Windows.Forms.ImageList
    Friend WithEvents btnJKBack As System.Windows.Forms.Button
    Friend WithEvents btnJKForward As System.Windows.Forms.Button
    Friend WithEvents lblTitleMondaiNaiyou As System.Windows.Forms.Label
    Friend WithEvents txtMondaiNaiyou As System.Windows.Forms.TextBox
    Friend WithEvents lblTitleSetsumon As System.Windows.Forms.Label
    Friend WithEvents txtSetsumon As System.Windows.Forms.TextBox
    Friend WithEvents lblTitleFileNo As System.Windows.Forms.Label
    Friend WithEvents txtFileNo As System.Windows.Forms.TextBox
    Friend WithEvents btnListenSound As System.Windows.Forms.Button
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuView As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents chkJKNendo2006 As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearJoken2 As System.Windows.Forms.Button
    Friend WithEvents btnJKBack2 As System.Windows.Forms.Button
    Friend WithEvents splMidTop As System.Windows.Forms.Splitter
    Friend WithEvents MenuEOpenSound As System.Windows.Forms.MenuItem
    Friend WithEvents PanelWel As System.Windows.Forms.Panel
    Friend WithEvents PanelResult As System.Windows.Forms.Panel
    Friend WithEvents PanelRecord As System.Windows.Forms.Panel
    Friend WithEvents PanelSearchTreeBase As System.Windows.Forms.Panel
    Friend WithEvents PanelSTTop As System.Windows.Forms.Panel
    Friend WithEvents PanelSTBottom As System.Windows.Forms.Panel
    Friend WithEvents MenuEEditAns As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpAns As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_WpAns As System.Windows.Forms.MenuItem
    Friend WithEvents btnShowWpAppAns As System.Windows.Forms.Button
    Friend WithEvents grdSearchTree As SearchTreeLib.SearchTree
    Friend WithEvents imgListenSound As System.Windows.Forms.ImageList
    Friend WithEvents btnShowWpAppExp As System.Windows.Forms.Button
#End Region
End Class
