' Declares a Windows Forms form, its controls and six tables of bracketed heading marks numbered 1
' to 99. The controls include check boxes, radio buttons, list boxes, picture boxes, a rich text
' box, a grid and a progress bar. Because they are declared WithEvents, handlers with Handles
' clauses can attach to their events. The mark arrays share one indexing rule, so a single number
' selects its plain, answer (解答) or explanation (解説) mark, in either full-width digits or kanji
' numerals. Construction runs InitializeComponent, and Dispose releases the components container
' before the base form.
Imports DataGridExLib
Imports SearchTreeLib
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnMakeTest As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    ''' <summary>
    ''' grdTestList is the one control whose type comes from DataGridExLib, imported above; the
    ''' other controls are System.Windows.Forms types.
    ''' </summary>
    Friend WithEvents grdTestList As DataGridExLib.clsDataGridEx
    Friend WithEvents pbarShinchoku As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pBoxFormat As System.Windows.Forms.PictureBox
    Friend WithEvents lstSelectFormat As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents picBetubetu As System.Windows.Forms.PictureBox
    Friend WithEvents picToiSonota As System.Windows.Forms.PictureBox
    Friend WithEvents picKougo As System.Windows.Forms.PictureBox
    Friend WithEvents lBoxJunjoSample As System.Windows.Forms.ListBox
    Friend WithEvents rdoBetubetu As System.Windows.Forms.RadioButton
    Friend WithEvents rdoToiSonota As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKougo As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUnitDai As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUnitChuu As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInfoExp As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoAns As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoToi As System.Windows.Forms.CheckBox
    Friend WithEvents rchJunjoSample As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Index i holds the mark for number i+1 in full-width digits, so pv_sPartMarkDoc(0) is 【１】 and
    ''' pv_sPartMarkDoc(4) is 【５】; with 99 entries, any index of 99 or above throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim pv_sPartMarkDoc() As String = {"【１】", "【２】", "【３】", "【４】", "【５】", "【６】", "【７】", "【８】", "【９】", "【１０】", "【１１】", "【１２】", "【１３】", "【１４】", "【１５】", "【１６】", "【１７】", "【１８】", "【１９】", "【２０】", "【２１】", "【２２】", "【２３】", "【２４】", "【２５】", "【２６】", "【２７】", "【２８】", "【２９】", "【３０】", "【３１】", "【３２】", "【３３】", "【３４】", "【３５】", "【３６】", "【３７】", "【３８】", "【３９】", "【４０】", "【４１】", "【４２】", "【４３】", "【４４】", "【４５】", "【４６】", "【４７】", "【４８】", "【４９】", _
        "【５０】", "【５１】", "【５２】", "【５３】", "【５４】", "【５５】", "【５６】", "【５７】", "【５８】", "【５９】", "【６０】", "【６１】", "【６２】", "【６３】", "【６４】", "【６５】", "【６６】", "【６７】", "【６８】", "【６９】", "【７０】", "【７１】", "【７２】", "【７３】", "【７４】", "【７５】", "【７６】", "【７７】", "【７８】", "【７９】", "【８０】", "【８１】", "【８２】", "【８３】", "【８４】", "【８５】", "【８６】", "【８７】", "【８８】", "【８９】", _
        "【９０】", "【９１】", "【９２】", "【９３】", "【９４】", "【９５】", "【９６】", "【９７】", "【９８】", "【９９】"}
    ''' <summary>
    ''' Parallel to pv_sPartMarkDoc, with the 解答 (answer) prefix inside the brackets; the same index
    ''' gives the answer mark for the same number, for example index 9 gives 【解答１０】.
    ''' </summary>
    Dim pv_sPartMarkAns() As String = {"【解答１】", "【解答２】", "【解答３】", "【解答４】", "【解答５】", "【解答６】", "【解答７】", "【解答８】", "【解答９】", "【解答１０】", "【解答１１】", "【解答１２】", "【解答１３】", "【解答１４】", "【解答１５】", "【解答１６】", "【解答１７】", "【解答１８】", "【解答１９】", "【解答２０】", "【解答２１】", "【解答２２】", "【解答２３】", "【解答２４】", "【解答２５】", "【解答２６】", "【解答２７】", "【解答２８】", "【解答２９】", "【解答３０】", "【解答３１】", "【解答３２】", "【解答３３】", "【解答３４】", "【解答３５】", "【解答３６】", "【解答３７】", "【解答３８】", "【解答３９】", "【解答４０】", "【解答４１】", "【解答４２】", "【解答４３】", "【解答４４】", "【解答４５】", "【解答４６】", "【解答４７】", "【解答４８】", "【解答４９】", _
        "【解答５０】", "【解答５１】", "【解答５２】", "【解答５３】", "【解答５４】", "【解答５５】", "【解答５６】", "【解答５７】", "【解答５８】", "【解答５９】", "【解答６０】", "【解答６１】", "【解答６２】", "【解答６３】", "【解答６４】", "【解答６５】", "【解答６６】", "【解答６７】", "【解答６８】", "【解答６９】", "【解答７０】", "【解答７１】", "【解答７２】", "【解答７３】", "【解答７４】", "【解答７５】", "【解答７６】", "【解答７７】", "【解答７８】", "【解答７９】", "【解答８０】", "【解答８１】", "【解答８２】", "【解答８３】", "【解答８４】", "【解答８５】", "【解答８６】", "【解答８７】", "【解答８８】", "【解答８９】", _
        "【解答９０】", "【解答９１】", "【解答９２】", "【解答９３】", "【解答９４】", "【解答９５】", "【解答９６】", "【解答９７】", "【解答９８】", "【解答９９】"}
    ''' <summary>
    ''' Same length and order again, with the 解説 (explanation) prefix, so one index picks the plain,
    ''' answer and explanation marks for one number; index 98 gives 【解説９９】.
    ''' </summary>
    Dim pv_sPartMarkExp() As String = {"【解説１】", "【解説２】", "【解説３】", "【解説４】", "【解説５】", "【解説６】", "【解説７】", "【解説８】", "【解説９】", "【解説１０】", "【解説１１】", "【解説１２】", "【解説１３】", "【解説１４】", "【解説１５】", "【解説１６】", "【解説１７】", "【解説１８】", "【解説１９】", "【解説２０】", "【解説２１】", "【解説２２】", "【解説２３】", "【解説２４】", "【解説２５】", "【解説２６】", "【解説２７】", "【解説２８】", "【解説２９】", "【解説３０】", "【解説３１】", "【解説３２】", "【解説３３】", "【解説３４】", "【解説３５】", "【解説３６】", "【解説３７】", "【解説３８】", "【解説３９】", "【解説４０】", "【解説４１】", "【解説４２】", "【解説４３】", "【解説４４】", "【解説４５】", "【解説４６】", "【解説４７】", "【解説４８】", "【解説４９】", _
        "【解説５０】", "【解説５１】", "【解説５２】", "【解説５３】", "【解説５４】", "【解説５５】", "【解説５６】", "【解説５７】", "【解説５８】", "【解説５９】", "【解説６０】", "【解説６１】", "【解説６２】", "【解説６３】", "【解説６４】", "【解説６５】", "【解説６６】", "【解説６７】", "【解説６８】", "【解説６９】", "【解説７０】", "【解説７１】", "【解説７２】", "【解説７３】", "【解説７４】", "【解説７５】", "【解説７６】", "【解説７７】", "【解説７８】", "【解説７９】", "【解説８０】", "【解説８１】", "【解説８２】", "【解説８３】", "【解説８４】", "【解説８５】", "【解説８６】", "【解説８７】", "【解説８８】", "【解説８９】", _
        "【解説９０】", "【解説９１】", "【解説９２】", "【解説９３】", "【解説９４】", "【解説９５】", "【解説９６】", "【解説９７】", "【解説９８】", "【解説９９】"}
    ''' <summary>
    ''' Kanji-numeral counterpart of pv_sPartMarkDoc: index i still stands for number i+1, so index
    ''' 10 gives 【十一】 and the last index, 98, gives 【九十九】.
    ''' </summary>
    Dim pv_sPartMarkDocJ() As String = {"【一】", "【二】", "【三】", "【四】", "【五】", "【六】", "【七】", "【八】", "【九】", "【十】", "【十一】", "【十二】", "【十三】", "【十四】", "【十五】", "【十六】", "【十七】", "【十八】", "【十九】", "【二十】", "【二十一】", "【二十二】", "【二十三】", "【二十四】", "【二十五】", "【二十六】", "【二十七】", "【二十八】", "【二十九】", "【三十】", "【三十一】", "【三十二】", "【三十三】", "【三十四】", "【三十五】", "【三十六】", "【三十七】", "【三十八】", "【三十九】", "【四十】", "【四十一】", "【四十二】", "【四十三】", "【四十四】", "【四十五】", "【四十六】", "【四十七】", _
  "【四十八】", "【四十九】", "【五十】", "【五十一】", "【五十二】", "【五十三】", "【五十四】", "【五十五】", "【五十六】", "【五十七】", "【五十八】", "【五十九】", "【六十】", "【六十一】", "【六十二】", "【六十三】", "【六十四】", "【六十五】", "【六十六】", "【六十七】", "【六十八】", "【六十九】", "【七十】", "【七十一】", "【七十二】", "【七十三】", "【七十四】", "【七十五】", "【七十六】", "【七十七】", "【七十八】", "【七十九】", "【八十】", "【八十一】", "【八十二】", "【八十三】", "【八十四】", "【八十五】", "【八十六】", "【八十七】", "【八十八】", "【八十九】", _
  "【九十】", "【九十一】", "【九十二】", "【九十三】", "【九十四】", "【九十五】", "【九十六】", "【九十七】", "【九十八】", "【九十九】"}

    ''' <summary>
    ''' Answer marks in kanji numerals, indexed exactly like pv_sPartMarkAns, so index 19 gives
    ''' 【解答二十】 where the full-width table gives 【解答２０】.
    ''' </summary>
    Dim pv_sPartMarkAnsJ() As String = {"【解答一】", "【解答二】", "【解答三】", "【解答四】", "【解答五】", "【解答六】", "【解答七】", "【解答八】", "【解答九】", "【解答十】", "【解答十一】", "【解答十二】", "【解答十三】", "【解答十四】", "【解答十五】", "【解答十六】", "【解答十七】", "【解答十八】", "【解答十九】", "【解答二十】", "【解答二十一】", "【解答二十二】", "【解答二十三】", "【解答二十四】", "【解答二十五】", "【解答二十六】", "【解答二十七】", "【解答二十八】", "【解答二十九】", "【解答三十】", "【解答三十一】", "【解答三十二】", "【解答三十三】", "【解答三十四】", "【解答三十五】", "【解答三十六】", "【解答三十七】", "【解答三十八】", "【解答三十九】", "【解答四十】", "【解答四十一】", "【解答四十二】", "【解答四十三】", "【解答四十四】", "【解答四十五】", "【解答四十六】", "【解答四十七】", _
  "【解答四十八】", "【解答四十九】", "【解答五十】", "【解答五十一】", "【解答五十二】", "【解答五十三】", "【解答五十四】", "【解答五十五】", "【解答五十六】", "【解答五十七】", "【解答五十八】", "【解答五十九】", "【解答六十】", "【解答六十一】", "【解答六十二】", "【解答六十三】", "【解答六十四】", "【解答六十五】", "【解答六十六】", "【解答六十七】", "【解答六十八】", "【解答六十九】", "【解答七十】", "【解答七十一】", "【解答七十二】", "【解答七十三】", "【解答七十四】", "【解答七十五】", "【解答七十六】", "【解答七十七】", "【解答七十八】", "【解答七十九】", "【解答八十】", "【解答八十一】", "【解答八十二】", "【解答八十三】", "【解答八十四】", "【解答八十五】", "【解答八十六】", "【解答八十七】", "【解答八十八】", "【解答八十九】", _
  "【解答九十】", "【解答九十一】", "【解答九十二】", "【解答九十三】", "【解答九十四】", "【解答九十五】", "【解答九十六】", "【解答九十七】", "【解答九十八】", "【解答九十九】"}
    ''' <summary>
    ''' Explanation marks in kanji numerals, indexed exactly like pv_sPartMarkExp; for example,
    ''' index 57 gives 【解説五十八】.
    ''' </summary>
    Dim pv_sPartMarkExpJ() As String = {"【解説一】", "【解説二】", "【解説三】", "【解説四】", "【解説五】", "【解説六】", "【解説七】", "【解説八】", "【解説九】", "【解説十】", _
  "【解説十一】", "【解説十二】", "【解説十三】", "【解説十四】", "【解説十五】", "【解説十六】", "【解説十七】", "【解説十八】", "【解説十九】", "【解説二十】", _
  "【解説二十一】", "【解説二十二】", "【解説二十三】", "【解説二十四】", "【解説二十五】", "【解説二十六】", "【解説二十七】", "【解説二十八】", "【解説二十九】", "【解説三十】", "【解説三十一】", "【解説三十二】", "【解説三十三】", "【解説三十四】", "【解説三十五】", "【解説三十六】", "【解説三十七】", "【解説三十八】", "【解説三十九】", "【解説四十】", "【解説四十一】", "【解説四十二】", "【解説四十三】", "【解説四十四】", "【解説四十五】", "【解説四十六】", "【解説四十七】", "【解説四十八】", "【解説四十九】", "【解説五十】", "【解説五十一】", "【解説五十二】", "【解説五十三】", "【解説五十四】", "【解説五十五】", "【解説五十六】", "【解説五十七】", _
  "【解説五十八】", "【解説五十九】", "【解説六十】", "【解説六十一】", "【解説六十二】", "【解説六十三】", "【解説六十四】", "【解説六十五】", "【解説六十六】", "【解説六十七】", "【解説六十八】", "【解説六十九】", "【解説七十】", "【解説七十一】", "【解説七十二】", "【解説七十三】", "【解説七十四】", "【解説七十五】", "【解説七十六】", "【解説七十七】", "【解説七十八】", "【解説七十九】", "【解説八十】", "【解説八十一】", "【解説八十二】", "【解説八十三】", "【解説八十四】", "【解説八十五】", "【解説八十六】", "【解説八十七】", "【解説八十八】", "【解説八十九】", _
  "【解説九十】", "【解説九十一】", "【解説九十二】", "【解説九十三】", "【解説九十四】", "【解説九十五】", "【解説九十六】", "【解説九十七】", "【解説九十八】", "【解説九十九】"}


    ''' <summary>
    ''' Both fields start at 0 until assigned, and 0 is also a valid first row and column index.
    ''' </summary>
    Private pv_iMouseDownRow As Integer
    Private pv_iMouseDownCol As Integer

    ''' <summary>
    ''' Starts as False, the Boolean default, until something assigns it.
    ''' </summary>
    Private pv_bIsUnitDaimon As Boolean

    ''' <summary>
    ''' InitializeComponent runs as the only step of construction, so whatever it sets up is in
    ''' place before the new form reaches the caller.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on the explicit Dispose path, where disposing is True; on
        ' the finalizer path other managed objects may already be finalized, so they are left
        ' alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form cleanup runs in both cases and after the container, so the form's own
        ' resources are released last.
        MyBase.Dispose(disposing)
    End Sub

End Class
