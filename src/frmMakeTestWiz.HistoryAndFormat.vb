' Writes one history index record per row of the test list grid, and handles the format and order
' choices on the wizard form. AddHistoryTable reads the grid's bound DataTable and takes the
' current highest test key from GetMaxTestRenban and the highest test ID from GetMaxTestID. It
' then passes one HistoryIndex per row to AddTestLogIndex and returns an error code, or an empty
' string on success. The format list shows a bitmap preview from the subject temp directory. Three
' pictures forward clicks to their radio buttons, and each button's change redraws the order
' sample through ViewOutputLayout.
Imports DataGridExLib.clsDataGridEx
Imports System.IO
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    '***********************************************************
    '***********************************************************
    Private Function AddHistoryTable(ByRef sErrMsg As String) As String
        Dim dtDataTable As DataTable
        Dim dsDataSet As DataSet
        Dim htIndex As HistoryIndex
        Dim sReturn As String
        Dim iTestID As Integer
        Dim iTestKey As Integer
        Dim i As Integer
        Dim dateNow As Date
        Dim sErrNo As String

        ' The one HistoryIndex instance is reused for every row, with each field set again before
        ' AddTestLogIndex is called with it.
        htIndex = New HistoryIndex
        sReturn = ""

        '2006/06/05②START
        Try
            '2006/06/05②END

            '新しいTestKey(連番)の取得
            dsDataSet = grdTestList.DataSource
            ' The grid's DataSource is taken to be a DataSet, and DataMember names its table; rows
            ' are read in table order.
            dtDataTable = dsDataSet.Tables(grdTestList.DataMember)

            sErrNo = GetMaxTestRenban(iTestKey, sErrMsg)
            ' An empty code means success; any other code is returned as it stands, with sErrMsg
            ' as the lookup left it.
            If sErrNo <> "" Then
                sReturn = sErrNo
                GoTo AddHistoryTable_err
            End If

            '新しいTestIDの取得
            sErrNo = GetMaxTestID(iTestID, sErrMsg)
            If sErrNo <> "" Then
                sReturn = sErrNo
                GoTo AddHistoryTable_err
            End If
            ' All rows of one run share this single new test ID, one above the highest found, and
            ' sSetName carries the same number as text.
            iTestID = iTestID + 1

            ' Now is read once, so every row in the run gets the same timestamp.
            dateNow = Now

            For i = 0 To dtDataTable.Rows.Count - 1
                ' Keys continue from the highest existing key: with a maximum of 40 and three
                ' rows, the rows get 41, 42 and 43.
                iTestKey = iTestKey + 1
                htIndex.iTestKey = iTestKey
                htIndex.iTestID = iTestID
                htIndex.dateDate = dateNow
                htIndex.sFileNo = CStr(dtDataTable.Rows(i).Item(11) & "")
                htIndex.sNyushiInfo = CStr(dtDataTable.Rows(i).Item(0) & "")
                htIndex.sMondai = CStr(dtDataTable.Rows(i).Item(1) & "")
                htIndex.sFindItems = CStr(dtDataTable.Rows(i).Item(13) & "")    '2009/01/11

                '2020/01/28 GRID修正
                If Len(dtDataTable.Rows(i).Item(2) & "") = 0 Then
                    ' A blank memo cell is written back to the grid's own table as a single space,
                    ' so both the table and the history record hold a space rather than an empty
                    ' value.
                    dtDataTable.Rows(i).Item(2) = " "
                End If

                htIndex.sTestMemo = CStr(dtDataTable.Rows(i).Item(2) & "")

                '指示文ID 拡張化 2006/02/15 START
                htIndex.sMondaiID = CStr(dtDataTable.Rows(i).Item(10) & "")
                '指示文ID 拡張化 2006/02/15 END

                htIndex.sSetName = iTestID.ToString + ""
                htIndex.sNendoCode = CStr(dtDataTable.Rows(i).Item(12) & "")
                ' The problem number is the last character of the file number in column 11; for
                ' "AB012" it is "2".
                htIndex.sMondaiNo = Strings.Right(dtDataTable.Rows(i).Item(11) & "", 1)

                sErrNo = AddTestLogIndex(htIndex, sErrMsg)
                If sErrNo <> "" Then
                    ' A failed write stops the loop, and rows already passed to AddTestLogIndex
                    ' are not undone here; unlike the lookups, the returned text joins code and
                    ' message.
                    sReturn = sErrNo & ":" & sErrMsg
                    GoTo AddHistoryTable_err
                End If
            Next i

            '2006/06/05②START
        Catch ex As Exception
            ' After an exception the error is shown and its code and message are returned, as
            ' for a failed lookup, so the caller does not take the history as written.
            sReturn = CStr(Err.Number)
            sErrMsg = Err.Description
            MessageBox.Show("frmMakeTestWiz:AddHistoryTable：" & Err.Number & vbCrLf & Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        '2006/06/05②END

AddHistoryTable_err:
        ' Both the error jump and normal completion reach here, so the result is an empty string
        ' only when every row was written.
        AddHistoryTable = sReturn

    End Function
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<

    Private Sub lstSelectFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectFormat.SelectedIndexChanged
        Try
            Dim iLen As Integer
            Dim sBmpPath As String
            Dim sItem As String = CStr(lstSelectFormat.SelectedItem)
            ' An item shorter than four characters, or no selection, gives Mid a negative length
            ' and ends in the Catch below.
            iLen = Len(sItem)
            If Strings.Right(pb_typSubject.sTempDir, 1) = "\" Then
                ' The last four characters of the item are replaced with .bmp, so "Sample.txt"
                ' gives "Sample.bmp"; the backslash test keeps exactly one separator whether or
                ' not sTempDir ends with one.
                sBmpPath = pb_typSubject.sTempDir & Mid(sItem, 1, iLen - 4) & ".bmp"
            Else
                sBmpPath = pb_typSubject.sTempDir & "\" & Mid(sItem, 1, iLen - 4) & ".bmp"
            End If
            ' When no preview exists for the item, the fixed カスタム設定.bmp image is shown instead.
            If Not File.Exists(sBmpPath) Then
                If Strings.Right(pb_typSubject.sTempDir, 1) = "\" Then
                    sBmpPath = pb_typSubject.sTempDir & "カスタム設定.bmp"
                Else
                    sBmpPath = pb_typSubject.sTempDir & "\カスタム設定.bmp"
                End If
            End If
            ' Image.FromFile keeps the file open until the Image is disposed, so the picture shown
            ' before is released once the new one is loaded.
            Dim imgBefore As System.Drawing.Image = pBoxFormat.Image
            pBoxFormat.Image = System.Drawing.Image.FromFile(sBmpPath)
            If imgBefore IsNot Nothing Then imgBefore.Dispose()
        Catch ex As Exception
            ' Any failure, including a missing fallback bitmap, is only shown, and the previous
            ' preview stays in place.
            MessageBox.Show("frmOption:lstSelectFormat_SelectedIndexChanged：" & Err.Number & vbCrLf & Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub picKougo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKougo.Click
        ' PerformClick selects the radio button, and its CheckedChanged handler below then redraws
        ' the sample.
        rdoKougo.PerformClick()
    End Sub

    Private Sub picToiSonota_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picToiSonota.Click
        rdoToiSonota.PerformClick()
    End Sub

    Private Sub picBetubetu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        rdoBetubetu.PerformClick()
    End Sub

    Private Sub rdoKougo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        ' The handlers do not test Checked, so ViewOutputLayout also runs for the button being
        ' cleared; 1, 2 and 3 pick the layout for each button.
        ViewOutputLayout(rchJunjoSample, 1)
    End Sub

    Private Sub rdoToiSonota_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoToiSonota.CheckedChanged
        ViewOutputLayout(rchJunjoSample, 2)
    End Sub

    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        ViewOutputLayout(rchJunjoSample, 3)
    End Sub
End Class
