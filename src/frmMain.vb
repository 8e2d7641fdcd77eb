' Holds the controls and the state the main search window keeps between events. Its layout is
' built from panels, splitters and tab controls, alongside search-condition inputs, menus, context
' menus and image lists. Every control is declared WithEvents, so event procedures can attach to
' it with a Handles clause, and assigning a new object to the field moves those handlers to that
' object. Private fields carry state from one event to a later one: the current condition set, the
' preview width, the row and column of a dropped-down combo box, where a drag started, which tree
' node is selected and the grid the preview was drawn from. Constants hold tooltip texts for
' toggle buttons, two debug switches and the text pieces used to build search-tree node labels.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メインフォームで表示されるコントロール
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These entries use the classic MenuItem type, whose Click event reaches a handler through
    ''' WithEvents. Numbered names such as MenuItem18 give no hint of the entry, so check an item's
    ''' Text before attaching a handler to it.
    ''' </summary>
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTOption As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in the docking order. The order of each
    ''' panel and its splitter therefore decides which side moves when the user drags.
    ''' </summary>
    Friend WithEvents PanelToolBar As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents splLeft As System.Windows.Forms.Splitter
    Friend WithEvents PanelLeftTop As System.Windows.Forms.Panel
    Friend WithEvents PanelLeftBtm As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelMid As System.Windows.Forms.Panel
    Friend WithEvents PanelMidTop As System.Windows.Forms.Panel
    Friend WithEvents splMidMid As System.Windows.Forms.Splitter
    Friend WithEvents PanelMidBtm As System.Windows.Forms.Panel
    Friend WithEvents TabCtrKensakuJoken As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelRightBtm As System.Windows.Forms.Panel
    Friend WithEvents PanelRightTop As System.Windows.Forms.Panel
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    Friend WithEvents txtPreTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui4 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui3 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui2 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui5 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui1 As System.Windows.Forms.Label
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnMakeTest As System.Windows.Forms.Button
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents txtRecCount As System.Windows.Forms.TextBox
    Friend WithEvents btnPutTray As System.Windows.Forms.Button
    Friend WithEvents btnAllChecked As System.Windows.Forms.Button
    Friend WithEvents btnAllUnChecked As System.Windows.Forms.Button
    ''' <summary>
    ''' This box is a class from RichTextBoxExLib rather than the standard RichTextBox, so the
    ''' members and events available on it are the ones that class exposes.
    ''' </summary>
    Friend WithEvents txtKaniHyouji As RichTextBoxExLib.clsRichTextBoxEx
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearJoken As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This context menu uses the older ContextMenu and MenuItem types, while
    ''' ContextMenu_KaniHyouji further down uses ContextMenuStrip and ToolStripMenuItem. A control
    ''' takes the first kind through its ContextMenu property and the second through
    ''' ContextMenuStrip, and the two raise Click from different classes.
    ''' </summary>
    Friend WithEvents ContextMenu_TreeView As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuTrVw_Kakunou As System.Windows.Forms.MenuItem
    Friend WithEvents cboFreeWord As System.Windows.Forms.ComboBox
    Friend WithEvents rdoHidukeJun As System.Windows.Forms.RadioButton
    Friend WithEvents rdo50OnJun As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMondai As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMemo As System.Windows.Forms.RadioButton
    Friend WithEvents conMenuTrVw_DeleteNode As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTrVw_NameChg As System.Windows.Forms.MenuItem
    Friend WithEvents lblTitleKanihyouji As System.Windows.Forms.Label
    Friend WithEvents gboxKensakuTaisyou As System.Windows.Forms.GroupBox
    Friend WithEvents gboxListJunjo As System.Windows.Forms.GroupBox
    Friend WithEvents MenuHVersion As System.Windows.Forms.MenuItem
    Friend WithEvents cmbJKDaibunrui As System.Windows.Forms.ComboBox
    Friend WithEvents MenuFOpenPDF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenWord As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenIchitaro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenLib As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditPDF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditDoc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTool As System.Windows.Forms.MenuItem
    Friend WithEvents btnShowInfo As System.Windows.Forms.Button
    ''' <summary>
    ''' A control that shows an image from one of these lists picks it by index or by key.
    ''' Reordering images inside a list therefore changes what any control that uses an index
    ''' displays.
    ''' </summary>
    Friend WithEvents imgShowPDF As System.Windows.Forms.ImageList
    Friend WithEvents imgShowText As System.Windows.Forms.ImageList
    Friend WithEvents imgShowWpApp As System.Windows.Forms.ImageList
    Friend WithEvents imgShowWpAppAll As System.Windows.Forms.ImageList
    Friend WithEvents imgShowWpAppAns As System.Windows.Forms.ImageList
    Friend WithEvents imgShowWpAppExp As System.Windows.Forms.ImageList
    Friend WithEvents imgShowInfo As System.Windows.Forms.ImageList
    Friend WithEvents MenuEEditExp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditInfo As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_WpExp As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_Info As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditDocTan As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpExp As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_Info As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEMaxMin As System.Windows.Forms.MenuItem
    Friend WithEvents TabCtrPreview As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lblCopyright2 As System.Windows.Forms.Label
    Friend WithEvents imgLockText As System.Windows.Forms.ImageList
    Friend WithEvents imgSizeKaniHyouji As System.Windows.Forms.ImageList
    Friend WithEvents btnSizeKaniHyouji As System.Windows.Forms.Button
    Friend WithEvents btnLockKaniHyouji As System.Windows.Forms.Button
    Friend WithEvents btnLockBikou As System.Windows.Forms.Button
    Friend WithEvents btnLockMemo As System.Windows.Forms.Button
    ''' <summary>
    ''' The year check boxes are declared out of order, with 2009 at the end. Declaration order has
    ''' no effect on layout or tab order, which come from each control's own properties.
    ''' </summary>
    Friend WithEvents chkJKNendo2007 As System.Windows.Forms.CheckBox
    Friend WithEvents lblJKMondaiNaiyouNot As System.Windows.Forms.Label
    Friend WithEvents chkJKMondaiNaiyouNot As System.Windows.Forms.CheckBox
    Friend WithEvents lboxJKSyoubunrui As System.Windows.Forms.ListBox
    Friend WithEvents lboxJKCyubunrui As System.Windows.Forms.ListBox
    Friend WithEvents lboxJKDaibunrui As System.Windows.Forms.ListBox
    Friend WithEvents rdoBunrui As System.Windows.Forms.RadioButton
    Friend WithEvents lblMondaiNaiyouTips As System.Windows.Forms.Label
    Friend WithEvents MenuTResultExp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents btnExpResult As System.Windows.Forms.Button
    Friend WithEvents btnInpHistry As System.Windows.Forms.Button
    Friend WithEvents btnExpHistry As System.Windows.Forms.Button
    Friend WithEvents chkJKNendo2008 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2010 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2011 As System.Windows.Forms.CheckBox
    Friend WithEvents MenuHSystemInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents chkJKNendo2012 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Separators are items of the strip too, so they take up positions in its Items collection.
    ''' Between undo and select-all there are two of them.
    ''' </summary>
    Friend WithEvents ContextMenu_KaniHyouji As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conMenuKaniHyouji_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conMenuKaniHyouji_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conMenuKaniHyouji_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conMenuKaniHyouji_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conMenuKaniHyouji_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conMenuKaniHyouji_SelectAll As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The all-check on and all-check off entries exist twice, once under conMenuResult_ and once
    ''' under conMenuWel_. Each is its own field, so one handler needs a Handles clause that names
    ''' both fields, or each field needs its own handler.
    ''' </summary>
    Friend WithEvents conMenuResult_AllCheckOn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_AllCheckOff As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_AllCheckOn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuWel_AllCheckOff As System.Windows.Forms.MenuItem
    Friend WithEvents btnGoHelp As System.Windows.Forms.Button
    Friend WithEvents chkJKNendo2009 As System.Windows.Forms.CheckBox

# Region "#00 フィールド"
    'スタートアップフォーム関連

    '現在の条件集合。一覧で使用
    Private pv_sNowJK As String

    'プレビュー幅
    Private pv_iPreviewWidth As Integer

    'コンボボックスのドロップダウン状態。該当コンボボックスの行及び列がここに格納される
    Private pv_sDropDownRow As String
    ''' <summary>
    ''' This is the column half of the drop-down position. Both halves are strings, which hold
    ''' Nothing until they are assigned, so before the first drop-down they read as Nothing.
    ''' </summary>
    Private pv_sDropDownCol As String

    'ワークエリアDrag&Drop関連。Dorpされるのが検索一覧か検索回答ワークエリア自体かどちらからドラッグされてきたのか
    Private pv_sWhichDragFrom As String

    'ワークエリアDrag&Drop関連。長押ししはじめたときのカーソル位置(余計なドロップを無視するため)
    Private pv_iWelMouseDownRow As Integer
    ''' <summary>
    ''' Integer fields start at 0, so before the first mouse press the stored position reads as row
    ''' 0, column 0.
    ''' </summary>
    Private pv_iWelMouseDownCol As Integer

    'ツリービュー関連。選択されているノードのフルパス。ルートノードは含まない
    Private pv_sTvFullPath As String


    '検索ツリー関連。クリックした場所がデータグリッドであるか検索入力コントロールであるか(検索ツリーへのDrag&Dropは検索一覧からのときのみ可能)
    Private pv_iActiveGrid As Integer
    'ツリースタイル
    Private pv_sSTColumn() As String
    'Clickした時のグリッドの列
    Private pv_iSTMouseDownCol As Integer

    '検索ツリーの初期状態での高さ

    'プレビュー用参照元データと行番号
    Private pv_grdPrevDataBef As DataGridExLib.clsDataGridEx
    ' True while the preview hides the stored question text of a question without files.
    Private pv_bExamTextHidden As Boolean
    'フラグ

    'tipsメッセージ
    Private Const TIPS_PREVSHOW As String = "プレビューエリアを閉じます"
    ''' <summary>
    ''' Each tooltip text names the action the next click will take, not the current state. The
    ''' PREVSHOW text says the preview area will close, and the PREVHIDE text says it will open.
    ''' </summary>
    Private Const TIPS_PREVHIDE As String = "プレビューエリアを開きます"
    ''' <summary>
    ''' The same pattern holds here: KANIMAX offers to restore the simple display, and KANIMIN
    ''' offers to widen it.
    ''' </summary>
    Private Const TIPS_KANIMAX As String = "問題簡易表示を戻します"
    Private Const TIPS_KANIMIN As String = "問題簡易表示を広げます"
    ''' <summary>
    ''' BTNLOCK offers to make the text writable, and BTNUNLOCK offers to make it read-only, again
    ''' naming the action.
    ''' </summary>
    Private Const TIPS_BTNLOCK As String = "書き込み可能にします"
    Private Const TIPS_BTNUNLOCK As String = "書き込み不可にします"

    'デバッグ用
    Private Const DEBUG_INITSETUP As Boolean = False
    ''' <summary>
    ''' Because these switches are Const Boolean False, any If that tests them is decided at compile
    ''' time. Turning one on needs a rebuild, not a setting.
    ''' </summary>
    Private Const DEBUG_SUCCEEDDB As Boolean = False


    '検索ツリー生成時の使用定数
    Private Const STR_TREEPAUSE As String = ">"
    ''' <summary>
    ''' "&gt;" separates the parts of a node label. STR_TREENOT and STR_TREENOTEND enclose a negated
    ''' part, and STR_TREEORSEP joins alternatives with a space on each side. For example, joining
    ''' "A" and "B" with the separator and enclosing the result gives "NOT(A + B)".
    ''' </summary>
    Private Const STR_TREENOT As String = "NOT("
    Private Const STR_TREENOTEND As String = ")"
    Private Const STR_TREEORSEP As String = " + "
    ''' <summary>
    ''' Each free-word caption ends in " [" and is closed by STR_TREEFREEEND. A word X searched in
    ''' question text therefore reads "問題文 [X]", and the same word searched in classification names
    ''' reads "検索分類名 [X]".
    ''' </summary>
    Private Const STR_TREEFREEMONDAI As String = "問題文 ["
    Private Const STR_TREEFREEMEMO As String = "メモ・備考 ["
    Private Const STR_TREEFREEBUNRUI As String = "検索分類名 ["
    Private Const STR_TREEFREEEND As String = "]"

    ' 問題内容一覧のタイトル行テキスト(全レコード)
    Private Const STR_ALLRECORDS As String = "全レコード"

    '追加するアイテムの幅
    Private Const APPEND_ITEMWIDTH As Integer = 5

    '問題内容一覧のタイトル行テキスト(条件集合未指定)
    Private Const STR_ALLRECORDSJK As String = ""

    'プレビューテンプラをTextBoxから選択するKey
    Private Const TMPL_PREVWP As String = "B5縦-無地."

    '問題内容一覧で、初期状態で空欄にする分類
    Private Const BUNRUI_NONE As String = ""

#End Region

End Class
