Imports System.Reflection
Imports Xunit

' The search jobs through frmMain's own handlers on the sample install (subject 1, six questions:
' 2011 main exam B x3, 2011 supplementary B x1, 2005 main exam A x2; memos on two).
Public Class SearchTests
    Implements IDisposable

    ''' <summary>
    ''' NonPublic is included so reflection can reach frmMain's private field pv_sSTColumn and the
    ''' designer control properties picked by name, such as the radio buttons in the free-word
    ''' theory.
    ''' </summary>
    Private Const NF As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ''' <summary>
    ''' The message box text the tests expect when a search matches nothing; the "_" case shows that
    ''' such a search leaves all six rows and the step list unchanged.
    ''' </summary>
    Private Const NO_HITS As String = "該当するデータが１件もありません"
    Private ReadOnly f As frmMain
    Private ReadOnly boxes As MsgBoxAnswerer

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts from a fresh sample install,
    ''' answerer and main form; the install comes before ShowMain so the form opens on that data.
    ''' </summary>
    Public Sub New()
        SampleInstall.Install("1")
        boxes = New MsgBoxAnswerer()
        f = ShowMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
        boxes.Dispose()
    End Sub

    ''' <summary>
    ''' Handlers are called by name with f as sender, so the string must match the private handler's
    ''' name exactly.
    ''' </summary>
    Private Sub Click(ByVal handler As String)
        CallPrivate(f, handler, f, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Types into the free-word box and then runs the Go handler, as a user would.
    ''' </summary>
    Private Sub FreeWord(ByVal word As String)
        f.cboFreeWord.Text = word
        Click("btnGo_Click")
    End Sub

    Private Function Count() As Integer
        ' CInt throws if the label does not hold a number.
        Return CInt(f.lblRecords.Text)
    End Function

    ' The tree's steps up to the current one, e.g. "全レコード|>本試験".
    Private Function Steps() As String
        ' pv_sSTColumn can hold steps beyond the current one after a Back, so only the first
        ' pb_iSearchTreeIndex + 1 entries are joined; with three stored steps and index 1, only
        ' the first two appear.
        Dim cols As String() = CType(GetType(frmMain).GetField("pv_sSTColumn", NF).GetValue(f), String())
        Return String.Join("|", cols.Take(pb_iSearchTreeIndex + 1))
    End Function

    Private Function TreeColumns() As Integer
        ' Counts every stored step column, including those past the current step, unlike Steps.
        Return CType(f.grdSearchTree.DataSource, DataSet).Tables(f.grdSearchTree.DataMember).Columns.Count
    End Function

    <Theory>
    <InlineData("rdoMondai", "問題文 [", "約80%", 1)>
    <InlineData("rdoMemo", "メモ・備考 [", "要復習", 1)>
    <InlineData("rdoBunrui", "検索分類名 [", "律令", 2)>
    Public Sub FreeWordSearchInEachModeNarrowsAddsAStepAndKeepsTheWord(ByVal mode As String, ByVal label As String, ByVal word As String, ByVal hits As Integer)
        ' The mode names the radio button property; checking it before the search picks the field
        ' the word is matched against, and the step label is that mode's prefix plus the word and
        ' "]".
        Dim rdo As RadioButton = CType(GetType(frmMain).GetProperty(mode, NF).GetValue(f), RadioButton)
        rdo.Checked = True
        FreeWord(word)

        Assert.Equal(hits, Count())
        Assert.Equal("全レコード|>" & label & word & "]", Steps())
        Assert.Equal(word, f.cboFreeWord.Items(0))
        Assert.Empty(boxes.Texts)
    End Sub

    <Fact>
    Public Sub FreeWordsAreMatchedLiterallyAndAQuotedPhraseAsOne()
        ' "%" and "[史料]" each find one row, so LIKE-style wildcard and bracket characters are
        ' taken as plain text.
        FreeWord("%")
        Assert.Equal(1, Count())
        Click("btnClearJoken_Click")

        FreeWord("[史料]")
        Assert.Equal(1, Count())
        Click("btnClearJoken_Click")

        ' The full-width space splits two words that must both match, giving one row.
        FreeWord("律令　国家")
        Assert.Equal(1, Count())
        Click("btnClearJoken_Click")

        FreeWord("""大宝律令の制定""")
        Assert.Equal(1, Count())
        Click("btnClearJoken_Click")

        ' "_" matches no text literally; as a wildcard it would match all six.
        FreeWord("_")
        Assert.Equal(6, Count())
        Assert.Equal("全レコード", Steps())
        Assert.Equal({NO_HITS}, boxes.Texts)
    End Sub

    <Fact>
    Public Sub EmptyBoxAndMoreThanFiveWordsAreRefusedButAQuotedPhraseIsNot()
        ' A box of only full-width and half-width spaces is refused, and so is a sixth word;
        ' neither case reaches the history list.
        FreeWord("　 ")
        FreeWord("a b c d e f")
        Assert.Equal({"語句を入力して検索してください。", "キーワードは5個以下で指定してください。"}, boxes.Texts)
        Assert.Empty(f.cboFreeWord.Items)

        ' Quoted, the six words count as one phrase, so the search runs, finds nothing, yet still
        ' enters the history.
        FreeWord("""a b c d e f""")
        Assert.Equal(NO_HITS, boxes.Texts.Last())
        Assert.Equal("""a b c d e f""", f.cboFreeWord.Items(0))
    End Sub

    <Fact>
    Public Sub KeywordHistoryKeepsTwentyNewestFirstOrIn50OnOrder()
        ' Each of these words finds nothing, so twenty-one no-hit boxes are expected; the pause
        ' puts kw21 more than a second after the other twenty.
        For i As Integer = 1 To 20
            FreeWord("kw" & i.ToString("00"))
        Next
        Threading.Thread.Sleep(1100)
        FreeWord("kw21")

        Assert.Equal(21, boxes.Texts.Count)
        ' Twenty-one words were entered but only twenty are kept, with kw21 first.
        Assert.Equal(20, f.cboFreeWord.Items.Count)
        Assert.Equal("kw21", f.cboFreeWord.Items(0))

        ' Switching to 50-on order re-sorts the same twenty words; under ordinal order "kw21"
        ' sorts after every other kept "kwNN".
        f.rdo50OnJun.Checked = True
        Dim words As List(Of String) = f.cboFreeWord.Items.Cast(Of String)().ToList()
        Assert.Equal(20, words.Count)
        Assert.Equal(words.OrderBy(Function(w) w, StringComparer.Ordinal), words)
        Assert.Equal("kw21", words.Last())
    End Sub

    <Fact>
    Public Sub CategoryButtonsNarrowStepByStep()
        Click("btnJKKamoku1_Click")
        Assert.Equal(2, Count())
        Click("btnClearJoken_Click")

        Click("btnJKKatei1_Click")
        Assert.Equal(4, Count())
        Click("btnJKShiken1_Click")
        Assert.Equal(3, Count())
        Click("btnJKMemo2_Click")
        Assert.Equal(2, Count())
        Click("btnJKKamoku2_Click")
        Assert.Equal(2, Count())
        ' The 本試験 condition is already in the chain, so this click adds no step and raises no box.
        Click("btnJKShiken1_Click")
        Assert.Equal("全レコード|>2006年度～|>本試験|>メモなし|>日本史Ｂ", Steps())
        Assert.Empty(boxes.Texts)

        Click("btnClearJoken_Click")
        Click("btnJKShiken2_Click")
        Click("btnJKMemo1_Click")
        ' Katei2 finds nothing on the one remaining row, so it adds no step and is the source of
        ' the single no-hit box.
        Click("btnJKKatei2_Click")
        Assert.Equal(1, Count())
        Assert.Equal("全レコード|>追試験|>メモあり", Steps())
        Assert.Equal({NO_HITS}, boxes.Texts)
    End Sub

    <Fact>
    Public Sub ClassificationListsFillTheNextAndRunWithOrAndNot()
        ' Selecting a large classification fills the middle list, and a middle one fills the small
        ' list.
        f.lboxJKDaibunrui.SelectedIndex = 0
        Assert.Equal({"原始社会", "律令国家"}, f.lboxJKCyubunrui.Items.Cast(Of String)())
        f.lboxJKCyubunrui.SelectedIndex = 0
        Assert.Equal({"旧石器文化", "縄文文化"}, f.lboxJKSyoubunrui.Items.Cast(Of String)())
        f.lboxJKSyoubunrui.SetSelected(0, True)
        f.lboxJKSyoubunrui.SetSelected(1, True)
        ' The two small classifications are ORed, and the step label joins them with " + ".
        Click("btnJKMondaiNaiyoExec_Click")
        Assert.Equal(3, Count())
        Assert.Equal("全レコード|>旧石器文化 + 縄文文化", Steps())

        Click("btnClearJoken_Click")
        f.lboxJKDaibunrui.SelectedIndex = 0
        ' With NOT and only the large classification chosen, the two rows outside it remain.
        f.chkJKMondaiNaiyouNot.Checked = True
        Click("btnJKMondaiNaiyoExec_Click")
        Assert.Equal(2, Count())
        Assert.Equal("全レコード|>NOT(原始・古代)", Steps())
        Assert.Empty(boxes.Texts)
    End Sub

    <Fact>
    Public Sub YearBoxesRunAndAllOnOffSetEveryBox()
        f.chkJKNendo2011.Checked = True
        Click("btnJKNendoExec_Click")
        Assert.Equal(4, Count())

        Click("btnJKNendoAllOn_Click")
        Assert.True(f.chkJKNendo1990.Checked AndAlso f.chkJKNendo2005.Checked AndAlso f.chkJKNendo2012.Checked)
        Click("btnJKNendoExec_Click")
        Assert.Equal("全レコード|>11年|>90年～12年", Steps())

        Click("btnJKNendoAllOff_Click")
        Assert.False(f.chkJKNendo1990.Checked OrElse f.chkJKNendo2011.Checked OrElse f.chkJKNendo2012.Checked)
        ' With every box off, the run adds no step and raises no box.
        Click("btnJKNendoExec_Click")
        Assert.Equal(3, TreeColumns())

        f.chkJKNendo2005.Checked = True
        ' 2005 finds nothing within the 2011 rows, so the count stays 4, no step is added, and
        ' this is the one no-hit box.
        Click("btnJKNendoExec_Click")
        Assert.Equal(4, Count())
        Assert.Equal(3, TreeColumns())
        Assert.Equal({NO_HITS}, boxes.Texts)
    End Sub

    <Fact>
    Public Sub TreeStepBackForwardAndClearWithBothButtons()
        Click("btnJKKatei1_Click")
        Click("btnJKShiken1_Click")
        Click("btnJKMemo1_Click")
        Assert.Equal(1, Count())

        ' A click on the second step's header, as the mouse gives it (the grid takes the focus first).
        Dim g As SearchTreeLib.SearchTree = f.grdSearchTree
        ' X is the first column's width plus 4, which lands inside the second step's header.
        Dim at As New MouseEventArgs(MouseButtons.Left, 1, g.TableStyles(0).GridColumnStyles(0).Width + 4, 4, 0)
        g.Select()
        CallPrivate(f, "grdSearchTree_MouseDown", g, at)
        CallPrivate(f, "grdSearchTree_MouseUp", g, at)
        Assert.Equal(4, Count())
        Assert.Equal("全レコード|>2006年度～", Steps())

        ' Back2 returns to the first step; Forward then replays the kept steps, and Back keeps
        ' them stored, so four columns remain.
        Click("btnJKBack2_Click")
        Assert.Equal(6, Count())
        Click("btnJKForward_Click")
        Click("btnJKForward_Click")
        Assert.Equal(3, Count())
        Click("btnJKBack_Click")
        Assert.Equal(4, Count())
        Assert.Equal(4, TreeColumns())

        ' Clear2 also empties the free-word box and leaves only the first step column.
        f.cboFreeWord.Text = "x"
        Click("btnClearJoken2_Click")
        Assert.Equal(6, Count())
        Assert.Equal(1, TreeColumns())
        Assert.Equal("", f.cboFreeWord.Text)
        Click("btnJKKatei1_Click")
        Click("btnClearJoken_Click")
        Assert.Equal(6, Count())
        Assert.Equal(1, TreeColumns())
        Assert.Empty(boxes.Texts)
    End Sub

    <Fact>
    Public Sub TreePanelGrowsByTheScrollBarWhileStepsOverflow()
        ' Enough steps are added to overflow the tree grid's width, so the panel grows by the
        ' horizontal bar's height; going back to an earlier step with GetSearchTreeItem removes
        ' the bar and restores the height.
        Dim baseHeight As Integer = f.PanelSearchTreeBase.Height
        Click("btnJKKamoku2_Click")
        Click("btnJKKatei1_Click")
        Click("btnJKShiken1_Click")
        Click("btnJKMemo2_Click")
        FreeWord("史料")
        f.rdoMemo.Checked = True
        FreeWord("史料問題")
        Assert.Equal(1, Count())
        Assert.True(f.grdSearchTree.HScrollBarVisible)
        Assert.Equal(baseHeight + f.grdSearchTree.HScrollBarHeight, f.PanelSearchTreeBase.Height)

        CallPrivate(f, "GetSearchTreeItem", 1)
        Assert.False(f.grdSearchTree.HScrollBarVisible)
        Assert.Equal(baseHeight, f.PanelSearchTreeBase.Height)
    End Sub

    <Fact>
    Public Sub BackThenASearchWithNoHitsKeepsTheLaterStepsForForward()
        Click("btnJKKatei1_Click")
        Click("btnJKShiken1_Click")
        Click("btnJKMemo1_Click")
        ' Two Backs leave the current step at 2006年度～, with two later steps stored.
        Click("btnJKBack_Click")
        Click("btnJKBack_Click")

        ' Katei3 finds nothing here, so the current step stays where it is, and the two stored
        ' later steps remain for Forward.
        Click("btnJKKatei3_Click")
        Assert.Equal(4, Count())
        Assert.Equal(4, TreeColumns())

        Click("btnJKForward_Click")
        Assert.Equal(3, Count())
        Click("btnJKForward_Click")
        Assert.Equal(1, Count())
        Assert.Equal("全レコード|>2006年度～|>本試験|>メモあり", Steps())
        Assert.Equal({NO_HITS}, boxes.Texts)
    End Sub

    <Fact>
    Public Sub AFreeWordContainingOrderKeepsItsStepWholeForTheNextSearch()
        ' The first row's memo is set through the preview's memo box.
        f.txtMemo.ReadOnly = False
        f.txtMemo.Text = "border note"
        ' Runs the LostFocus handler so the edited memo is stored for the first row before the
        ' memo search.
        CallPrivate(f, "txtMemo_LostFocus", f, EventArgs.Empty)
        f.rdoMemo.Checked = True
        FreeWord("border")
        Assert.Equal(1, Count())

        ' "border" contains "order"; the no-hit Katei3 raises the box, and Shiken1 then narrows on
        ' the whole memo step.
        Click("btnJKKatei3_Click")
        Click("btnJKShiken1_Click")
        Assert.Equal(1, Count())
        Assert.Equal("全レコード|>メモ・備考 [border]|>本試験", Steps())
        Assert.Equal({NO_HITS}, boxes.Texts)
    End Sub

End Class
