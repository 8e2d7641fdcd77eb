Imports Xunit

' The search rules in mdlCommon that every search job builds on, called in the order frmMain calls
' them. They only build strings in module globals, so no database or form is needed. All tests are
' in one class because they share those globals (xunit runs one class's tests one after another).
Public Class SearchRulesTests

    Private Const FIELDS As String =
        "NyushiInfo AS 年度・科目,Mondai AS 設問番号,MainMemo AS メモ,MondaiThema AS 単元・内容," &
        "BunruiIndex.bunruiName AS 分類１,BunruiIndex_1.bunruiName AS 分類２,BunruiIndex_2.bunruiName AS 分類３," &
        "BunruiIndex_3.bunruiName AS 分類４,BunruiIndex_4.bunruiName AS 分類５," &
        "FileID AS FileID,MondaiID AS MondaiID,DaimonNo AS DaimonNo,NendoCode AS NendoCode,' ' AS 検索条件"
    Private Const START_SQL As String = "SELECT " & FIELDS & " FROM 検索結果表示用クエリ ORDER BY FileID,MondaiID"

    Private Const LARGE_3 As String =
        "((NOT ISNULL(Bunrui1))AND LEFT(Bunrui1,1)=3 OR(NOT ISNULL(Bunrui2))AND LEFT(Bunrui2,1)=3" &
        " OR(NOT ISNULL(Bunrui3))AND LEFT(Bunrui3,1)=3 OR(NOT ISNULL(Bunrui4))AND LEFT(Bunrui4,1)=3" &
        " OR(NOT ISNULL(Bunrui5))AND LEFT(Bunrui5,1)=3)"
    Private Const MIDDLE_32 As String =
        "((NOT ISNULL(Bunrui1))AND LEFT(Bunrui1,2)=32 OR(NOT ISNULL(Bunrui2))AND LEFT(Bunrui2,2)=32" &
        " OR(NOT ISNULL(Bunrui3))AND LEFT(Bunrui3,2)=32 OR(NOT ISNULL(Bunrui4))AND LEFT(Bunrui4,2)=32" &
        " OR(NOT ISNULL(Bunrui5))AND LEFT(Bunrui5,2)=32)"
    Private Const MIDDLE_33 As String =
        "((NOT ISNULL(Bunrui1))AND LEFT(Bunrui1,2)=33 OR(NOT ISNULL(Bunrui2))AND LEFT(Bunrui2,2)=33" &
        " OR(NOT ISNULL(Bunrui3))AND LEFT(Bunrui3,2)=33 OR(NOT ISNULL(Bunrui4))AND LEFT(Bunrui4,2)=33" &
        " OR(NOT ISNULL(Bunrui5))AND LEFT(Bunrui5,2)=33)"
    Private Const SMALL_3215 As String =
        "(Bunrui1=3215 OR Bunrui2=3215 OR Bunrui3=3215 OR Bunrui4=3215 OR Bunrui5=3215)"
    Private Const SMALL_3216 As String =
        "(Bunrui1=3216 OR Bunrui2=3216 OR Bunrui3=3216 OR Bunrui4=3216 OR Bunrui5=3216)"

    Private Shared Function SqlWhere(ByVal sWhere As String) As String
        Return "SELECT " & FIELDS & " FROM 検索結果表示用クエリ WHERE " & sWhere & " ORDER BY FileID,MondaiID"
    End Function

    ' frmMain Load: InitSQL with the tree index at its start value -1, then the history is
    ' started again at slot 0 and the index set to 0.
    Private Shared Sub StartAsLoad()
        pb_iSearchTreeIndex = -1
        InitSQL()
        pb_iSearchTreeIndex = -1
        AddSQLhistory()
        pb_iSearchTreeIndex = 0
    End Sub

    ' A year-box search (frmMain.ConditionSearch) that found rows.
    Private Shared Sub YearStepWithHits()
        If pb_sSQLstringWhere <> "" Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        pb_sSQLstringWhere = pb_sSQLstringWhere & "NendoCode>=2006"
        CreateSQLstring()
        pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
    End Sub

    ' Back, Forward and a click on the search tree (frmMain.SearchTree) all go to a step this way.
    Private Shared Sub GoToStep(ByVal iStep As Integer)
        pb_iSearchTreeIndex = iStep
        pb_iSQLHistoryCount = pb_iSearchTreeIndex
        pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
        SetWhereHistory(pb_sSQLstring)
    End Sub

    <Fact>
    Public Sub StartQuerySelectsAllGridColumnsInOrderAndWhereGoesBeforeOrderBy()
        StartAsLoad()
        Assert.Equal(START_SQL, pb_sSQLstring)
        Assert.Equal("", pb_sSQLstringWhere)
        Assert.Equal(0, UBound(pb_sSQLHistory))
        Assert.Equal(START_SQL, pb_sSQLHistory(0))

        YearStepWithHits()
        Assert.Equal(SqlWhere("NendoCode>=2006"), pb_sSQLstring)
        Assert.Equal(SqlWhere("NendoCode>=2006"), pb_sSQLHistory(1))
        Assert.Equal(START_SQL, pb_sSQLHistory(0))
    End Sub

    <Theory>
    <InlineData("3000", 1, False, LARGE_3)>
    <InlineData("3200", 2, False, MIDDLE_32)>
    <InlineData("3215", 3, False, SMALL_3215)>
    <InlineData("3200,3300", 2, False, "(" & MIDDLE_32 & "OR" & MIDDLE_33 & ")")>
    <InlineData("3000", 1, True, " NOT" & LARGE_3)>
    <InlineData("3215,3216", 3, True, " NOT(" & SMALL_3215 & "OR" & SMALL_3216 & ")")>
    Public Sub ClassificationConditionMatchesCodeLevelInAnyOfFiveColumns(ByVal sCodes As String, ByVal iCase As Integer, ByVal bNot As Boolean, ByVal sExpected As String)
        StartAsLoad()
        Dim sCode() As String = Split(sCodes, ",")

        MakeJokenBunrui(sCode, iCase, bNot)

        Assert.Equal(sExpected, pb_sSQLstringWhere)
        Assert.Equal(SqlWhere(sExpected), pb_sSQLstring)
        Assert.Equal(SqlWhere(sExpected), pb_sSQLHistory(1))
    End Sub

    <Fact>
    Public Sub ClassificationConditionIsAndedOntoTheEarlierStep()
        StartAsLoad()
        YearStepWithHits()

        MakeJokenBunrui(New String() {"3215"}, 3, False)

        Assert.Equal(SqlWhere("NendoCode>=2006 AND " & SMALL_3215), pb_sSQLstring)
        Assert.Equal(SqlWhere("NendoCode>=2006 AND " & SMALL_3215), pb_sSQLHistory(2))
        Assert.Equal(SqlWhere("NendoCode>=2006"), pb_sSQLHistory(1))
    End Sub

    <Fact>
    Public Sub ZeroHitSearchIsRolledBackToTheCurrentStep()
        ' First search finds nothing: back to the start query, no WHERE.
        StartAsLoad()
        MakeJokenBunrui(New String() {"3215"}, 3, False)
        RollbackSQLHistory()
        Assert.Equal(START_SQL, pb_sSQLstring)
        Assert.Equal("", pb_sSQLstringWhere)

        ' After a step with rows, a search that finds nothing leaves that step's WHERE, and the next
        ' condition (subject A, frmMain.ConditionSearch) is added to it without the rolled-back one.
        YearStepWithHits()
        MakeJokenBunrui(New String() {"3215"}, 3, False)
        RollbackSQLHistory()
        Assert.Equal(SqlWhere("NendoCode>=2006"), pb_sSQLstring)
        Assert.Equal("NendoCode>=2006", Trim(pb_sSQLstringWhere))

        pb_sSQLstringWhere = pb_sSQLstringWhere & " AND " & "RIGHT(ShikenID,1)=1"
        CreateSQLstring()
        Assert.Equal(SqlWhere(" NendoCode>=2006 AND RIGHT(ShikenID,1)=1"), pb_sSQLstring)
        Assert.Equal(pb_sSQLstring, pb_sSQLHistory(2))
    End Sub

    <Fact>
    Public Sub GoingToAnEarlierStepRestoresItsWhereAndANewSearchCutsLaterSteps()
        StartAsLoad()
        YearStepWithHits()
        MakeJokenBunrui(New String() {"3000"}, 1, False)
        pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
        pb_sSQLstringWhere = pb_sSQLstringWhere & " AND " & "RIGHT(ShikenID,1)=1"
        CreateSQLstring()
        pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
        Assert.Equal(3, UBound(pb_sSQLHistory))

        GoToStep(1)
        Assert.Equal(SqlWhere("NendoCode>=2006"), pb_sSQLstring)
        Assert.Equal("NendoCode>=2006", Trim(pb_sSQLstringWhere))

        GoToStep(0)
        Assert.Equal(START_SQL, pb_sSQLstring)
        Assert.Equal("", pb_sSQLstringWhere)

        GoToStep(2)
        Assert.Equal("NendoCode>=2006 AND " & LARGE_3, Trim(pb_sSQLstringWhere))

        ' From step 1 a new search replaces step 2, and step 3 is dropped.
        GoToStep(1)
        MakeJokenBunrui(New String() {"3215"}, 3, True)
        Assert.Equal(2, UBound(pb_sSQLHistory))
        Assert.Equal(SqlWhere(" NendoCode>=2006 AND  NOT" & SMALL_3215), pb_sSQLHistory(2))
    End Sub

End Class
