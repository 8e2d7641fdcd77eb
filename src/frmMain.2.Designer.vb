Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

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
