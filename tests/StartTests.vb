Imports System.IO
Imports System.Reflection
Imports Xunit

' Start, first-run wizard, options, database succession and About, each through the program's own
' forms as the program opens them. One class: the program keeps its state in module globals.
Public Class StartTests

    Private Const REG_HKCU As String = "HKEY_CURRENT_USER\SOFTWARE\LANRILOR\CT2012\Society1"


    ' A designer control (Friend WithEvents) of a program form.
    Private Shared Function Ctl(ByVal form As Form, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(form)
    End Function

    Private Shared Function Memo(ByVal file As String, ByVal column As String, ByVal fileId As Integer, ByVal mondaiId As Integer) As String
        Dim t As DataTable = Sql(file, "SELECT " & column & " FROM MainIndex WHERE FileID=? AND MondaiID=?", fileId, mondaiId)
        Return If(t.Rows.Count = 0, Nothing, "" & t.Rows(0)(0))
    End Function

    ' The newer edition's file beside the current one: the same questions without memos, less the given row.
    Private Shared Function MakeNewEdition(ByVal dropFileId As Integer, ByVal dropMondaiId As Integer) As String
        Dim current As String = DataPath("Database", "IndexTbl_H.mdb")
        Dim newer As String = DataPath("Database", "IndexTbl_H_v101.mdb")
        File.Copy(current, newer, True)
        Sql(newer, "UPDATE MainIndex SET MainMemo=NULL, ExtraMemo=NULL")
        Sql(newer, "DELETE FROM MainIndex WHERE FileID=? AND MondaiID=?", dropFileId, dropMondaiId)
        Return newer
    End Function

    ' frmMain as clsBoot builds it (Tag = command-line option, hidden until Load shows it) opens on the subject,
    ' with no error box; only 日本史 (and 世界史) show the A/B subject buttons.
    <Theory>
    <InlineData("1", "日本史", "原始・古代", "中世", True)>
    <InlineData("5", "倫理", "源流思想", "日本の思想", False)>
    Public Sub Start_ShowsSubjectQuestionsAndLargeClassifications(ByVal subject As String, ByVal name As String, ByVal large1 As String, ByVal large2 As String, ByVal kamoku As Boolean)
        Install(subject)
        Dim f As New frmMain With {.Tag = "", .Visible = False}
        Try
            Using a As New MsgBoxAnswerer()
                f.Show()
                Application.DoEvents()
                Assert.Empty(a.Texts)
            End Using
            Assert.Equal("センターTen2012" & name, f.Text)
            Assert.True(f.Visible)
            Assert.Equal(6, f.GetRecordsCount(Ctl(f, "grdResult")))
            Dim large As ListBox = Ctl(f, "lboxJKDaibunrui")
            Assert.Equal({large1, large2}, large.Items.Cast(Of String)().ToArray())
            Assert.Equal(kamoku, CType(Ctl(f, "btnJKKamoku1"), Button).Visible)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' On an install without settings the wizard's four pages end in the HKCU values of its choices.
    <Fact>
    Public Sub Wizard_Finish_WritesChosenSettings()
        Install("1", configured:=False)
        Assert.Equal("", pb_typSubject.sWpApp)
        Dim w As New frmInitSetUp
        Using a As New MsgBoxAnswerer()
            w.Show()
            Dim forward As Button = Ctl(w, "btnForward")
            forward.PerformClick()
            CType(Ctl(w, "rdoIchitaro"), RadioButton).PerformClick()
            Dim templates As ListBox = Ctl(w, "lstSelectFormat")
            templates.SelectedItem = "A4縦-2段.jtt"
            forward.PerformClick()
            CType(Ctl(w, "rdoUnitDai"), RadioButton).Checked = True
            CType(Ctl(w, "rdoBetubetu"), RadioButton).Checked = True
            CType(Ctl(w, "chkHistory"), CheckBox).Checked = True
            CType(Ctl(w, "chkInfoExp"), CheckBox).Checked = False
            forward.PerformClick()
            Assert.Equal("完了", forward.Text)
            forward.PerformClick()
            Assert.Empty(a.Texts)
        End Using
        Assert.True(w.IsDisposed)
        Assert.Equal("Ichitaro", Microsoft.Win32.Registry.GetValue(REG_HKCU, "WpApp", Nothing))
        Assert.Equal("A4縦-2段.jtt", Microsoft.Win32.Registry.GetValue(REG_HKCU, "DefaultTemplate", Nothing))
        Assert.Equal("yes", Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestMakeRecord", Nothing))
        Assert.Equal("0", Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestMondaiUnit", Nothing))
        Assert.Equal("2", Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestMondaiOrder", Nothing))
        Assert.Equal("11011100000", Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestOutputInfo", Nothing))
    End Sub

    ' Options shows the stored settings, OK saves the changed ones and asks the main window to refresh.
    <Fact>
    Public Sub Options_ShowsChangesAndSavesSettings()
        Install("1")
        Dim o As New frmOption
        Using a As New MsgBoxAnswerer()
            o.Show()
            Assert.False(CType(Ctl(o, "txtDataDir"), TextBox).Enabled)
            Assert.True(CType(Ctl(o, "rdoWord"), RadioButton).Checked)
            Assert.Equal("B5縦-無地.dot", CType(Ctl(o, "lstSelectFormat"), ListBox).SelectedItem)
            Assert.True(CType(Ctl(o, "rdoUnitChuu"), RadioButton).Checked)
            Assert.True(CType(Ctl(o, "chkInfoExp"), CheckBox).Checked)
            Assert.False(CType(Ctl(o, "chkInfoMemo"), CheckBox).Checked)
            CType(Ctl(o, "rdoUnitDai"), RadioButton).Checked = True
            CType(Ctl(o, "chkInfoExp"), CheckBox).Checked = False
            CType(Ctl(o, "chkInfoMemo"), CheckBox).Checked = True
            CType(Ctl(o, "chkHistory"), CheckBox).Checked = False
            CType(Ctl(o, "btnOK"), Button).PerformClick()
            Assert.Empty(a.Texts)
        End Using
        Assert.True(o.IsDisposed)
        Assert.True(pb_bChangeConfigFlag)
        Assert.Equal(0, pb_typSubject.iTestMondaiUnit)
        Assert.Equal("11011101000", pb_typSubject.sTestOutputInfo)
        Assert.Equal("no", pb_typSubject.sTestMakeRecord)
    End Sub

    ' OK with none of 問題/解答/解説 checked refuses and stays open, saving nothing.
    <Fact>
    Public Sub Options_NoOutputItem_RefusesAndKeepsSettings()
        Install("1")
        Dim o As New frmOption
        Try
            o.Show()
            For Each name As String In {"chkInfoToi", "chkInfoAns", "chkInfoExp"}
                CType(Ctl(o, name), CheckBox).Checked = False
            Next
            Dim stored As Object = Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestOutputInfo", Nothing)
            Using a As New MsgBoxAnswerer()
                CType(Ctl(o, "btnOK"), Button).PerformClick()
                Assert.Single(a.Texts)
                Assert.StartsWith("テスト出力情報が選択されていません。", a.Texts(0))
            End Using
            Assert.True(o.Visible)
            Assert.Equal(2, CType(Ctl(o, "TabControl1"), TabControl).SelectedIndex)
            Assert.Equal(stored, Microsoft.Win32.Registry.GetValue(REG_HKCU, "TestOutputInfo", Nothing))
        Finally
            CType(Ctl(o, "btnCan"), Button).PerformClick()
        End Try
    End Sub

    ' Options (admin): a folder without question data is refused; a data folder is written to HKLM through CTRegTool.
    <Fact>
    Public Sub Options_Admin_WritesDataFolderThroughRegTool()
        Install("1", "admin")
        Dim other As String = DataPath("Data2")
        Directory.CreateDirectory(Path.Combine(other, "TXT", "H", "N000"))
        Dim o As New frmOption
        Try
            o.Show()
            Dim box As TextBox = Ctl(o, "txtDataDir")
            Assert.True(box.Enabled)
            Assert.Equal(DataPath("Data"), box.Text)
            Using a As New MsgBoxAnswerer()
                box.Text = DataPath("Nowhere")
                CType(Ctl(o, "btnOK"), Button).PerformClick()
                Assert.Equal({"設定したデータフォルダは存在しません"}, a.Texts.ToArray())
                box.Text = other & "\"
                CType(Ctl(o, "btnOK"), Button).PerformClick()
                Assert.Single(a.Texts)
            End Using
            Assert.True(o.IsDisposed)
            ' The tool wrote the value in its own process; this process's registry (Mono keeps read keys in memory)
            ' would not show it, so the machine-wide key's file is read.
            Dim stored As String = File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"),
                                                                 "LocalMachine", "software", "lanrilor", "ct2012", "society1", "values.xml"))
            Assert.Contains("<value name=""DataDir""" & vbLf & "type=""string"">" & other & "</value>", stored)
        Finally
            o.Dispose()
        End Try
    End Sub

    ' frmSucceedDB's three pages copy 備考 and メモ into the newer file by FileID and MondaiID.
    <Fact>
    Public Sub Succession_Finish_CopiesMemosWhereRowsMatch()
        Install("1")
        Dim newer As String = MakeNewEdition(3, 10100)
        pb_sOldIndexFilePath = DataPath("Database", "IndexTbl_H.mdb")
        pb_sNewIndexFilePath = newer
        Dim d As New frmSucceedDB
        Using a As New MsgBoxAnswerer()
            d.Show()
            Dim forward As Button = Ctl(d, "btnForward")
            forward.PerformClick()
            Assert.True(CType(Ctl(d, "chkBikou"), CheckBox).Checked AndAlso CType(Ctl(d, "chkMainMemo"), CheckBox).Checked)
            forward.PerformClick()
            forward.PerformClick()
            Assert.Equal({"データベースの更新が完了しました。"}, a.Texts.ToArray())
        End Using
        Assert.True(d.IsDisposed)
        Assert.Equal("頻出テーマ", Memo(newer, "MainMemo", 1, 10100))
        Assert.Equal("史料問題", Memo(newer, "ExtraMemo", 2, 20100))
        Assert.Equal("", Memo(newer, "MainMemo", 1, 10200))
        Assert.Null(Memo(newer, "MainMemo", 3, 10100))
    End Sub

    ' Succession at the start: SetDBFileName finds IndexTbl_H_v1NN.mdb and the newer file replaces the current one, which
    ' the main window then lists (an empty current file holds nothing to carry over, so no wizard is shown).
    <Fact>
    Public Sub Succession_AtStart_ReplacesCurrentFileWithNewerOne()
        Install("1")
        Dim newer As String = MakeNewEdition(4, 10200)
        Dim current As String = DataPath("Database", "IndexTbl_H.mdb")
        File.WriteAllBytes(current, New Byte() {})
        Dim f As New frmMain With {.Tag = "", .Visible = False}
        Try
            f.Show()
            Assert.False(File.Exists(newer))
            Assert.Equal(5, Sql(current, "SELECT FileID FROM MainIndex").Rows.Count)
            Assert.Equal(5, f.GetRecordsCount(Ctl(f, "grdResult")))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' The About box shows the subject and the registry's INFO values; a blank serial shows 未登録.
    <Fact>
    Public Sub About_ShowsRegistryInfoAndUnregisteredForABlankSerial()
        Install("1")
        For Each sSerial As String In {"0000-0000-0000-0000", " "}
            pb_typSubject.sSerialKey = sSerial
            Using d As New frmAbout
                d.Show()
                Assert.Equal({"センターTen2012日本史", "Ver 1.00", "Sample User", "Sample Publisher Ltd.", If(sSerial = " ", "未登録", sSerial)},
                             {d.lblSubject.Text, d.lblVersion.Text, d.lblName.Text, d.lblHoujin.Text, d.lblSerial.Text})
            End Using
        Next
    End Sub

End Class
