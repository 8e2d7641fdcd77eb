' Keeps the shared state and helpers of a question-search program built on a Jet OLE DB database.
' A search query is held as field, FROM, WHERE and ORDER parts in public variables;
' CreateSQLstring joins them, stores each result as a step in pb_sSQLHistory, and GetRecords loads
' the current query into a grid. Test-log rows in TestLogIndex can be renamed, deleted, exported
' to a quoted CSV file and imported back, with new keys taken from the table's maximums.
' Per-subject settings are read from and written to the registry and pushed into the settings
' dialog's controls, and template files are listed from the template folder. ReadRegistry builds
' its key paths from the English subject name that InitSubject sets, so InitSubject runs first,
' and InitSQL resets the query parts before MakeJokenBunrui appends conditions to them.
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Module mdlCommon

    Public Const CT_YEAR As String = "12"
    ''' <summary>
    ''' Appended to the Jet connection string by CreateDBConnStr, so every database call in this
    ''' module depends on it.
    ''' </summary>
    Public Const DB_PASSWD As String = "<DB_PASSWORD>"
    ''' <summary>
    ''' Sound file names are resolved under pb_typSubject.sInstallDir by PlaySound; a file that is
    ''' not there is skipped without a message.
    ''' </summary>
    Public Const SOUND_SEARCH As String = "Click4.wav"
    Public Const SOUND_ACCIDENT As String = "Accident.wav"
    Public Const SOUND_CLICK As String = "Type.wav"

    ''' <summary>
    ''' Name of the DataTable that GetRecords fills and binds to the grid; GetMaxTestRenban and
    ''' GetMaxTestID reuse the name for tables in their own separate data sets.
    ''' </summary>
    Public Const DT_MAININDEX As String = "t_MainIndex"
    ''' <summary>
    ''' Each value equals the index in pb_sMappingNameTbl of that column's caption. In the DataTable
    ''' that GetRecords builds, the query columns come first and the Boolean check column is
    ''' appended afterwards, so a table ordinal is one below the constant for values 1 to 14, and
    ''' the check column sits at ordinal 14.
    ''' </summary>
    Public Const GRDCOL_CHECK As Integer = 0
    Public Const GRDCOL_NYUSHIINFO As Integer = 1
    Public Const GRDCOL_MONDAI As Integer = 2
    Public Const GRDCOL_MEMO As Integer = 3
    Public Const GRDCOL_MONDAITHEMA As Integer = 4
    Public Const GRDCOL_BUNRUI1 As Integer = 5
    Public Const GRDCOL_BUNRUI2 As Integer = 6
    Public Const GRDCOL_BUNRUI3 As Integer = 7
    Public Const GRDCOL_BUNRUI4 As Integer = 8
    Public Const GRDCOL_BUNRUI5 As Integer = 9
    Public Const GRDCOL_FILEID As Integer = 10
    Public Const GRDCOL_MONDAIID As Integer = 11
    Public Const GRDCOL_DAIMONNO As Integer = 12
    Public Const GRDCOL_NENDOCODE As Integer = 13
    Public Const GRDCOL_SEARCHJK As Integer = 14

    Public Const GRDCOL_VISIBLE As Integer = 9          'データグリッドビューに表示するカラム最終番号（TVMill時＝１０）

    ''' <summary>
    ''' AddTestLogIndex stores dates with FORMAT_DATETIME, so the first 10 characters of a stored
    ''' value are the FORMAT_DATE day; the update, delete and lookup queries compare LEFT(Date,10)
    ''' against a FORMAT_DATE string.
    ''' </summary>
    Public Const FORMAT_DATE As String = "yyyy/MM/dd"
    Public Const FORMAT_DATETIME As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' WriteRegistry stores one of these under WpApp; GetTemplateList and SetConfigOption compare
    ''' them without regard to case, and any value other than WPAPP_ICHITARO lists the files in the
    ''' Word template folder.
    ''' </summary>
    Public Const WPAPP_WORD As String = "Word"
    Public Const WPAPP_ICHITARO As String = "Ichitaro"
    Public Const WPAPP_TMPL As String = "B5縦-無地"
    Public Const SHEETLAYOUT_ETC As String = "カスタム設定.bmp"

    ''' <summary>
    ''' Compared with sUserLevel in lower case; only USERMODE_ADMIN lets WriteRegistry change the
    ''' data folder through the helper program.
    ''' </summary>
    Public Const USERMODE_ADMIN As String = "admin"
    Public Const USERMODE_NORMAL As String = "normal"

    Public Const MAX_JK_FREEWORD As Integer = 5

    Public Const MSGTTL_ERR As String = "エラー"
    Public Const MSGTTL_ASK As String = "確認"
    Public Const MSGTTL_MSG As String = "メッセージ"

    Public Const MSG_NORECORD As String = "該当するデータが１件もありません"
    Public Const MSG_ERRDELNODE As String = "履歴の削除に失敗しました"
    Public Const MSG_ERRDOCNONE As String = "ドキュメントファイルが存在しません"
    Public Const MSG_ERREXISTWEL As String = "すでに追加されています"
    Public Const MSG_ERREXISTWEL2 As String = "重複している問題があります。" & vbCrLf & "重複していない問題のみ追加します。"
    Public Const MSG_ERRDATADIRNONE As String = "設定したデータフォルダは存在しません"
    Public Const MSG_ERRINFONONE As String = "テスト出力情報が選択されていません。" & vbCrLf & _
                                             "「問題」「解答」「解説」のいずれかにチェックを入れてください。"

    ''' <summary>
    ''' Settings for the current run, held in pb_typSubject. InitSubject fills the code and name
    ''' fields, ReadRegistry fills the folders, product info and user options, and SetConfigOption
    ''' supplies defaults for sTestMakeOption and sUserLevel when they are Nothing.
    ''' </summary>
    Public Structure Subject
        Dim sSubjectCode As String
        Dim sSubjectCodeSub As String
        Dim sSubjectNameJP As String
        Dim sSubjectNameEN As String
        Dim sInstallDir As String
        Dim sDatabaseDir As String
        Dim sTestDocDir As String
        Dim sSourceDir As String
        Dim sTempDir As String
        Dim sCompanyName As String
        Dim sProductName As String
        Dim sProductVersion As String
        Dim sUserName As String
        Dim sSerialKey As String
        Dim sDefaultTemplate As String
        Dim sInstallFlag As String
        Dim sTestMakeOption As String
        Dim sTestMakeRecord As String
        ''' <summary>
        ''' iTestMondaiOrder 0, 1 or 2 and iTestMondaiUnit 0 or 1 choose radio buttons in
        ''' SetConfigOption; WriteRegistry writes them back as the strings "0" to "2".
        ''' </summary>
        Dim iTestMondaiOrder As Integer
        Dim iTestMondaiUnit As Integer
        ''' <summary>
        ''' An 11-character string of "1" and "0" flags, one per chkInfo box in the order
        ''' WriteRegistry builds it; SetConfigOption reads it by position.
        ''' </summary>
        Dim sTestOutputInfo As String
        Dim sUserLevel As String
        Dim sWpApp As String
    End Structure

    ''' <summary>
    ''' Groups the settings dialog's controls so SetConfigOption and WriteRegistry can share one
    ''' mapping. txtDataDir and rdoAuto may be Nothing and both methods test for that; the other
    ''' controls are used without a check.
    ''' </summary>
    Public Structure ConfigOption
        Dim txtDataDir As System.Windows.Forms.TextBox
        Dim rdoWord As System.Windows.Forms.RadioButton
        Dim rdoIchitaro As System.Windows.Forms.RadioButton
        Dim rdoAuto As System.Windows.Forms.RadioButton
        Dim rdoManual As System.Windows.Forms.RadioButton
        Dim chkHistory As System.Windows.Forms.CheckBox
        Dim lstSelectFormat As System.Windows.Forms.ListBox
        Dim rdoUnitChuu As System.Windows.Forms.RadioButton
        Dim rdoUnitDai As System.Windows.Forms.RadioButton
        Dim rdoKougo As System.Windows.Forms.RadioButton
        Dim rdoToiSonota As System.Windows.Forms.RadioButton
        Dim rdoBetubetu As System.Windows.Forms.RadioButton
        Dim chkInfoToi As System.Windows.Forms.CheckBox
        Dim chkInfoAns As System.Windows.Forms.CheckBox
        Dim chkInfoExp As System.Windows.Forms.CheckBox
        Dim chkInfoFileNo As System.Windows.Forms.CheckBox
        Dim chkInfoNendo As System.Windows.Forms.CheckBox
        Dim chkInfoSetumon As System.Windows.Forms.CheckBox
        Dim chkInfoTangen As System.Windows.Forms.CheckBox
        Dim chkInfoMemo As System.Windows.Forms.CheckBox
        Dim chkInfoJoken As System.Windows.Forms.CheckBox
        Dim chkInfoBunrui As System.Windows.Forms.CheckBox
        Dim chkInfoBikou As System.Windows.Forms.CheckBox
    End Structure

    ''' <summary>
    ''' Read by SetShieldIconButton and WriteRegistry to choose platform-specific behaviour.
    ''' </summary>
    Public pb_enumWindowsPlatformID As WindowsPlatformID
    ''' <summary>
    ''' Database file put into every connection string by CreateDBConnStr, so it must be set before
    ''' any database method here runs.
    ''' </summary>
    Public pb_sIndexFilePath As String
    Public pb_sNewIndexFilePath As String
    Public pb_sOldIndexFilePath As String
    Public pb_sOldIndexFileVersion As String
    Public pb_sOldProgramName As String
    Public pb_typSubject As Subject
    ''' <summary>
    ''' WriteRegistry sets pb_bConfigWriteSuccess to True on entry and to False on each failure path
    ''' it reports, so after the call it matches the return value.
    ''' </summary>
    Public pb_bChangeConfigFlag As Boolean
    Public pb_bConfigWriteSuccess As Boolean

    ''' <summary>
    ''' The search query is kept in parts: CreateSQLstring joins field list, FROM, optional WHERE
    ''' and optional ORDER BY into pb_sSQLstring, MakeJokenBunrui appends to the WHERE part, and
    ''' SetWhereHistory rebuilds the WHERE part from a stored query.
    ''' </summary>
    Public pb_sSQLstring As String
    Public pb_sSQLstringField As String
    Public pb_sSQLstringFrom As String
    Public pb_sSQLstringWhere As String
    Public pb_sSQLstringOrder As String
    ''' <summary>
    ''' Entry i holds the query of search step i. AddSQLhistory writes step pb_iSearchTreeIndex + 1
    ''' and cuts off any later steps, while pv_sSQLHistoryBefore keeps the array as it was before
    ''' that write so RollbackSQLHistory can put it back.
    ''' </summary>
    Public pb_sSQLHistory() As String
    Private pv_sSQLHistoryBefore() As String
    ''' <summary>
    ''' Upper bound of pb_sSQLHistory after the last AddSQLhistory call.
    ''' </summary>
    Public pb_iSQLHistoryCount As Integer
    ''' <summary>
    ''' Current step in the search history; at -1 the next AddSQLhistory writes entry 0.
    ''' </summary>
    Public pb_iSearchTreeIndex As Integer = -1
    Public pb_sMakeTestData(,) As String
    Public pb_bClosingForm As Boolean = False
    Public pb_nIsDaimonCancel As Integer



    ''' <summary>
    ''' One test-log row plus the extra columns the export needs: GetAllHistory fills the
    ''' TestLogIndex columns, GetHistoryETC_Info adds FileID, NendoCode, theme, DaimonNo and five
    ''' Bunrui names, and divideHistoryData builds one from a CSV line.
    ''' </summary>
    Public Structure HistoryIndex
        Dim iTestKey As Integer
        Dim iTestID As Integer
        Dim dateDate As DateTime
        Dim sFileNo As String
        Dim sNyushiInfo As String
        Dim sMondai As String
        Dim sMondaiThema As String
        Dim sFindItems As String
        Dim sTestMemo As String
        Dim sMondaiID As String
        Dim sSetName As String
        Dim sNendoCode As String
        Dim sMondaiNo As String
        Dim sFileID As String
        Dim sDaimonNo As String
        ''' <summary>
        ''' Nothing until GetHistoryETC_Info sizes it to five entries, indexes 0 to 4.
        ''' </summary>
        Dim sBunrui() As String
        Dim sErrMsg As String
    End Structure

    ''' <summary>
    ''' Positive values are XP, Vista and 7, negative values older or server platforms; the code in
    ''' this module tests only WINDOWS_XP, WINDOWS_VISTA and WINDOWS_7.
    ''' </summary>
    Public Enum WindowsPlatformID
        WINDOWS_XP = 1
        WINDOWS_VISTA = 2
        WINDOWS_7 = 3
        WINDOWS_95 = -1
        WINDOWS_98 = -2
        WINDOWS_ME = -3
        WINDOWS_NT4 = -4
        WINDOWS_2000 = -5
        WINDOWS_SERVER2003 = -6
        WINDOWS_SERVER2008 = -7
        OTHER = 0
    End Enum

    Private Const HWND_TOP As Integer = 0
    Private Const HWND_BOTTOM As Integer = 1
    Private Const HWND_TOPMOST As Integer = -1
    Private Const HWND_NOTOPMOST As Integer = -2
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOMOVE As Integer = &H2
    Private Const SWP_NOZORDER As Integer = &H4
    Private Const SWP_NOREDRAW As Integer = 8
    Private Const SWP_NOACTIVATE As Integer = &H10
    Private Const SWP_FRAMECHANGED As Integer = &H20 '  ' The frame changed: send WM_NCCALCSIZE
    Private Const SWP_SHOWWINDOW As Integer = &H40
    Private Const SWP_HIDEWINDOW As Integer = &H80
    Private Const SWP_NOCOPYBITS As Integer = &H100
    Private Const SWP_NOOWNERZORDER As Integer = &H200 '  Don't do owner Z ordering
    Private Const SWP_DRAWFRAME As Integer = &H20
    Private Const SWP_NOREPOSITION As Integer = &H200

    Private Declare Function WIN32API_FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Declare Function WIN32API_SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function WIN32API_SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hWnd As Integer) As Integer
    Private Declare Function WIN32API_SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Column captions used as the AS aliases in InitSQL and as the check column's name in
    ''' GetRecords. Entry i belongs to the GRDCOL constant whose value is i, so the order of entries
    ''' must stay in step with those constants.
    ''' </summary>
    Public pb_sMappingNameTbl() As String = {"ﾁｪｯｸ", "年度・科目", "設問番号", "メモ", "単元・内容", _
                                             "分類１", "分類２", "分類３", "分類４", "分類５", _
                                             "FileID", "MondaiID", "DaimonNo", "NendoCode", "検索条件"}

    Private Const REG_PATH As String = "SOFTWARE\LANRILOR\CT2012"
    ''' <summary>
    ''' Helper program started from the install folder by WriteRegistry to write the data folder
    ''' setting; an exit code of 0 counts as success.
    ''' </summary>
    Private Const REG_TOOL As String = "CTRegTool.exe"

    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Sub SetShieldIconButton(ByRef hWnd As IntPtr)

        ' Message &H160C with lParam 1 is sent to the button only on WINDOWS_VISTA or WINDOWS_7;
        ' on any other platform the button is left as it is.
        If pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_VISTA Or
           pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_7 Then
            WIN32API_SendMessage(hWnd, &H160C, 0, 1)
        End If

    End Sub

    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Sub SetForegroundWindow(ByRef oApplication As Object)

        '変数定義
        Dim lHwnd As Integer     'ウィンドウのハンドル
        Dim sWinText As String   'ウィンドウの表題

        ' Finds the top-level window whose title equals the object's late-bound Caption and
        ' changes its Z order through SetWindowPos rather than the SetForegroundWindow API
        ' declared above. Any exception, such as an object without a Caption, is swallowed.
        Try

            sWinText = oApplication.Caption
            ' DoEvents lets pending window messages be processed before the title lookup.
            Application.DoEvents()
            lHwnd = WIN32API_FindWindow(vbNullString, sWinText)
            ' HWND_TOPMOST with SWP_NOMOVE and SWP_NOSIZE keeps the window's position and size and
            ' changes only its Z order; SWP_NOREPOSITION has the same value as SWP_NOOWNERZORDER.
            WIN32API_SetWindowPos(lHwnd, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOREPOSITION Or SWP_NOMOVE Or SWP_NOSIZE)

        Catch ex As Exception

        End Try

        Return

    End Sub

    '***********************************************************************************************
    '　パラメータ  ：文字列({参照渡し})
    '　戻り値    ：文字列('\'無ければ'\'を返す)
    '***********************************************************************************************
    Public Function GetAppendSeparator(ByRef sDir As String) As String

        '変数定義
        Dim sResult As String

        ' Returns the separator to append, not the joined path: "C:\data" gives "\", while
        ' "C:\data\" and "" give "". A Nothing sDir raises at .Length.
        sResult = ""

        If 0 < sDir.Length Then
            If Right(sDir, 1) <> "\" Then
                sResult = "\"
            End If
        End If

        GetAppendSeparator = sResult

    End Function
    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub PlaySound(ByVal sFileName As String)

        ' The file is looked up directly in pb_typSubject.sInstallDir; Dir returns "" when it is
        ' missing, so nothing plays, and any exception from clsSound is swallowed.
        Dim sound As New clsSound()

        If Dir(pb_typSubject.sInstallDir & "\" & sFileName) <> "" Then

            Try
                sound.PlaySoundFile(pb_typSubject.sInstallDir & "\" & sFileName)
            Catch ex As Exception
            End Try

        End If

    End Sub

    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function CreateDBConnStr() As String

        '変数定義
        Dim sConnStr As String = _
                "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & pb_sIndexFilePath & ";" & _
                "Jet OLEDB:Database Password=" & DB_PASSWD & ";"

        ' Built again on each call from pb_sIndexFilePath, so a new path takes effect on the next
        ' connection any method here opens.
        CreateDBConnStr = sConnStr

    End Function

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：GetRecords
    '　備考      ：DBの検索結果をデータセット(t_MainIndex)に格納する
    '***********************************************************************************************
    Public Function GetRecords(ByRef grdData As DataGridExLib.clsDataGridEx) As Integer

        '変数定義
        Dim myCn As New OleDbConnection
        ' Fills a new data set from pb_sSQLstring, adds an unbound Boolean check column, and
        ' rebinds the grid only when rows came back. The return value is the row count, or 0 after
        ' an error.
        Dim myDataSet As New DataSet("DS_RESULT")
        Dim iSeq As Integer
        Dim iMaxCount As Integer

        Try

            myCn.ConnectionString = CreateDBConnStr()
            ' The connection is still closed here, so Fill opens it itself and closes it again
            ' when done; the Close below then has no further effect.
            Dim myDa As New OleDbDataAdapter(pb_sSQLstring, myCn)
            myDa.Fill(myDataSet, DT_MAININDEX)
            ' The check column is added after the fill, so it becomes the last column and starts
            ' as DBNull on each row; the loop below sets every row to False.
            myDataSet.Tables(DT_MAININDEX).Columns.Add(pb_sMappingNameTbl(0), Type.GetType("System.Boolean"))

            iMaxCount = myDataSet.Tables(DT_MAININDEX).Rows.Count
            ' With no rows the grid is not rebound and keeps its previous data source, and the
            ' caller gets 0.
            If 0 < iMaxCount Then

                For iSeq = 0 To iMaxCount - 1
                    myDataSet.Tables(DT_MAININDEX).Rows(iSeq).Item(pb_sMappingNameTbl(0)) = False
                Next iSeq

                grdData.SetDataBinding(myDataSet, DT_MAININDEX)

            End If

            myCn.Close()

        Catch e As Exception
            ' Err reflects the caught exception; the error is shown and the method returns 0, the
            ' same value as for an empty result.
            MessageBox.Show("mdlCommon:GetRecords：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            iMaxCount = 0
        End Try

        GetRecords = iMaxCount

    End Function
    '***********************************************************************************************
    '　パラメータ  ：なし
    '***********************************************************************************************
    Public Function GetBunruiName_Listen() As String

        '変数定義
        Dim myCN As New OleDbConnection
        ' Returns BunruiName of the BunruiIndex row with code 6000, "" when there is no such row,
        ' or "number:description" after an error.
        Dim myDataSet As New DataSet("DS_BUNRUI")
        Dim sBuffer As String
        Dim sSQL As String
        Dim myTable As DataTable
        Dim myRow As DataRow

        sBuffer = ""
        Try

            myCN.ConnectionString = CreateDBConnStr()
            sSQL = "SELECT BunruiName FROM BunruiIndex WHERE BunruiCode=6000"
            Dim myDA As New OleDbDataAdapter(sSQL, myCN)
            myDA.Fill(myDataSet, "t_BunruiIndex")
            myTable = myDataSet.Tables("t_BunruiIndex")
            If 0 < myTable.Rows.Count Then
                myRow = myTable.Rows(0)
                ' & "" turns a DBNull name into "" instead of raising.
                sBuffer = myRow(0) & ""
            End If

            myCN.Close()

        Catch ex As Exception
            sBuffer = Err.Number & ":" & Err.Description
        End Try

        GetBunruiName_Listen = sBuffer

    End Function

    '***********************************************************************************************
    '　パラメータ  ：なし
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub CreateSQLstring()

        ' Parts are joined with single spaces, and WHERE and ORDER BY are left out when their part
        ' is "". Example: field "a,b", FROM "q", WHERE "" and ORDER "FileID" give "SELECT a,b FROM
        ' q ORDER BY FileID".
        pb_sSQLstring = "SELECT " & pb_sSQLstringField & " FROM " & pb_sSQLstringFrom
        If pb_sSQLstringWhere <> "" Then
            pb_sSQLstring = pb_sSQLstring & " WHERE " & pb_sSQLstringWhere
        End If
        If pb_sSQLstringOrder <> "" Then
            pb_sSQLstring = pb_sSQLstring & " ORDER BY " & pb_sSQLstringOrder
        End If

        ' Each query built is recorded, so every call adds or replaces one history step.
        AddSQLhistory()

    End Sub
    '***********************************************************************************************
    '　パラメータ  ：なし
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub AddSQLhistory()

        pv_sSQLHistoryBefore = pb_sSQLHistory ' ReDim Preserve makes a new array, so this one stays as it was
        ' The new entry goes right after the current step, not after the last stored one. Example:
        ' with steps 0 to 3 stored and pb_iSearchTreeIndex 1, the count becomes 2, the array
        ' shrinks to 0..2 and entry 2 is overwritten, dropping the old steps 2 and 3.
        ' pb_iSearchTreeIndex itself is not changed here.
        pb_iSQLHistoryCount = pb_iSearchTreeIndex + 1
        ReDim Preserve pb_sSQLHistory(pb_iSQLHistoryCount)
        pb_sSQLHistory(pb_iSQLHistoryCount) = pb_sSQLstring

    End Sub

    '***********************************************************************************************
    '　パラメータ  ：なし
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub InitSQL()

        pb_iSQLHistoryCount = -1

        ' The FROM part names one database object; the fields below refer to BunruiIndex and
        ' BunruiIndex_1 to BunruiIndex_4 within it, so those names must exist there.
        pb_sSQLstringFrom = "検索結果表示用クエリ"
        pb_sSQLstringField = ""
        ' Each field is aliased to the caption at the same index of pb_sMappingNameTbl, starting
        ' at index 1; index 0, the check column, is added later by GetRecords.
        pb_sSQLstringField = pb_sSQLstringField & "NyushiInfo AS " & pb_sMappingNameTbl(1) & ","
        pb_sSQLstringField = pb_sSQLstringField & "Mondai AS " & pb_sMappingNameTbl(2) & ","
        pb_sSQLstringField = pb_sSQLstringField & "MainMemo AS " & pb_sMappingNameTbl(3) & ","
        pb_sSQLstringField = pb_sSQLstringField & "MondaiThema AS " & pb_sMappingNameTbl(4) & ","
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex.bunruiName AS " & pb_sMappingNameTbl(5) & ","
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_1.bunruiName AS " & pb_sMappingNameTbl(6) & ","
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_2.bunruiName AS " & pb_sMappingNameTbl(7) & ","
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_3.bunruiName AS " & pb_sMappingNameTbl(8) & ","
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_4.bunruiName AS " & pb_sMappingNameTbl(9) & ","
        pb_sSQLstringField = pb_sSQLstringField & "FileID AS " & pb_sMappingNameTbl(GRDCOL_FILEID) & ","
        pb_sSQLstringField = pb_sSQLstringField & "MondaiID AS " & pb_sMappingNameTbl(GRDCOL_MONDAIID) & ","
        pb_sSQLstringField = pb_sSQLstringField & "DaimonNo AS " & pb_sMappingNameTbl(GRDCOL_DAIMONNO) & ","
        pb_sSQLstringField = pb_sSQLstringField & "NendoCode AS " & pb_sMappingNameTbl(GRDCOL_NENDOCODE) & ","
        ' The last field is a constant one-space string under the search-condition caption, so
        ' that column exists in every result without a source field.
        pb_sSQLstringField = pb_sSQLstringField & "' ' AS " & pb_sMappingNameTbl(GRDCOL_SEARCHJK)

        ' With WHERE cleared, the first MakeJokenBunrui call after InitSQL starts without a
        ' leading AND.
        pb_sSQLstringWhere = ""
        pb_sSQLstringOrder = "FileID,MondaiID"

        ' With pb_iSearchTreeIndex at -1 this stores the query as history entry 0.
        CreateSQLstring()

    End Sub

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub MakeJokenBunrui(ByRef sCode() As String, ByRef iCase As Integer, ByRef bNot As Boolean)

        '変数定義
        Dim iSeq As Integer

        ' Appends one group of conditions for the codes in sCode to the WHERE part, joined to any
        ' earlier condition by AND, and rebuilds the query. iCase 1 and 2 compare only the first 1
        ' or 2 digits when a code ends in "000" or "00"; otherwise, and always for iCase 3, a code
        ' must equal one of Bunrui1 to Bunrui5.
        If pb_sSQLstringWhere <> "" Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' NOT applies to the whole group that follows: the parenthesised list when there are
        ' several codes, or the single condition, which is parenthesised itself.
        If bNot = True Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & " NOT"
        End If

        ' UBound above 0 means two or more codes; they are wrapped in parentheses so the ORs
        ' between them stay inside the group.
        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
        End If

        For iSeq = LBound(sCode) To UBound(sCode)

            Select Case iCase
                Case 1
                    ' Example: code "3000" with iCase 1 ends in "000", so each of Bunrui1 to
                    ' Bunrui5 is tested as not null with LEFT(column,1)=3; code "3100" instead
                    ' needs an exact match through MakeJokenBunrui2.
                    If Right(sCode(iSeq), 3) = "000" Then
                        pb_sSQLstringWhere = pb_sSQLstringWhere & "((NOT ISNULL(Bunrui1))AND LEFT(Bunrui1,1)=" & Left(sCode(iSeq), 1)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui2))AND LEFT(Bunrui2,1)=" & Left(sCode(iSeq), 1)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui3))AND LEFT(Bunrui3,1)=" & Left(sCode(iSeq), 1)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui4))AND LEFT(Bunrui4,1)=" & Left(sCode(iSeq), 1)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui5))AND LEFT(Bunrui5,1)=" & Left(sCode(iSeq), 1) & ")"
                    Else
                        MakeJokenBunrui2(sCode(iSeq))
                    End If

                Case 2
                    ' Example: code "3100" with iCase 2 ends in "00" and matches any Bunrui column
                    ' whose first two digits are 31; code "3110" falls through to an exact match.
                    If Right(sCode(iSeq), 2) = "00" Then
                        pb_sSQLstringWhere = pb_sSQLstringWhere & "((NOT ISNULL(Bunrui1))AND LEFT(Bunrui1,2)=" & Left(sCode(iSeq), 2)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui2))AND LEFT(Bunrui2,2)=" & Left(sCode(iSeq), 2)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui3))AND LEFT(Bunrui3,2)=" & Left(sCode(iSeq), 2)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui4))AND LEFT(Bunrui4,2)=" & Left(sCode(iSeq), 2)
                        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR(NOT ISNULL(Bunrui5))AND LEFT(Bunrui5,2)=" & Left(sCode(iSeq), 2) & ")"
                    Else
                        MakeJokenBunrui2(sCode(iSeq))
                    End If

                Case 3
                    ' iCase 3 matches the full code, whatever its trailing digits.
                    MakeJokenBunrui2(sCode(iSeq))

            End Select

            ' OR goes only between codes, never after the last one; it has no spaces around it and
            ' sits between the closing and opening parentheses of neighbouring conditions.
            If iSeq < UBound(sCode) Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & "OR"
            End If

        Next iSeq

        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
        End If

        ' Rebuilding records the new query as a history step through AddSQLhistory.
        CreateSQLstring()

    End Sub

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Private Sub MakeJokenBunrui2(ByRef sCode As String)

        ' Exact-match condition, true when any of the five Bunrui columns equals sCode, e.g.
        ' "(Bunrui1=3110 OR Bunrui2=3110 OR ... OR Bunrui5=3110)". The code is inserted unquoted,
        ' so the SQL reads it as a number literal.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "(Bunrui1=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR Bunrui2=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR Bunrui3=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR Bunrui4=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & " OR Bunrui5=" & sCode & ")"

    End Sub

    '***********************************************************************************************
    '　パラメータ  ：なし
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub RollbackSQLHistory()

        pb_sSQLHistory = pv_sSQLHistoryBefore ' a search with no hits leaves the later steps' SQL as it was
        ' Needs an earlier AddSQLhistory call, since pv_sSQLHistoryBefore is Nothing until then.
        ' The current step's query is read from the restored array and its WHERE part rebuilt, so
        ' the next MakeJokenBunrui appends to that step's conditions.
        pb_sSQLstring = pb_sSQLHistory(pb_iSearchTreeIndex)
        SetWhereHistory(pb_sSQLstring)

    End Sub

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub SetWhereHistory(ByVal sSQL As String)

        '変数定義
        Dim iSTR As Integer
        Dim iETR As Integer

        Try

            ' Takes the text between the first WHERE and the last ORDER, mixing 0-based IndexOf
            ' with 1-based Mid. Example: in "SELECT x FROM q WHERE a=1 ORDER BY FileID" WHERE is
            ' at index 16, so Mid starts at 16 + 6 = 22 (the space after WHERE), ORDER is at index
            ' 26, and the 4 characters taken are " a=1".
            iSTR = UCase(sSQL).IndexOf("WHERE")
            If 0 <= iSTR Then
                iSTR = iSTR + (Len("WHERE") + 1)
                ' A query with WHERE but no ORDER gives -1 here and a negative length below, which
                ' raises; the error is shown and pb_sSQLstringWhere keeps its previous value.
                iETR = UCase(sSQL).LastIndexOf("ORDER")
                pb_sSQLstringWhere = Mid(sSQL, iSTR, iETR - iSTR)
            Else
                pb_sSQLstringWhere = ""
            End If

        Catch e As Exception
            MessageBox.Show("mdlCommon:SetWhereHistory：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub SwapRecord(ByVal iFrom As Integer, ByVal iTo As Integer, ByRef grdData As DataGridExLib.clsDataGridEx, ByVal iCol As Integer)

        '変数定義
        Dim myDataSet As DataSet = CType(grdData.DataSource, DataSet)
        Dim myDataTable As DataTable = myDataSet.Tables(grdData.DataMember)
        Dim sDummy() As String
        Dim iRow As Integer
        Dim iColumn As Integer

        Try

            ' Moves the values of row iFrom to row iTo and shifts the rows in between by one,
            ' copying only columns 0 to iCol; the DataRow objects stay where they are and columns
            ' after iCol are not moved.
            If iFrom = iTo Then
                Exit Sub
            End If

            ' sDummy keeps row iFrom's values before the shift overwrites them.
            ReDim sDummy(iCol)

            For iColumn = LBound(sDummy) To UBound(sDummy)
                sDummy(iColumn) = myDataTable.Rows(iFrom).Item(iColumn) & ""
            Next iColumn

            ' Example moving up: iFrom 3, iTo 1 copies row 2 to 3, then row 1 to 2, then the saved
            ' values into row 1. Moving down, iFrom 1, iTo 3 copies row 2 to 1 and row 3 to 2,
            ' then the saved values into row 3.
            If iTo < iFrom Then
                For iRow = iFrom - 1 To iTo Step -1
                    For iColumn = LBound(sDummy) To UBound(sDummy)
                        ' Values are copied as text through & "", so DBNull becomes "" and the
                        ' column converts the text back to its own type.
                        myDataTable.Rows(iRow + 1).Item(iColumn) = myDataTable.Rows(iRow).Item(iColumn) & ""
                    Next iColumn
                Next iRow

            Else
                For iRow = iFrom + 1 To iTo
                    For iColumn = LBound(sDummy) To UBound(sDummy)
                        myDataTable.Rows(iRow - 1).Item(iColumn) = myDataTable.Rows(iRow).Item(iColumn) & ""
                    Next iColumn
                Next iRow
            End If

            For iColumn = LBound(sDummy) To UBound(sDummy)
                myDataTable.Rows(iTo).Item(iColumn) = sDummy(iColumn)
            Next iColumn

        Catch e As Exception
            MessageBox.Show("mdlCommon:SwapRecord：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub GetFileID(ByVal oDataGrid As System.Windows.Forms.DataGrid, ByVal iRow As Integer, ByRef sFileID As String, ByRef sMondaiID As String, ByRef sDaimonNo As String)

        Try

            ' The three key columns are read by their GRDCOL positions; a failing read shows its
            ' message inside GetStringFromDataGrid and leaves that output as "".
            sFileID = GetStringFromDataGrid(oDataGrid, iRow, GRDCOL_FILEID)
            sMondaiID = GetStringFromDataGrid(oDataGrid, iRow, GRDCOL_MONDAIID)
            sDaimonNo = GetStringFromDataGrid(oDataGrid, iRow, GRDCOL_DAIMONNO)

        Catch e As Exception
            MessageBox.Show("mdlCommon:GetFileID：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：GetStringFromDataGrid
    '　機能      ：データグリッドから文字列を取得する
    '***********************************************************************************************
    Public Function GetStringFromDataGrid(ByVal oDataGrid As System.Windows.Forms.DataGrid, ByVal iRow As Integer, ByVal iCol As Integer) As String

        Dim sID As String = ""

        Try
            ' DataGrid.Item(row, column) reads the cell by grid position; & "" turns DBNull into
            ' "".
            sID = oDataGrid.Item(iRow, iCol) & ""

        Catch e As Exception
            MessageBox.Show("mdlCommon:GetStringFromDataGrid：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetStringFromDataGrid = sID

    End Function

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：GetAllHistory
    '　機能      ：履歴データをすべて取得する
    '***********************************************************************************************
    Public Function GetAllHistory(ByRef typHistory As HistoryIndex(), ByRef sErrMsg As String) As String

        Dim myCN As New OleDbConnection
        Dim myDataSet As New DataSet("DS_HISTORY")
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim sBuffer As String
        Dim sSQL As String
        Dim iSeq As Integer
        Dim iResult As Integer

        ' Returns "" on success, or the error number as text with the description in sErrMsg. On
        ' success typHistory holds one element per TestLogIndex row, ordered by TestKey, TestID
        ' and Date.
        sBuffer = ""
        sErrMsg = ""
        Try

            myCN.ConnectionString = CreateDBConnStr()
            sSQL = "SELECT "
            sSQL = sSQL & "TestKey,"
            sSQL = sSQL & "TestID,"
            sSQL = sSQL & "Date,"
            sSQL = sSQL & "FileNo,"
            sSQL = sSQL & "MondaiID,"
            sSQL = sSQL & "NendoCode,"
            sSQL = sSQL & "NyushiInfo,"
            sSQL = sSQL & "Mondai,"
            sSQL = sSQL & "MondaiNo,"
            sSQL = sSQL & "FindItems,"
            sSQL = sSQL & "TestMemo,"
            sSQL = sSQL & "SetName "
            sSQL = sSQL & "FROM TestLogIndex "
            sSQL = sSQL & "ORDER BY TestKey,TestID,Date"

            Dim myDA As New OleDbDataAdapter(sSQL, myCN)
            myDA.Fill(myDataSet, "t_History")
            myTable = myDataSet.Tables("t_History")
            iResult = myTable.Rows.Count
            ' With no rows the array gets upper bound -1, so the loops over it in ExportHistory
            ' run zero times.
            ReDim typHistory(iResult - 1)
            For iSeq = 0 To iResult - 1
                myRow = myTable.Rows(iSeq)
                ' CType on columns 0 to 10 raises on DBNull, which ends the whole read with an
                ' error; only SetName in column 11 tolerates null through & "".
                typHistory(iSeq).iTestKey = CType(myRow(0), Integer)
                typHistory(iSeq).iTestID = CType(myRow(1), Integer)
                typHistory(iSeq).dateDate = CType(myRow(2), Date)
                typHistory(iSeq).sFileNo = CType(myRow(3), String)
                typHistory(iSeq).sMondaiID = CType(myRow(4), String)
                typHistory(iSeq).sNendoCode = CType(myRow(5), String)
                typHistory(iSeq).sNyushiInfo = CType(myRow(6), String)
                typHistory(iSeq).sMondai = CType(myRow(7), String)
                typHistory(iSeq).sMondaiNo = CType(myRow(8), String)
                typHistory(iSeq).sFindItems = CType(myRow(9), String)
                typHistory(iSeq).sTestMemo = CType(myRow(10), String)
                typHistory(iSeq).sSetName = myRow(11) & ""
            Next iSeq

            myCN.Close()

        Catch e As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        GetAllHistory = sBuffer

    End Function

    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function UpdateTestLogIndex(ByVal typHistory As HistoryIndex, ByVal sOrgLabel As String, ByRef sErrMsg As String) As String

        Dim myCN As New OleDbConnection
        Dim myCommand As OleDbCommand
        Dim sSQL As String
        Dim sBuffer As String

        sBuffer = ""
        Try

            ' Renames a set: every row whose date starts with the given day and whose SetName
            ' equals the trimmed sOrgLabel gets the trimmed new name. OLE DB parameters bind by
            ' position, so the AddWithValue calls must follow the order of the ? marks; the @
            ' names are not matched.
            sSQL = "UPDATE TestLogIndex "
            sSQL = sSQL & "SET SetName=? "
            sSQL = sSQL & "WHERE Left(Date,10)=?"
            sSQL = sSQL & " AND SetName=?"

            myCN.ConnectionString = CreateDBConnStr()
            myCN.Open()
            myCommand = New OleDbCommand(sSQL, myCN)
            myCommand.Parameters.AddWithValue("@SetName", Trim(typHistory.sSetName))
            ' The day is formatted with FORMAT_DATE so it equals the first 10 characters of a date
            ' stored with FORMAT_DATETIME.
            myCommand.Parameters.AddWithValue("@Date", typHistory.dateDate.ToString(FORMAT_DATE))
            myCommand.Parameters.AddWithValue("@OrgLabel", Trim(sOrgLabel))
            myCommand.ExecuteNonQuery()
            myCN.Close()

        Catch ex As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        UpdateTestLogIndex = sBuffer

    End Function
    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function DeleteTestLogIndex(ByVal sDate As String, ByVal sFileNo As String, ByVal sSetName As String, ByRef sErrMsg As String) As String

        Dim myCN As New OleDbConnection
        Dim myCommand As OleDbCommand
        Dim sSQL As String
        Dim sBuffer As String

        sBuffer = ""
        Try

            ' Deletes the rows of one set for one FileNo on one day; sDate must be in FORMAT_DATE
            ' form to equal LEFT(Date,10). Returns "" or the error number, with the description in
            ' sErrMsg.
            sSQL = "DELETE FROM TestLogIndex "
            sSQL = sSQL & "WHERE LEFT(Date,10)=?"
            sSQL = sSQL & " AND FileNo=?"
            sSQL = sSQL & " AND SetName=?"

            myCN.ConnectionString = CreateDBConnStr()
            myCN.Open()
            myCommand = New OleDbCommand(sSQL, myCN)
            ' & "" binds "" instead of Nothing when an argument is Nothing.
            myCommand.Parameters.AddWithValue("@Date", sDate & "")
            myCommand.Parameters.AddWithValue("@FileNo", sFileNo & "")
            myCommand.Parameters.AddWithValue("@SetName", sSetName & "")
            myCommand.ExecuteNonQuery()
            myCN.Close()

        Catch ex As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        DeleteTestLogIndex = sBuffer

    End Function
    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：GetHistoryETC_Info
    '　機能      ：エクスポート用の残りの情報をDBから抽出する
    '　パラメータ  ：HISTORYINDEX({参照渡し}) 履歴データのインデックス
    '　戻り値    ：正常：""，エラー：メッセージ
    '***********************************************************************************************
    Public Function GetHistoryETC_Info(ByRef typHistory As HistoryIndex) As String

        Dim myCN As New OleDbConnection
        Dim myDataSet As New DataSet("DS_RESULT_TV")
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim sBuffer As String
        Dim sSQL As String
        Dim iSeq As Integer
        Dim iResult As Integer

        sBuffer = ""
        Try

            ' ReDim Preserve keeps any values already present and makes sure five Bunrui slots
            ' exist before the loops below index them.
            ReDim Preserve typHistory.sBunrui(4)

            ' 表示用クエリーから書誌情報と分類情報を取得
            myCN.ConnectionString = CreateDBConnStr()
            sSQL = "SELECT "
            sSQL = sSQL & "FileID,"
            sSQL = sSQL & "NendoCode,"
            sSQL = sSQL & "MondaiThema,"
            sSQL = sSQL & "BunruiIndex.bunruiName,"
            sSQL = sSQL & "BunruiIndex_1.bunruiName,"
            sSQL = sSQL & "BunruiIndex_2.bunruiName,"
            sSQL = sSQL & "BunruiIndex_3.bunruiName,"
            sSQL = sSQL & "BunruiIndex_4.bunruiName "
            sSQL = sSQL & "FROM 検索結果表示用クエリ "
            sSQL = sSQL & "WHERE DaimonNo=?"
            ' The history row's FileNo is matched against DaimonNo, and MondaiID goes into the
            ' text through CLng, so a non-numeric sMondaiID raises and the function returns
            ' "number:description".
            sSQL = sSQL & " AND MondaiID=" & CLng(typHistory.sMondaiID)

            Dim myDA As New OleDbDataAdapter(sSQL, myCN)
            myDA.SelectCommand.Parameters.AddWithValue("@DaimonNo", typHistory.sFileNo & "")
            myDA.Fill(myDataSet, "t_MainIndex_TV")
            myTable = myDataSet.Tables("t_MainIndex_TV")
            iResult = myTable.Rows.Count
            ' Only the first matching row is used; with no match the fields are cleared, so the
            ' struct keeps no values from an earlier call.
            If 0 < iResult Then
                myRow = myTable.Rows(0)
                typHistory.sFileID = myRow(0) & ""
                typHistory.sNendoCode = myRow(1) & ""
                typHistory.sMondaiThema = myRow(2) & ""
                For iSeq = LBound(typHistory.sBunrui) To UBound(typHistory.sBunrui)
                    ' Columns 3 to 7 of the result are the five Bunrui names in order, so
                    ' sBunrui(i) takes column 3 + i.
                    typHistory.sBunrui(iSeq) = myRow(3 + iSeq) & ""
                Next iSeq
            Else
                typHistory.sFileID = ""
                typHistory.sNendoCode = ""
                typHistory.sMondaiThema = ""
                For iSeq = LBound(typHistory.sBunrui) To UBound(typHistory.sBunrui)
                    typHistory.sBunrui(iSeq) = ""
                Next iSeq
            End If

            myCN.Close()

            ' テストログインデックスから条件項目とメモを取得
            myCN.ConnectionString = CreateDBConnStr()
            sSQL = "SELECT "
            sSQL = sSQL & "MondaiNo,"
            sSQL = sSQL & "FindItems,"
            sSQL = sSQL & "TestMemo "
            sSQL = sSQL & "FROM TestLogIndex "
            sSQL = sSQL & "WHERE LEFT(Date,10)=? "
            sSQL = sSQL & "AND SetName=? "
            sSQL = sSQL & "AND FileNo=?"
            myDA = New OleDbDataAdapter(sSQL, myCN)
            myDA.SelectCommand.Parameters.AddWithValue("@Date", typHistory.dateDate.ToString(FORMAT_DATE))
            myDA.SelectCommand.Parameters.AddWithValue("@SetName", typHistory.sSetName & "")
            myDA.SelectCommand.Parameters.AddWithValue("@FileNo", typHistory.sFileNo & "")
            ' This fill goes into a second table of the same data set, so the first result is kept
            ' apart.
            myDA.Fill(myDataSet, "t_TestLogIndex")
            myTable = myDataSet.Tables("t_TestLogIndex")
            iResult = myTable.Rows.Count
            ' These values replace the ones GetAllHistory read and come from the first row that
            ' matches day, set name and FileNo.
            If 0 < iResult Then
                myRow = myTable.Rows(0)
                typHistory.sMondaiNo = myRow(0) & ""
                typHistory.sFindItems = myRow(1) & ""
                typHistory.sTestMemo = myRow(2) & ""
            Else
                typHistory.sFindItems = ""
                typHistory.sMondaiNo = ""
                typHistory.sTestMemo = ""
            End If

            ' sDaimonNo is set from sFileNo, the value matched against DaimonNo above.
            typHistory.sDaimonNo = typHistory.sFileNo

            myCN.Close()

        Catch e As Exception
            sBuffer = Err.Number & ":" & Err.Description
        End Try

        GetHistoryETC_Info = sBuffer

    End Function

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：ExportHistory
    '***********************************************************************************************
    Public Function ExportHistory(ByVal sCSVFileName As String) As String

        Dim iSeq As Integer
        Dim sBuffer As String
        Dim sDummy As String
        Dim sErrMsg As String = ""
        Dim typHistory() As HistoryIndex = Nothing

        ' Returns "" on success or an error text. All rows and their extra info are read before
        ' the file is touched, so a read error leaves an existing file as it was.
        ExportHistory = ""

        Try

            sBuffer = GetAllHistory(typHistory, sErrMsg)
            If sBuffer <> "" Then
                ExportHistory = sBuffer & ":" & sErrMsg
                Exit Function
            End If

            For iSeq = LBound(typHistory) To UBound(typHistory)
                sErrMsg = GetHistoryETC_Info(typHistory(iSeq))
                If sErrMsg <> "" Then
                    ' sBuffer is "" at this point, so the returned text is ":" followed by the
                    ' message from GetHistoryETC_Info.
                    ExportHistory = sBuffer & ":" & sErrMsg
                    Exit Function
                End If
            Next iSeq

            ' The old file is deleted first because File.OpenWrite does not truncate an existing
            ' file; on the new file the Seek to the end stays at position 0.
            If IO.File.Exists(sCSVFileName) Then
                IO.File.Delete(sCSVFileName)
            End If

            ' CSVファイルに書き込む
            Dim fs As IO.FileStream = IO.File.OpenWrite(sCSVFileName)
            ' Encoding.Default writes in the system ANSI code page, which ImportHistory also uses
            ' to read.
            Dim sw As IO.StreamWriter = New IO.StreamWriter(fs, System.Text.Encoding.Default)
            sw.BaseStream.Seek(0, IO.SeekOrigin.End)
            ' Header of 12 quoted names with 11 commas; ChkCSVFormat recognises this layout as
            ' version 1 by counting those commas.
            sDummy = """ﾃｽﾄｷｰ"",""ﾃｽﾄID"",""作成日時"",""FileNo"",""年度・科目"",""設問"",""単元・内容"",""検索条件"",""メモ"",""MondaiID"",""問題作成時名称"",""作成問題番号"""
            sw.WriteLine(sDummy)

            For iSeq = LBound(typHistory) To UBound(typHistory)
                With typHistory(iSeq)
                    ' The first three fields are written unquoted, and divideHistoryData splits
                    ' them at plain commas, so they must not contain commas themselves.
                    sDummy = .iTestKey.ToString & ","
                    sDummy = sDummy & .iTestID.ToString & ","
                    sDummy = sDummy & .dateDate.ToString(FORMAT_DATETIME) & ","
                    ' Values are written between quotes with each quote inside doubled, and
                    ' divideHistoryData ends each value at the next quote that is not doubled.
                    sDummy = sDummy & """" & Replace(.sFileNo, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sNyushiInfo, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sMondai, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sMondaiThema, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sFindItems, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sTestMemo.Trim, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sMondaiID, """", """""") & ""","
                    sDummy = sDummy & """" & Replace(.sSetName, """", """""") & ""","
                    ' The quoted fields are written in the order FileNo, NyushiInfo, Mondai,
                    ' MondaiThema, FindItems, TestMemo, MondaiID, SetName, MondaiNo, the same
                    ' order divideHistoryData reads for version 1.
                    sDummy = sDummy & """" & Replace(.sMondaiNo, """", """""") & """"
                    sw.WriteLine(sDummy)
                End With
            Next iSeq

            sw.Flush()
            ' Closing the writer also closes the file stream, so fs.Close after it has no further
            ' effect.
            sw.Close()
            fs.Close()

        Catch ex As Exception
            ExportHistory = Err.Number & ":" & Err.Description
        End Try

    End Function
    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：ImportHistory
    '　機能      ： 2012の為新フォーマットに対応させる
    '　戻り値    ：文字列
    '***********************************************************************************************
    Public Function ImportHistory(ByVal sCSVFileName As String) As String

        '変数定義
        Dim sr
        Dim sBuffer As String
        Dim sMsg As String
        Dim iFileVersion As Integer
        Dim typHistory As HistoryIndex
        Dim iTestKey As Integer
        Dim iTestID As Integer
        Dim iOldTestID As Integer
        Dim sErrMsg As String = ""
        Dim bSubjectError As Boolean

        sBuffer = ""

        Try

            ' iOldTestID holds the file's TestID of the last row that asked for a new TestID, so
            ' consecutive rows that share a TestID in the file also share one new TestID.
            iOldTestID = -1
            ImportHistory = ""

            bSubjectError = False

            Try
                ' Any failure to open the file gives this fixed message, whatever its cause.
                sr = New StreamReader(sCSVFileName, System.Text.Encoding.Default)
            Catch e As Exception
                ImportHistory = "指定されたファイルが存在しません"
                Exit Function
            End Try

            sBuffer = sr.ReadLine
            ' Only version 1 (11 commas in the header) is accepted here, although
            ' divideHistoryData can also read version 0.
            iFileVersion = ChkCSVFormat(sBuffer)
            If iFileVersion <> 1 Then
                ImportHistory = "正しい履歴データではありません"
                Exit Function
            Else
                sBuffer = sr.readline
                ' ReadLine returns Nothing at the end of the file, which ends the loop.
                Do While (sBuffer Is Nothing) = False

                    typHistory = divideHistoryData(sBuffer, iFileVersion)

                    ' A row is imported when character 5 of FileNo (index 4) equals the subject
                    ' sub-code, or, for sub-codes K and L, when FileNo starts with one of 0000N to
                    ' 6000N. Other rows are skipped and flagged through bSubjectError. A FileNo
                    ' shorter than five characters raises and stops the import with the error
                    ' text.
                    If typHistory.sFileNo.Substring(4, 1) = pb_typSubject.sSubjectCodeSub Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "0000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "1000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "2000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "3000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "4000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "5000N" Or _
                    (pb_typSubject.sSubjectCodeSub = "K" Or pb_typSubject.sSubjectCodeSub = "L") And typHistory.sFileNo.Substring(0, 5) = "6000N" Then

                        ' TestKey is read again for every row, so each insert takes the current
                        ' maximum plus one and the keys stay unique within the import.
                        sMsg = GetMaxTestRenban(iTestKey, sErrMsg)
                        If sMsg <> "" Then
                            ImportHistory = sMsg
                            Exit Function
                        End If
                        typHistory.iTestKey = iTestKey + 1

                        ' Example: file TestIDs 5, 5, 7 with a stored maximum of 20 give 21, 21,
                        ' then a new read finds 21 and the third row gets 22. A TestID that comes
                        ' back later, as in 5, 7, 5, gets a separate new value.
                        If iOldTestID <> typHistory.iTestID Then
                            sMsg = GetMaxTestID(iTestID, sErrMsg)
                            If sMsg <> "" Then
                                ImportHistory = sMsg
                                Exit Function
                            End If
                            iOldTestID = typHistory.iTestID
                        End If

                        typHistory.iTestID = iTestID + 1

                        ' NendoCode is worked out from the first FileNo character, not taken from
                        ' the file. Subtracting &H30, &H41, &H4A or &H58 gives the distance from
                        ' "0", "A", "J" or "X": "3" gives 1990 + 3 = 1993, "B" 2000 + 1 = 2001,
                        ' "K" 2008 + 1 = 2009, "Y" 1987 + 1 = 1988. Any other character leaves the
                        ' field Nothing, stored as "".
                        Select Case Left(typHistory.sFileNo, 1).ToUpper
                            Case "0" To "9"
                                typHistory.sNendoCode = 1990 + (Asc(Left(typHistory.sFileNo, 1)) - &H30)
                            Case "A" To "I"
                                typHistory.sNendoCode = 2000 + (Asc(Left(typHistory.sFileNo, 1).ToUpper) - &H41)
                            Case "J" To "W"
                                typHistory.sNendoCode = 2008 + (Asc(Left(typHistory.sFileNo, 1).ToUpper) - &H4A)
                            Case "X" To "Z"
                                typHistory.sNendoCode = 1987 + (Asc(Left(typHistory.sFileNo, 1).ToUpper) - &H58)
                        End Select

                        ' On success control jumps past the subject flag to the next line; on
                        ' failure the import stops, and rows already inserted stay in the table.
                        sMsg = AddTestLogIndex(typHistory, sErrMsg)
                        If sMsg = "" Then
                            GoTo CONTINUE_RECORD
                        End If

                        sr.close()
                        ImportHistory = sMsg & ":" & sErrMsg
                        Exit Function

                    End If

                    ' Reached only by rows that failed the subject test; one such row is enough
                    ' for the final message.
                    bSubjectError = True

CONTINUE_RECORD:

                    sBuffer = sr.readline
                Loop
            End If

            sr.close()

            ' The same subject message is returned whether some or none of the rows were imported.
            If bSubjectError Then
                ImportHistory = "科目が異なる履歴データです"
            End If

        Catch e As Exception
            ImportHistory = Err.Number & ":" & Err.Description
        Finally
            ' The reader is closed on every way out, the early exits included.
            If sr IsNot Nothing Then sr.close()
        End Try

    End Function
    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function AddTestLogIndex(ByVal typHistory As HistoryIndex, ByRef sErrMsg As String) As String

        Dim myCN As New OleDbConnection
        Dim myCommand As OleDbCommand
        Dim sSQL As String
        Dim sBuffer As String

        sBuffer = ""
        Try

            ' typHistory is passed ByVal, so these changes do not reach the caller's copy; an
            ' empty memo or set name is stored as a single space.
            typHistory.sTestMemo = Trim(typHistory.sTestMemo)
            If typHistory.sTestMemo = "" Then
                typHistory.sTestMemo = " "
            End If

            typHistory.sSetName = Trim(typHistory.sSetName)
            If typHistory.sSetName = "" Then
                typHistory.sSetName = " "
            End If

            ' INSERT without a column list, so the 12 values must be in the table's column order;
            ' the order here is the same as GetAllHistory's SELECT list.
            sSQL = "INSERT INTO TestLogIndex VALUES("
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            ' MondaiID goes into the text as a number rather than as a parameter; a non-numeric
            ' value raises at CLng and the function returns the error number.
            sSQL = sSQL & CLng(typHistory.sMondaiID) & ","
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?,"
            sSQL = sSQL & "?"
            sSQL = sSQL & ")"

            myCN.ConnectionString = CreateDBConnStr()
            myCN.Open()
            myCommand = New OleDbCommand(sSQL, myCN)
            ' The eleven parameters bind to the eleven ? marks by position, so this order must
            ' match the placeholders above.
            myCommand.Parameters.AddWithValue("@TestKey", typHistory.iTestKey)
            myCommand.Parameters.AddWithValue("@TestID", typHistory.iTestID)
            ' Stored as FORMAT_DATETIME text, so LEFT(Date,10) in the other queries yields the
            ' FORMAT_DATE day.
            myCommand.Parameters.AddWithValue("@Date", typHistory.dateDate.ToString(FORMAT_DATETIME))
            myCommand.Parameters.AddWithValue("@FileNo", typHistory.sFileNo & "")
            myCommand.Parameters.AddWithValue("@NendoCode", typHistory.sNendoCode & "")
            myCommand.Parameters.AddWithValue("@NyushiInfo", typHistory.sNyushiInfo & "")
            myCommand.Parameters.AddWithValue("@Mondai", typHistory.sMondai & "")
            myCommand.Parameters.AddWithValue("@MondaiNo", typHistory.sMondaiNo & "")
            myCommand.Parameters.AddWithValue("@FindItems", typHistory.sFindItems & "")
            myCommand.Parameters.AddWithValue("@TestMemo", typHistory.sTestMemo)
            myCommand.Parameters.AddWithValue("@SetName", typHistory.sSetName)
            myCommand.ExecuteNonQuery()
            myCN.Close()

        Catch ex As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        AddTestLogIndex = sBuffer

    End Function

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：divideHistoryData
    '　機能      ：履歴データのパース
    '***********************************************************************************************
    Public Function divideHistoryData(ByVal sBuffer As String, ByVal iFileVersion As Integer) As HistoryIndex

        Dim iSTR As Integer
        Dim iETR As Integer
        Dim typHistory As HistoryIndex

        ' Splits one CSV line into a HistoryIndex: three unquoted fields, then quoted fields, 9 of
        ' them for version 1 and 5 for version 0, where SetName is taken from TestID.
        iSTR = 0

        Try
            iETR = sBuffer.IndexOf(",", iSTR)
            ' Example: for "12,3,..." the first comma is at 2, TestKey becomes 12 and iSTR moves
            ' to 3. The implicit conversions to Integer and Date raise on text that does not
            ' convert, which reaches the catch below.
            typHistory.iTestKey = sBuffer.Substring(iSTR, iETR - iSTR)
            iSTR = iETR + 1
            iETR = sBuffer.IndexOf(",", iSTR)
            typHistory.iTestID = sBuffer.Substring(iSTR, iETR - iSTR)
            iSTR = iETR + 1
            iETR = sBuffer.IndexOf(",", iSTR)
            typHistory.dateDate = sBuffer.Substring(iSTR, iETR - iSTR)
            iSTR = iETR + 1

            ' From here every field is quoted. iSTR sits on the opening quote, the value ends at
            ' the next quote after it that is not doubled, and iETR + 2 lands on the next opening
            ' quote past the comma. Example: for "ab","cd" starting at 0, the value is ab at 1..2,
            ' the closing quote is at 3 and the next field starts at 5. A doubled quote inside a
            ' value is read back as one quote.
            iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
            typHistory.sFileNo = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
            iETR = iETR + 1
            iSTR = iETR + 1

            iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
            typHistory.sNyushiInfo = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
            iETR = iETR + 1
            iSTR = iETR + 1

            iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
            typHistory.sMondai = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
            iETR = iETR + 1
            iSTR = iETR + 1

            ' Version 0 lines have no theme field, so this read is skipped and sMondaiThema stays
            ' Nothing.
            If iFileVersion = 1 Then

                iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
                typHistory.sMondaiThema = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
                iETR = iETR + 1
                iSTR = iETR + 1
            End If

            iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
            typHistory.sFindItems = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
            iETR = iETR + 1
            iSTR = iETR + 1

            iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
            typHistory.sTestMemo = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
            iETR = iETR + 1
            iSTR = iETR + 1

            Select Case iFileVersion
                Case 1
                    iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
                    typHistory.sMondaiID = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
                    iETR = iETR + 1
                    iSTR = iETR + 1

                    iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
                    typHistory.sSetName = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
                    iETR = iETR + 1
                    iSTR = iETR + 1

                    iETR = IndexOfCloseQuote(sBuffer, iSTR + 1)
                    typHistory.sMondaiNo = sBuffer.Substring(iSTR + 1, iETR - iSTR - 1).Replace("""""", """")
                    iETR = iETR + 1
                    iSTR = iETR + 1
                ' Version 0 has no MondaiID, SetName or MondaiNo fields; the set name is taken
                ' from TestID and the other two stay Nothing.
                Case 0

                    typHistory.sSetName = typHistory.iTestID.ToString
            End Select

        Catch e As Exception
            ' On a parse error the message is shown and the error is passed on, so the partly
            ' filled line is never stored.
            MessageBox.Show("mdlCommon:divideHistoryData：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try

        divideHistoryData = typHistory

    End Function
    '***********************************************************************************************
    '　戻り値    ：iStart 以降で値を閉じる引用符の位置（"" は値の中の " として読み飛ばす。無ければ -1）
    '***********************************************************************************************
    Private Function IndexOfCloseQuote(ByVal sBuffer As String, ByVal iStart As Integer) As Integer

        ' Returns -1 when no closing quote is left, which makes the Substring in divideHistoryData
        ' raise. Example: in "a""b",x searched from 1, the quote at 2 is followed by another, so
        ' the search goes on from 4 and stops at 5, whose next character is a comma.
        Dim iPos As Integer = sBuffer.IndexOf(ControlChars.Quote, iStart)

        ' The bound check means a quote that is the last character of the line closes the value
        ' instead of being read as half of a doubled quote.
        Do While 0 <= iPos AndAlso iPos + 1 < sBuffer.Length AndAlso sBuffer.Chars(iPos + 1) = ControlChars.Quote
            iPos = sBuffer.IndexOf(ControlChars.Quote, iPos + 2)
        Loop

        IndexOfCloseQuote = iPos

    End Function
    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function ChkCSVFormat(ByVal sTitle As String) As Integer

        ' Counts the commas in the header: 11 gives version 1 (ExportHistory's 12 columns), 7
        ' gives version 0, any other count -1. The search starts at index 1, so a comma as the
        ' first character is not counted, and a Nothing header from an empty file raises to
        ' ImportHistory's catch.
        Dim iSeq As Integer = 0
        Dim iCol As Integer = 0

        Do
            iSeq = sTitle.IndexOf(",", iSeq + 1)
            If iSeq = -1 Then
                Exit Do
            End If
            iCol = iCol + 1
        Loop

        Select Case iCol
            Case 11
                ChkCSVFormat = 1

            Case 7
                ChkCSVFormat = 0
            Case Else
                ChkCSVFormat = -1
        End Select

    End Function

    '***********************************************************************************************
    'ＭｅｔｈｏｄＩＤ  ：GetMaxTestRenban
    '　機能      ：現在登録されているTestKeyの最大値を取得する
    '***********************************************************************************************
    Public Function GetMaxTestRenban(ByRef iTestKey As Integer, ByRef sErrMsg As String) As String

        '変数定義
        Dim myCN As New OleDbConnection
        Dim myDataSet As New DataSet("DS_FILENO")
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim sBuffer As String

        sBuffer = ""
        sErrMsg = ""
        Try

            myCN.ConnectionString = CreateDBConnStr()
            ' On an empty table MAX yields null, CType raises and the inner catch sets 0, so the
            ' first key assigned by ImportHistory is 1. Returns "" or the error number, with the
            ' description in sErrMsg.
            Dim sSQL As String = "SELECT MAX(TestKey) FROM TestLogIndex"
            Dim myDA As New OleDbDataAdapter(sSQL, myCN)
            myDA.Fill(myDataSet, DT_MAININDEX)
            myTable = myDataSet.Tables(DT_MAININDEX)
            Try
                myRow = myTable.Rows(0)
                iTestKey = CType(myRow(0), Integer)
            Catch ex As Exception
                iTestKey = 0
            End Try

            myCN.Close()

        Catch ex As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        GetMaxTestRenban = sBuffer

    End Function
    ''' <summary>
    ''' Reads MAX(TestID) the same way GetMaxTestRenban reads TestKey: 0 on an empty table, "" on
    ''' success, or the error number with the description in sErrMsg.
    ''' </summary>
    Public Function GetMaxTestID(ByRef iTestID As Integer, ByRef sErrMsg As String) As String

        '変数定義
        Dim myCN As New OleDbConnection
        Dim myDataSet As New DataSet("DS_FILENO")
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim sBuffer As String

        sBuffer = ""
        sErrMsg = ""
        Try

            myCN.ConnectionString = CreateDBConnStr()
            Dim sSQL As String = "SELECT MAX(TestID) FROM TestLogIndex"
            Dim myDA As New OleDbDataAdapter(sSQL, myCN)
            myDA.Fill(myDataSet, DT_MAININDEX)
            myTable = myDataSet.Tables(DT_MAININDEX)
            Try
                myRow = myTable.Rows(0)
                iTestID = CType(myRow(0), Integer)
            Catch ex As Exception
                iTestID = 0
            End Try

            myCN.Close()

        Catch ex As Exception
            sErrMsg = Err.Description
            sBuffer = Err.Number
        End Try

        GetMaxTestID = sBuffer

    End Function

    '***********************************************************************************************
    '***********************************************************************************************
    '***********************************************************************************************
    Public Function InitSubject(ByRef sArgOption As String) As Boolean

        '変数定義
        Dim sArg() As String
        Dim sSubjectCode As String
        Dim bResult As Boolean = True

        ' Sets the subject from the first command-line argument: "1" to "5" pick sub-code H, W, S,
        ' K or L and its Japanese name. It returns False with no argument or any other value, and
        ' in both cases the Z1 defaults stay in place.
        sArgOption = ""

        sArg = Environment.GetCommandLineArgs()

        ' sSubjectCode and sSubjectNameEN are the same for all five sub-codes, so each of them
        ' reads and writes the same registry keys.
        pb_typSubject.sSubjectCode = "Z1"
        pb_typSubject.sSubjectCodeSub = "Z1" 'Z?サブコード
        pb_typSubject.sSubjectNameJP = "日本史／世界史／現代社会／政治・経済／倫理"
        pb_typSubject.sSubjectNameEN = "Society1"

        If sArg.GetUpperBound(0) < 1 Then
            bResult = False
        Else

            sSubjectCode = sArg(1)
            Select Case sSubjectCode
                Case "1"
                    pb_typSubject.sSubjectCodeSub = "H"
                    pb_typSubject.sSubjectNameJP = "日本史"
                Case "2"
                    pb_typSubject.sSubjectCodeSub = "W"
                    pb_typSubject.sSubjectNameJP = "世界史"
                Case "3"
                    pb_typSubject.sSubjectCodeSub = "S"
                    pb_typSubject.sSubjectNameJP = "現代社会"
                Case "4"
                    pb_typSubject.sSubjectCodeSub = "K"
                    pb_typSubject.sSubjectNameJP = "政治経済"
                Case "5"
                    pb_typSubject.sSubjectCodeSub = "L"
                    pb_typSubject.sSubjectNameJP = "倫理"
                Case Else
                    bResult = False
                    GoTo SUB_EXIT
            End Select

            ' A second argument is taken as the option only when there are exactly two arguments
            ' after the program name; more arguments are ignored.
            If sArg.GetUpperBound(0) = 2 Then
                sArgOption = Trim(sArg(UBound(sArg)))
            End If
        End If

SUB_EXIT:
        InitSubject = bResult

    End Function

    '***********************************************************************************************
    '　パラメータ  ：なし
    '***********************************************************************************************
    Public Function ReadRegistry() As Boolean

        Dim bResult As Boolean = True
        Dim sRegPath As String

        Try

            ' Folders and product info come from HKEY_LOCAL_MACHINE and user choices from
            ' HKEY_CURRENT_USER, both under a key named after sSubjectNameEN.
            sRegPath = "HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2012"
            sRegPath = sRegPath & "\" & pb_typSubject.sSubjectNameEN

            ' Registry.GetValue returns Nothing when the key is missing and the default when only
            ' the value is missing, so these fields can end up Nothing; SetConfigOption checks
            ' them with IsNothing.
            pb_typSubject.sInstallDir = My.Computer.Registry.GetValue(sRegPath, "InstallDir", "")
            pb_typSubject.sDatabaseDir = My.Computer.Registry.GetValue(sRegPath, "DatabaseDir", "")
            pb_typSubject.sTestDocDir = My.Computer.Registry.GetValue(sRegPath, "DataDir", "")
            pb_typSubject.sSourceDir = My.Computer.Registry.GetValue(sRegPath, "SourceDir", "")
            pb_typSubject.sTempDir = My.Computer.Registry.GetValue(sRegPath, "TempDir", "")

            sRegPath = sRegPath & "\INFO"
            pb_typSubject.sCompanyName = My.Computer.Registry.GetValue(sRegPath, "CompanyName", "")
            pb_typSubject.sProductName = My.Computer.Registry.GetValue(sRegPath, "ProductName", "")
            pb_typSubject.sProductVersion = My.Computer.Registry.GetValue(sRegPath, "ProductVersion", "")
            pb_typSubject.sUserName = My.Computer.Registry.GetValue(sRegPath, "UserName", "")
            pb_typSubject.sSerialKey = My.Computer.Registry.GetValue(sRegPath, "SerialNum", "")

            sRegPath = "HKEY_CURRENT_USER\SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN
            pb_typSubject.sDefaultTemplate = My.Computer.Registry.GetValue(sRegPath, "DefaultTemplate", "")
            pb_typSubject.sInstallFlag = My.Computer.Registry.GetValue(sRegPath, "InstallFlag", "")
            pb_typSubject.sTestMakeOption = My.Computer.Registry.GetValue(sRegPath, "TestMakeOption", "")
            pb_typSubject.sTestMakeRecord = My.Computer.Registry.GetValue(sRegPath, "TestMakeRecord", "")
            ' The two integer settings default to 0, and Nothing also converts to 0; a stored
            ' value that cannot become an Integer raises, and unless its error number is 91
            ' ReadRegistry returns False.
            pb_typSubject.iTestMondaiOrder = My.Computer.Registry.GetValue(sRegPath, "TestMondaiOrder", 0)
            pb_typSubject.iTestMondaiUnit = My.Computer.Registry.GetValue(sRegPath, "TestMondaiUnit", 0)
            pb_typSubject.sTestOutputInfo = My.Computer.Registry.GetValue(sRegPath, "TestOutputInfo", "")
            pb_typSubject.sUserLevel = My.Computer.Registry.GetValue(sRegPath, "UserLevel", "")
            pb_typSubject.sWpApp = My.Computer.Registry.GetValue(sRegPath, "WpApp", "")

        Catch e As Exception
            If Err.Number <> 91 Then
                MessageBox.Show("mdlCommon:ReadRegistry：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bResult = False
            End If
        End Try

        ReadRegistry = bResult

    End Function
    ''' <summary>
    ''' Saves the dialog's choices under the user's key, one value at a time with its own
    ''' CreateSubKey, SetValue and Close, so values written before a failure stay written. The data
    ''' folder lives under the machine key, so only for admin users it is handed to REG_TOOL, which
    ''' may be started elevated.
    ''' </summary>
    Public Function WriteRegistry(ByRef typConfigOption As ConfigOption) As Boolean

        Dim objApp As Object = Nothing
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim sBuffer As String
        Dim bResult As Boolean = True

        pb_bConfigWriteSuccess = True

        Try

            ' Only a user level that is USERMODE_ADMIN in lower case gets the data folder written.
            If Not IsNothing(typConfigOption.txtDataDir) And pb_typSubject.sUserLevel.ToLower() = USERMODE_ADMIN Then

                Dim sDir As String = Trim(typConfigOption.txtDataDir.Text)
                ' A trailing backslash is removed, so "X:\data\" is stored as "X:\data".
                If Right(sDir, 1) = "\" Then
                    sDir = Left(sDir, Len(sDir) - 1)
                End If
                ' Three lines go to the helper through a temp file in Shift_JIS: the key path
                ' below the software branch, the value name and the new folder.
                Dim sCreateKey() As String = {"LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN, "DataDir", sDir}

                Dim filePath As String = IO.Path.GetTempFileName()
                Dim pr As New Process()

                Dim nExitCode As Integer = -1 ' Default is failed

                Try
                    IO.File.WriteAllLines(filePath, sCreateKey, System.Text.Encoding.GetEncoding("Shift_JIS"))

                    With pr
                        ' The helper is taken from the install folder with one backslash added
                        ' when needed, and the temp file path is quoted so spaces in it survive.
                        .StartInfo.FileName = pb_typSubject.sInstallDir & IIf(Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & REG_TOOL
                        .StartInfo.Arguments = """" & filePath & """"      ' Keys to create
                        ' The RunAs verb asks for elevation on every platform except WINDOWS_XP.
                        If (pb_enumWindowsPlatformID <> WindowsPlatformID.WINDOWS_XP) Then
                            .StartInfo.Verb = "RunAs"       ' Run As Administrator
                        End If
                        .Start()
                        ' WaitForExit blocks until the helper ends; its exit code 0 is success and
                        ' any other value failure.
                        .WaitForExit()
                        nExitCode = .ExitCode
                        .Close()
                    End With
                Catch ex As Exception
                    ' On error 5 the process is closed and nExitCode stays -1, so the exit-code
                    ' check below reports the failure.
                    If (Err.Number = 5) Then      ' Access denied bye user
                        pr.Close()
                    Else
                        MessageBox.Show("mdlCommon:WriteRegistry：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        pb_bConfigWriteSuccess = False
                        bResult = False
                        Exit Function
                    End If
                End Try

                ' The temp file is removed after the helper has run, whatever its exit code; a
                ' failed delete is ignored.
                Try
                    ' delete temp file
                    My.Computer.FileSystem.DeleteFile(filePath)

                Catch ex As Exception
                End Try

                If nExitCode <> 0 Then      ' Return Error
                    MsgBox("設定内容を保存できませんでした", MsgBoxStyle.Exclamation, MSGTTL_ERR)
                    pb_bConfigWriteSuccess = False
                    bResult = False
                    Exit Function
                End If

            End If

            ' Creating and quitting the automation object only checks that the chosen word
            ' processor can be started; a failure shows a warning, but the choice is still saved.
            If typConfigOption.rdoWord.Checked Then
                sBuffer = WPAPP_WORD
                Try
                    objApp = CreateObject("Word.Application")
                Catch ex As Exception
                    MsgBox("MS-Wordが正常にインストールされていません", MsgBoxStyle.Exclamation, MSGTTL_ERR)
                End Try
                Try
                    ' When creation failed, objApp is Nothing and this call raises, which the
                    ' empty catch absorbs.
                    objApp.Application.Quit()
                Catch ex As Exception
                End Try

                objApp = Nothing
            Else
                sBuffer = WPAPP_ICHITARO
                Try
                    objApp = CreateObject("JXW.Application")
                Catch ex As Exception
                    MsgBox("一太郎が正常にインストールされていません", MsgBoxStyle.Exclamation, MSGTTL_ERR)
                End Try
                Try
                    objApp.Quit()
                Catch ex As Exception
                End Try

                objApp = Nothing
            End If
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("WpApp", sBuffer)
            regkey.Close()

            ' Without an rdoAuto control the previously read sTestMakeOption is written back
            ' unchanged.
            If Not IsNothing(typConfigOption.rdoAuto) Then
                If typConfigOption.rdoAuto.Checked Then
                    sBuffer = "Auto"
                Else
                    sBuffer = "Manual"
                End If
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
                regkey.SetValue("TestMakeOption", sBuffer)
                regkey.Close()
            Else
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
                regkey.SetValue("TestMakeOption", pb_typSubject.sTestMakeOption)
                regkey.Close()
            End If

            If typConfigOption.chkHistory.Checked Then
                sBuffer = "yes"
            Else
                sBuffer = "no"
            End If
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("TestMakeRecord", sBuffer)
            regkey.Close()

            ' With nothing selected, sBuffer is Nothing and DefaultTemplate keeps its stored
            ' value.
            sBuffer = typConfigOption.lstSelectFormat.SelectedItem
            If Not IsNothing(sBuffer) Then
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
                regkey.SetValue("DefaultTemplate", sBuffer)
                regkey.Close()
            End If
            ' "1" for rdoUnitChuu and "0" otherwise, the values SetConfigOption maps back to
            ' rdoUnitChuu and rdoUnitDai.
            If typConfigOption.rdoUnitChuu.Checked Then
                sBuffer = "1"
            Else
                sBuffer = "0"
            End If
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("TestMondaiUnit", sBuffer)
            regkey.Close()

            ' "0" for rdoKougo, "1" for rdoToiSonota, otherwise "2", the values SetConfigOption
            ' maps back to rdoKougo, rdoToiSonota and rdoBetubetu.
            If typConfigOption.rdoKougo.Checked Then
                sBuffer = "0"
            Else
                If typConfigOption.rdoToiSonota.Checked Then
                    sBuffer = "1"
                Else
                    sBuffer = "2"
                End If
            End If
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("TestMondaiOrder", sBuffer)
            regkey.Close()

            ' Builds the 11-character flag string left to right: Toi, Ans, Exp, FileNo, Nendo,
            ' Setumon, Tangen, Memo, Joken, Bunrui, Bikou. Example: only the first three boxes
            ' checked gives "11100000000", and SetConfigOption reads position i back into the same
            ' box.
            If typConfigOption.chkInfoToi.Checked Then
                sBuffer = "1"
            Else
                sBuffer = "0"
            End If
            If typConfigOption.chkInfoAns.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoExp.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoFileNo.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoNendo.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoSetumon.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoTangen.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoMemo.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoJoken.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoBunrui.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If
            If typConfigOption.chkInfoBikou.Checked Then
                sBuffer = sBuffer & "1"
            Else
                sBuffer = sBuffer & "0"
            End If

            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("TestOutputInfo", sBuffer)
            regkey.Close()

            ' Written in lower case, the form the admin check above compares against.
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\CT2012\" & pb_typSubject.sSubjectNameEN)
            regkey.SetValue("UserLevel", pb_typSubject.sUserLevel.ToLower())
            regkey.Close()

        Catch e As Exception
            If Err.Number <> 91 Then
                MessageBox.Show("mdlCommon:WriteRegistry：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pb_bConfigWriteSuccess = False
                bResult = False
            End If
        End Try

        WriteRegistry = bResult

    End Function

    '***********************************************************************************************
    '　戻り値    ：数値
    '***********************************************************************************************
    Public Function GetTemplateList(ByRef lstTemplate As ListBox, ByVal sWpApp As String) As Integer

        Dim sBuffer As String
        Dim sDummy As String
        Dim sTmplPath As String
        Dim iMax As Integer = 0

        GetTemplateList = 0

        Try

            ' Lists *.jtt files under the Ichitaro subfolder of sTempDir when sWpApp equals
            ' WPAPP_ICHITARO ignoring case, otherwise *.dot files under the Word subfolder, which
            ' is also the choice when sWpApp is Nothing.
            sTmplPath = pb_typSubject.sTempDir

            lstTemplate.Items.Clear()

            If Not IsNothing(sWpApp) Then
                If sWpApp.ToLower = WPAPP_ICHITARO.ToLower Then
                    sDummy = sTmplPath & "\Ichitaro\*.jtt"
                Else
                    sDummy = sTmplPath & "\Word\*.dot"
                End If
            Else
                sDummy = sTmplPath & "\Word\*.dot"
            End If

            ' Dir with a pattern starts the search and each Dir() without arguments returns the
            ' next match, "" when there are no more; only file names are returned, not full paths.
            sBuffer = Dir(sDummy, FileAttribute.Normal)
            Do While sBuffer <> ""
                lstTemplate.Items.Add(sBuffer)
                Application.DoEvents()
                sBuffer = Dir()
            Loop

            ' The first entry is selected when the list has items; the count is returned, or 0
            ' after an error.
            If 0 < lstTemplate.Items.Count Then
                lstTemplate.SelectedIndex = 0
            End If

            iMax = lstTemplate.Items.Count

        Catch e As Exception
            MessageBox.Show("mdlCommon:GetTemplateList：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetTemplateList = iMax

    End Function

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub SetConfigOption(ByRef typConfigOption As ConfigOption)

        '変数定義
        Dim iMax As Integer
        Dim iSeq As Integer

        Try
            ' Pushes pb_typSubject into the dialog's controls and fills in defaults, the reverse
            ' of WriteRegistry's mapping; an exception shows a message and skips the remaining
            ' steps.
            If Not IsNothing(typConfigOption.txtDataDir) Then
                typConfigOption.txtDataDir.Text = pb_typSubject.sTestDocDir
            End If

            ' A value other than WPAPP_WORD sets rdoIchitaro to whether it equals WPAPP_ICHITARO,
            ' so an unknown value leaves both buttons as they were; Nothing checks rdoWord.
            If Not IsNothing(pb_typSubject.sWpApp) Then
                If pb_typSubject.sWpApp.ToLower = WPAPP_WORD.ToLower Then
                    typConfigOption.rdoWord.Checked = pb_typSubject.sWpApp.ToLower = WPAPP_WORD.ToLower
                Else
                    typConfigOption.rdoIchitaro.Checked = pb_typSubject.sWpApp.ToLower = WPAPP_ICHITARO.ToLower
                End If
            Else
                typConfigOption.rdoWord.Checked = True
            End If

            ' For subject codes M, Y1 and Y2 the word processor is forced to rdoWord and both
            ' buttons are locked.
            If pb_typSubject.sSubjectCode = "M" Or pb_typSubject.sSubjectCode = "Y1" Or pb_typSubject.sSubjectCode = "Y2" Then
                typConfigOption.rdoWord.Checked = True
                typConfigOption.rdoIchitaro.Enabled = False
                typConfigOption.rdoWord.Enabled = False
            End If

            If Not IsNothing(pb_typSubject.sTestMakeOption) Then
                If Not IsNothing(typConfigOption.rdoAuto) Then
                    typConfigOption.rdoAuto.Checked = pb_typSubject.sTestMakeOption.ToLower = "auto"
                    typConfigOption.rdoManual.Checked = pb_typSubject.sTestMakeOption.ToLower = "manual"
                End If
            Else
                ' When the setting is Nothing only the stored value gets the default; the radio
                ' buttons are not touched.
                pb_typSubject.sTestMakeOption = "Auto"
            End If

            If Not IsNothing(pb_typSubject.sTestMakeRecord) Then
                typConfigOption.chkHistory.Checked = pb_typSubject.sTestMakeRecord.ToLower = "yes"
            Else
                typConfigOption.chkHistory.Checked = True
            End If

            ' The template list follows the stored sWpApp, not the radio button set above; the
            ' stored DefaultTemplate is selected when it is in the list, otherwise the first entry
            ' stays selected.
            iMax = GetTemplateList(typConfigOption.lstSelectFormat, pb_typSubject.sWpApp)
            If 0 < iMax Then
                typConfigOption.lstSelectFormat.SelectedIndex = 0
                If Not IsNothing(pb_typSubject.sDefaultTemplate) Then
                    For iSeq = 0 To typConfigOption.lstSelectFormat.Items.Count - 1
                        If pb_typSubject.sDefaultTemplate = typConfigOption.lstSelectFormat.Items(iSeq) Then
                            typConfigOption.lstSelectFormat.SelectedIndex = iSeq
                            Exit For
                        End If
                    Next iSeq
                End If
            End If

            ' 0 checks rdoUnitDai and 1 checks rdoUnitChuu; any other value leaves both unchecked.
            If Not IsNothing(pb_typSubject.iTestMondaiUnit) Then
                typConfigOption.rdoUnitDai.Checked = pb_typSubject.iTestMondaiUnit = 0
                typConfigOption.rdoUnitChuu.Checked = pb_typSubject.iTestMondaiUnit = 1
            Else
                typConfigOption.rdoUnitChuu.Checked = True
            End If
            ' Subject code J forces rdoUnitDai and disables rdoUnitChuu.
            If pb_typSubject.sSubjectCode = "J" Then
                typConfigOption.rdoUnitDai.Checked = True
                typConfigOption.rdoUnitChuu.Enabled = False
            End If


            ' 0, 1 and 2 check rdoKougo, rdoToiSonota and rdoBetubetu; any other value leaves all
            ' three unchecked.
            If Not IsNothing(pb_typSubject.iTestMondaiOrder) Then
                typConfigOption.rdoKougo.Checked = pb_typSubject.iTestMondaiOrder = 0
                typConfigOption.rdoToiSonota.Checked = pb_typSubject.iTestMondaiOrder = 1
                typConfigOption.rdoBetubetu.Checked = pb_typSubject.iTestMondaiOrder = 2
            Else
                typConfigOption.rdoKougo.Checked = True
            End If

            If Not IsNothing(pb_typSubject.sTestOutputInfo) Then
                ' Position i of the flag string drives the i-th box in WriteRegistry's order. A
                ' string shorter than 11 characters raises at the first missing position, leaving
                ' later boxes unchanged and skipping the user-level default below.
                typConfigOption.chkInfoToi.Checked = pb_typSubject.sTestOutputInfo.Substring(0, 1) = "1"
                typConfigOption.chkInfoAns.Checked = pb_typSubject.sTestOutputInfo.Substring(1, 1) = "1"
                typConfigOption.chkInfoExp.Checked = pb_typSubject.sTestOutputInfo.Substring(2, 1) = "1"
                typConfigOption.chkInfoFileNo.Checked = pb_typSubject.sTestOutputInfo.Substring(3, 1) = "1"
                typConfigOption.chkInfoNendo.Checked = pb_typSubject.sTestOutputInfo.Substring(4, 1) = "1"
                typConfigOption.chkInfoSetumon.Checked = pb_typSubject.sTestOutputInfo.Substring(5, 1) = "1"
                typConfigOption.chkInfoTangen.Checked = pb_typSubject.sTestOutputInfo.Substring(6, 1) = "1"
                typConfigOption.chkInfoMemo.Checked = pb_typSubject.sTestOutputInfo.Substring(7, 1) = "1"
                typConfigOption.chkInfoJoken.Checked = pb_typSubject.sTestOutputInfo.Substring(8, 1) = "1"
                typConfigOption.chkInfoBunrui.Checked = pb_typSubject.sTestOutputInfo.Substring(9, 1) = "1"
                typConfigOption.chkInfoBikou.Checked = pb_typSubject.sTestOutputInfo.Substring(10, 1) = "1"
            End If

            ' Default user level when the registry had none; WriteRegistry calls ToLower on this
            ' value, which needs it to be set.
            If IsNothing(pb_typSubject.sUserLevel) Then
                pb_typSubject.sUserLevel = USERMODE_NORMAL
            End If

        Catch e As Exception
            MessageBox.Show("mdlCommon:SetConfigOption：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    '***********************************************************************************************
    '　戻り値    ：なし
    '***********************************************************************************************
    Public Sub ViewOutputLayout(ByRef rchLayout As RichTextBox, ByRef iLayout As Integer)

        '変数定義
        With rchLayout
            ' Shows a small sample of the output order: iLayout 1 keeps each question with its
            ' answer and explanation, 2 lists both questions and then each answer with its
            ' explanation, 3 lists all questions, then answers, then explanations. Question 1
            ' markers are blue and question 2 markers red.
            Dim myFont As New Font("ＭＳ Ｐゴシック", 4) '文字数（最大１行/Ａ４ｖ＝６３、Ａ４ｈ＝１０７）

            .SuspendLayout()
            ' The box is disabled while it is rebuilt and enabled again at the end.
            .Enabled = False
            .Clear()
            .ForeColor = System.Drawing.Color.FromName("WindowText")
            .BackColor = System.Drawing.Color.White

            Select Case iLayout

                Case 1
                    .Text = " 【問題１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【問題２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "

                    ' Find selects the first occurrence of the marker, and SelectionColor then
                    ' colours only that selection.
                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【解説１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    .Find("【解説２】")
                    .SelectionColor = Color.Red

                Case 2
                    .Text = " 【問題１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【問題２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "

                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【解説１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    .Find("【解説２】")
                    .SelectionColor = Color.Red

                Case 3
                    .Text = " 【問題１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【問題２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解答２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説１】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf & _
                    " 【解説２】 " & vbCrLf & _
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "

                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    .Find("【解説１】")
                    .SelectionColor = Color.Blue
                    .Find("【解説２】")
                    .SelectionColor = Color.Red

            End Select

            .Select(0, 1)
            .SelectionFont = myFont
            .Select(5 + 1, 22 + 1)
            .SelectionFont = myFont
            .Select(6 + 28, 22 + 1)
            .SelectionFont = myFont
            .Select(6 + 56, 22 + 1)
            .SelectionFont = myFont
            .Select(6 + 84, 22 + 1)
            .SelectionFont = myFont
            .Select(6 + 112, 22 + 1)
            .SelectionFont = myFont
            .Select(6 + 140, 22)
            .SelectionFont = myFont

            ' Clearing the selection before enabling the box leaves no text highlighted.
            .Select(0, 0)
            .Enabled = True
            .ResumeLayout()

        End With


    End Sub

End Module
