Imports System.Reflection
Imports Xunit

' Making a test: frmMain's OpenMakeTest with rows put into the tray as the tray button does, the wizard
' driven while its ShowDialog runs, the document read from the Word stand-in's window, the history from
' TestLogIndex and the history tree.
Public Class MakeTestTests

    ' Result grid rows of the sample (subject 1), in FileID/MondaiID order.
    Private Const H21_1 As Integer = 0   ' M000H21 10100 (第1問 問1)
    Private Const H21_2 As Integer = 1   ' M000H21 10200 (第1問 問2)
    Private Const H22_1 As Integer = 2   ' M000H22 20100 (第2問 問1)
    Private Const H41_1 As Integer = 3   ' M000H41 10100 (追試験 第1問 問1)

    Private Shared Function StartMain(ByVal ParamArray rows As Integer()) As frmMain
        SampleInstall.Install()
        Dim f As frmMain = ShowMain()
        For Each r As Integer In rows
            Assert.True(CBool(CallPrivate(f, "SetTestTrayFromResult", r)))
        Next
        Return f
    End Function

    ' Runs テスト作成 on frmMain; while the wizard is open, prepare(wizard) sets it up, its test button is
    ' clicked (frmDaimonAlert, if it opens, is answered with its first choice), and the text of the
    ' document the stand-in shows is returned ("" when none).
    Private Shared Function MakeTest(ByVal f As frmMain, ByVal prepare As Action(Of frmMakeTestWiz)) As String
        Dim sDoc As String = ""
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    ' Load ends by putting the focus on txtDummy (its template list lets ticks run before).
                    If TypeOf o Is frmMakeTestWiz AndAlso o.ActiveControl Is DirectCast(o, frmMakeTestWiz).txtDummy AndAlso t.Tag Is Nothing Then
                        t.Tag = o
                        Dim w As frmMakeTestWiz = DirectCast(o, frmMakeTestWiz)
                        prepare(w)
                        w.btnMakeTest.PerformClick()
                        For Each v As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            If v.Text.EndsWith(" - Word") OrElse v.Text.EndsWith(" - 一太郎") Then
                                sDoc = v.Controls(0).Text
                                v.Close()
                            End If
                        Next
                        w.Close()
                    End If
                Next
            End Sub
        Dim tAlert As New Timer With {.Interval = 100}
        AddHandler tAlert.Tick,
            Sub()
                For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If TypeOf o Is frmDaimonAlert Then DirectCast(o, frmDaimonAlert).btnOK2.PerformClick()
                Next
            End Sub
        t.Start()
        tAlert.Start()
        CallPrivate(f, "OpenMakeTest")
        t.Dispose()
        tAlert.Dispose()
        Return sDoc
    End Function

    Private Shared Sub Order(ByVal w As frmMakeTestWiz, ByVal iOrder As Integer)
        w.rdoKougo.Checked = (iOrder = 0)
        w.rdoToiSonota.Checked = (iOrder = 1)
        w.rdoBetubetu.Checked = (iOrder = 2)
    End Sub

    ' A drag in the wizard's list, through the grid's own mouse handling, from one row to another.
    Private Shared Sub Drag(ByVal w As frmMakeTestWiz, ByVal iFrom As Integer, ByVal iTo As Integer)
        Dim g As DataGrid = w.grdTestList
        Dim a As Rectangle = g.GetCellBounds(iFrom, 1), b As Rectangle = g.GetCellBounds(iTo, 1)
        Dim mouse As Action(Of String, Rectangle) =
            Sub(sWhat, r) GetType(Control).GetMethod(sWhat, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + r.Height \ 2, 0)})
        mouse("OnMouseDown", a)
        mouse("OnMouseMove", b)
        mouse("OnMouseUp", b)
    End Sub

    ' Heading, info line (TestOutputInfo 11111100000: <DaimonNo>, 年度・科目, 設問番号) and the bookmarked text.
    Private Const Q22 As String = "<M000H22> 2011年 本試験 日本史B 第2問 問1 " & vbCrLf & vbCrLf & "問1　執権北条氏の政治について、[史料]を読んで答えよ。" & vbCrLf & vbCrLf
    Private Const Q41 As String = "<M000H41> 2011年 追試験 日本史B 第1問 問1 " & vbCrLf & vbCrLf & "問1　大宝律令の制定により、律令国家の仕組みが整った。" & vbCrLf & vbCrLf
    Private Const A22 As String = "<M000H22> 2011年 本試験 日本史B 第2問 問1 " & vbCrLf & "問1　④" & vbCrLf & vbCrLf
    Private Const A41 As String = "<M000H41> 2011年 追試験 日本史B 第1問 問1 " & vbCrLf & "問1　②" & vbCrLf & vbCrLf
    Private Const E22 As String = "<M000H22> 2011年 本試験 日本史B 第2問 問1 " & vbCrLf & "問1　正解は④。執権政治に関する基本事項を確認する問題である。" & vbCrLf & vbCrLf
    Private Const E41 As String = "<M000H41> 2011年 追試験 日本史B 第1問 問1 " & vbCrLf & "問1　正解は②。大宝律令に関する基本事項を確認する問題である。" & vbCrLf & vbCrLf

    <Theory>
    <InlineData(0, "【１】" & Q22 & "【解答１】" & A22 & "【解説１】" & E22 & "【２】" & Q41 & "【解答２】" & A41 & "【解説２】" & E41)>
    <InlineData(1, "【１】" & Q22 & "【２】" & Q41 & "【解答１】" & A22 & "【解説１】" & E22 & "【解答２】" & A41 & "【解説２】" & E41)>
    <InlineData(2, "【１】" & Q22 & "【２】" & Q41 & "【解答１】" & A22 & "【解答２】" & A41 & "【解説１】" & E22 & "【解説２】" & E41)>
    Public Sub TestButtonBuildsTheDocumentInTheChosenOrder(ByVal iOrder As Integer, ByVal sExpected As String)
        Dim f As frmMain = StartMain(H22_1, H41_1)
        Try
            Using a As New MsgBoxAnswerer()
                Dim s As String = MakeTest(f, Sub(w) Order(w, iOrder))
                Assert.Empty(a.Texts)
                Assert.Equal(sExpected, s)
            End Using
        Finally
            f.Dispose()
        End Try
    End Sub

    ' The rows of TestLogIndex made today (the sample's own history is older), in TestKey order, as
    ' "TestID FileNo MondaiID", read through the program's Jet stand-in.
    Private Shared Function History() As String()
        Return Sql(pb_sIndexFilePath, "SELECT TestID,FileNo,MondaiID,Date FROM TestLogIndex ORDER BY TestKey").Rows.Cast(Of DataRow)().Where(Function(r) CStr(r(3)).StartsWith(Today.ToString("yyyy/MM/dd"))).Select(Function(r) CStr(r(0) & " " & r(1) & " " & r(2))).ToArray()
    End Function

    <Fact>
    Public Sub HistoryRecordsOneRowPerQuestionUnderANewTestIDAndTheTreeShowsIt()
        Dim f As frmMain = StartMain(H22_1, H41_1)
        Try
            MakeTest(f, Sub(w) Order(w, 0))
            MakeTest(f, Sub(w) Order(w, 0))
            Assert.Equal({"4 M000H22 20100", "4 M000H41 10100", "5 M000H22 20100", "5 M000H41 10100"}, History())
            Dim tv As TreeView = f.tvHistory
            Assert.Equal(Today.ToString("yyyy/MM/dd"), tv.Nodes(tv.Nodes.Count - 1).Text)
            Assert.Equal(2, tv.Nodes(tv.Nodes.Count - 1).Nodes.Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Unit mode (大設問単位) with two rows of one big question: frmDaimonAlert's first choice gives the big
    ' question once, from its a/b/c<digit>0000a..b bookmarks.
    <Fact>
    Public Sub UnitModeGivesARepeatedBigQuestionOnce()
        Dim f As frmMain = StartMain(H21_1, H21_2)
        Try
            Dim s As String = MakeTest(f, Sub(w)
                                               Order(w, 0)
                                               w.rdoUnitDai.Checked = True
                                           End Sub)
            Assert.Equal("【１】<M000H21> 2011年 本試験 日本史B 第1問 問1 " & vbCrLf & vbCrLf &
                         "第1問　次の各問いに答えよ。" & vbCrLf & "問1　縄文時代の人々は土器を使い、狩猟・採集の生活を送った。" & vbCrLf &
                         "問2　旧石器時代の遺跡から出土した石器の約80%が打製石器であった。" & vbCrLf & vbCrLf &
                         "【解答１】<M000H21> 2011年 本試験 日本史B 第1問 問1 " & vbCrLf & "問1　③" & vbCrLf & "問2　①" & vbCrLf & vbCrLf &
                         "【解説１】<M000H21> 2011年 本試験 日本史B 第1問 問1 " & vbCrLf &
                         "問1　正解は③。縄文文化に関する基本事項を確認する問題である。" & vbCrLf &
                         "問2　正解は①。旧石器文化に関する基本事項を確認する問題である。" & vbCrLf & vbCrLf, s)
            Assert.Equal({"4 M000H21 10100", "4 M000H21 10200"}, History())
        Finally
            f.Dispose()
        End Try
    End Sub

    ' After a drag in the wizard (row 3 onto row 2) the skip of repeated big questions follows the list as
    ' shown: big questions 1 and 2 once each, in the new order, and the history in the new order.
    <Fact>
    Public Sub AfterADragEachBigQuestionIsMadeOnceInTheNewOrder()
        Dim f As frmMain = StartMain(H21_1, H21_2, H22_1)
        Try
            Dim s As String = MakeTest(f, Sub(w)
                                               Order(w, 2)
                                               w.chkInfoAns.Checked = False
                                               w.chkInfoExp.Checked = False
                                               w.rdoUnitDai.Checked = True
                                               Drag(w, 2, 1)
                                           End Sub)
            Assert.Equal("【１】<M000H21> 2011年 本試験 日本史B 第1問 問1 " & vbCrLf & vbCrLf &
                         "第1問　次の各問いに答えよ。" & vbCrLf & "問1　縄文時代の人々は土器を使い、狩猟・採集の生活を送った。" & vbCrLf &
                         "問2　旧石器時代の遺跡から出土した石器の約80%が打製石器であった。" & vbCrLf & vbCrLf &
                         "【２】<M000H22> 2011年 本試験 日本史B 第2問 問1 " & vbCrLf & vbCrLf &
                         "第2問　次の各問いに答えよ。" & vbCrLf & "問1　執権北条氏の政治について、[史料]を読んで答えよ。" & vbCrLf & vbCrLf, s)
            Assert.Equal({"4 M000H21 10100", "4 M000H22 20100", "4 M000H21 10200"}, History())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MissingQuestionDocumentStopsWithItsMessageAndRecordsNothing()
        Dim f As frmMain = StartMain(H22_1, H41_1)
        Try
            IO.File.Delete(SampleInstall.DataPath("Data", "WORD", "H", "M000", "M000H41.doc"))
            Using a As New MsgBoxAnswerer()
                Assert.Equal("", MakeTest(f, Sub(w) Order(w, 0)))
                Assert.Equal({"ドキュメントファイルが存在しません"}, a.Texts)
            End Using
            Assert.Empty(History())
        Finally
            f.Dispose()
        End Try
    End Sub

    ' TestMakeOption Manual asks before each part; Cancel leaves the part out.
    <Fact>
    Public Sub ManualAsksBeforeEachPart()
        Dim f As frmMain = StartMain(H22_1)
        Try
            pb_typSubject.sTestMakeOption = "Manual"
            Using a As New MsgBoxAnswerer(DialogResult.Cancel)
                Assert.Equal("", MakeTest(f, Sub(w) Order(w, 0)))
                Assert.Equal({"全1問中、【１】を処理します", "全1問中、【解答１】を処理します", "全1問中、【解説１】を処理します"}, a.Texts)
            End Using
        Finally
            f.Dispose()
        End Try
    End Sub

    ' With Ichitaro chosen the template list is Ichitaro\*.jtt and the document is built through JXW.Application.
    <Fact>
    Public Sub IchitaroBuildsTheSameDocument()
        Dim f As frmMain = StartMain(H22_1, H41_1)
        Try
            pb_typSubject.sWpApp = "Ichitaro"
            Dim sTemplates As String = "", s As String
            Using a As New MsgBoxAnswerer()
                s = MakeTest(f, Sub(w)
                                    Order(w, 2)
                                    sTemplates = String.Join(",", w.lstSelectFormat.Items.Cast(Of String)().OrderBy(Function(x) x))
                                End Sub)
                Assert.Equal("", String.Join("|", a.Texts))
            End Using
            Assert.Equal("A4縦-2段.jtt,B5縦-無地.jtt", sTemplates)
            ' The same parts as through Word, without the paragraph Word's code types after each one.
            Assert.Equal(("【１】" & Q22 & "【２】" & Q41 & "【解答１】" & A22 & "【解答２】" & A41 & "【解説１】" & E22 & "【解説２】" & E41).Replace("。" & vbCrLf & vbCrLf, "。" & vbCrLf).Replace("④" & vbCrLf & vbCrLf, "④" & vbCrLf).Replace("②" & vbCrLf & vbCrLf, "②" & vbCrLf), s)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' テスト作成's checks before the wizard: empty tray, nothing checked, 100 or more checked; 21 to 99 ask
    ' through frmAlertMakeTest (キャンセル here). None of them opens the wizard.
    <Theory>
    <InlineData(0, 0, "作成する問題をテストトレイに追加してください")>
    <InlineData(2, 0, "チェックが１つもつけられていません")>
    <InlineData(100, 100, "一度に100問以上のテスト作成はできません。" & vbCrLf & "テスト作成の問題数を減らしてください。")>
    <InlineData(21, 21, Nothing)>
    Public Sub TrayChecksBeforeTheWizard(ByVal iRows As Integer, ByVal iChecked As Integer, ByVal sMessage As String)
        Dim f As frmMain = StartMain()
        Try
            Dim dt As DataTable = DirectCast(f.grdWel.DataSource, DataSet).Tables(f.grdWel.DataMember)
            For i As Integer = 0 To iRows - 1
                dt.Rows.Add(New Object() {i < iChecked, "", "", "", "", "", "", "", "", "", CStr(i), "20100", "M000H22", "2011", " "})
            Next
            Dim bAlert As Boolean = False, bWizard As Boolean = False
            Using t As New Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If TypeOf o Is frmAlertMakeTest Then bAlert = True : DirectCast(o, frmAlertMakeTest).btnCancel.PerformClick()
                                           If TypeOf o Is frmMakeTestWiz Then bWizard = True : o.Close()
                                       Next
                                   End Sub
                t.Start()
                Using a As New MsgBoxAnswerer()
                    CallPrivate(f, "OpenMakeTest")
                    Assert.Equal(If(sMessage Is Nothing, {}, {sMessage}), a.Texts.ToArray())
                End Using
            End Using
            Assert.Equal(sMessage Is Nothing, bAlert)
            Assert.False(bWizard)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
