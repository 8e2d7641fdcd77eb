' Maintains a breadcrumb-style search tree on grdSearchTree, whose column headers name successive
' levels of a refined search, starting from the all-records entry at column 0. pv_sSTColumn holds
' the header texts and pb_iSearchTreeIndex holds the current level. Columns deeper than that level
' stay in the table but are hidden by giving them zero width. Clicking a header, or the back and
' forward buttons, changes the level, restores the SQL stored at the same index in pb_sSQLHistory,
' reruns GetRecords and ShowRecords, and refreshes pv_sNowJK and the panel height. AddSearchTree
' drops levels at or past the current index and puts the new item there, while ClearJoken rebuilds
' the tree from scratch along with the other search conditions.
Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports RichTextBoxExLib
Imports System.Runtime.InteropServices
Imports SearchTreeLib

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    'サーチツリー初期化
    Private Sub InitSearchTree()
        ' Builds a fresh DataSet holding one empty table, T_SrchTree. Every later method reaches
        ' that table through grdSearchTree.DataSource and DataMember, so they expect a DataSet to
        ' be bound there.
        Dim dsSrchTree As New DataSet
        Dim dtSrchTree As DataTable
        Dim g As Graphics
        Dim tsColumnStyle As DataGridColumnStyle
        Dim tsTableStyle As DataGridTableStyle

        With dsSrchTree
            dtSrchTree = .Tables.Add("T_SrchTree")
        End With

        g = grdSearchTree.CreateGraphics
        tsTableStyle = New DataGridTableStyle

        '20121008追加 大分類項目を完全表示(ヘッダーのアンダーバーを非表示
        With tsTableStyle
            ' The style only applies when its MappingName equals the table name. AddSearchTree
            ' builds an identical style, so any change to the look here must be repeated there.
            .MappingName = "T_SrchTree"
            .RowHeadersVisible = False
            .HeaderBackColor = SystemColors.Window
            .HeaderForeColor = Color.Blue
            .HeaderFont = New Font("MS UI Gothic", 9, FontStyle.Underline)
            .GridLineStyle = DataGridLineStyle.None
            .AllowSorting = False
        End With

        ' The header array restarts with a single all-records entry at index 0, which
        ' GetSearchTreeJK skips when building the search string.
        ReDim pv_sSTColumn(0)
        pv_sSTColumn(0) = STR_ALLRECORDS

        tsColumnStyle = New DataGridTextBoxColumn
        With tsColumnStyle
            ' Column styles are keyed by the column index as a string ("0", "1", ...), which is
            ' how the other methods find them through GridColumnStyles(CStr(i)).
            .MappingName = "0"
            .HeaderText = pv_sSTColumn(0)
            ' The width is the measured header text plus 5 pixels of padding; for example, a text
            ' measuring 40.3 px gives CInt(45.3) = 45.
            .Width = CInt(g.MeasureString(pv_sSTColumn(0), grdSearchTree.HeaderFont).Width + 5)
            .ReadOnly = True
        End With
        tsTableStyle.GridColumnStyles.Add(tsColumnStyle)
        g.Dispose()

        With grdSearchTree   'SearchTree
            .TableStyles.Clear()
            .TableStyles.Add(tsTableStyle)
            .DataBindings.Clear()
            .SetDataBinding(dsSrchTree, "T_SrchTree")
        End With

        With dtSrchTree
            ' The data column named "0" matches the style's MappingName. The table never receives
            ' rows, so only the headers are shown.
            .Columns.Add("0", Type.GetType("System.String"))
            .Columns(0).ReadOnly = True
        End With

        ' Level 0 means only the all-records header is visible and GetSearchTreeJK returns an
        ' empty string.
        pb_iSearchTreeIndex = 0
        SetColorSearchTree(pb_iSearchTreeIndex)

        pv_sNowJK = ""
        ResizeSearchTree()

    End Sub

    'サーチツリーサイズ変更
    Private Sub ResizeSearchTree()
        Try
            ' A base height of zero or less leaves the panel as it is. Otherwise the horizontal
            ' scroll bar's height is added while the bar is shown, so the bar takes extra room
            ' instead of covering the header row.
            If 0 < pv_iSearchTreeBaseHeight Then
                With grdSearchTree
                    PanelSearchTreeBase.Height = pv_iSearchTreeBaseHeight + IIf(.HScrollBarVisible, .HScrollBarHeight, 0)
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:ResizeSearchTree：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after the Try, so keyword highlighting is refreshed even when the resize failed.
        Call HilightKeyword()
    End Sub

    'サーチツリーアイテムが存在するかチェック
    Private Function IsExistSearchTree(ByVal sItem As String) As Boolean
        Dim iCount As Integer
        Dim bRet As Boolean
        Dim ds As DataSet
        Dim dt As DataTable

        ' Stays False at level 0 and on any error. At deeper levels it becomes True only when a
        ' header text equals sItem and that column currently has a non-zero width, meaning it is
        ' at or above the current level.
        bRet = False

        Try
            With grdSearchTree
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)
                If pb_iSearchTreeIndex > 0 Then
                    For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                        If pv_sSTColumn(iCount) = sItem And 0 < .TableStyles(0).GridColumnStyles(CStr(iCount)).Width Then
                            bRet = True
                            Exit For
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:IsExistSearchTree：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bRet

    End Function

    'サーチツリー色付け
    Private Sub SetColorSearchTree(ByVal iItemIndex As Integer)
        Dim iCount As Integer
        Dim g As Graphics

        Try
            With grdSearchTree
                g = .CreateGraphics
                ' Only column widths change here. Headers up to iItemIndex get their measured
                ' width and later ones get 0, which hides them while keeping their columns and
                ' texts available for the forward button.
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)

                    '検索されていない分類名は文字長を0にして非表示
                    If iCount > iItemIndex Then
                        .TableStyles(0).GridColumnStyles(CStr(iCount)).Width = 0
                    Else
                        .TableStyles(0).GridColumnStyles(CStr(iCount)).Width = CInt(g.MeasureString(pv_sSTColumn(iCount), .HeaderFont).Width + 5)
                    End If

                Next
                g.Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:SetColorSearchTree：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'サーチツリー項目追加
    Private Sub AddSearchTree(ByVal sItem As String)
        Dim iCount As Integer
        Dim ds As DataSet
        Dim dt As DataTable
        Dim g As Graphics
        Dim tsColumnStyle As DataGridColumnStyle
        Dim tsTableStyle As DataGridTableStyle

        Try
            With grdSearchTree
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)
                g = .CreateGraphics
                ' A new table style is built because the column styles must be recreated to match
                ' the changed set of table columns; its appearance copies InitSearchTree.
                tsTableStyle = New DataGridTableStyle
                With tsTableStyle
                    .MappingName = "T_SrchTree"
                    .RowHeadersVisible = False
                    .HeaderBackColor = SystemColors.Window              '20120731変更
                    .HeaderForeColor = Color.Blue                       '20120731変更
                    .HeaderFont = New Font("MS UI Gothic", 9, FontStyle.Underline)
                    .GridLineStyle = DataGridLineStyle.None
                    .AllowSorting = False
                End With

                With dt
                    '新規分類（二段目以降）が子項目にある場合は、新規分類以下を削除した後に追加
                    If pb_iSearchTreeIndex > 0 Then
                        ' For example, with columns 0 to 3 and pb_iSearchTreeIndex at 2, this
                        ' removes columns 3 and 2 and then adds column "2", so the new item
                        ' replaces level 2 and deeper levels are discarded. pb_iSearchTreeIndex
                        ' must therefore already hold the level the new item belongs to.
                        For iCount = dt.Columns.Count - 1 To pb_iSearchTreeIndex Step -1
                            .Columns.RemoveAt(iCount)
                        Next
                        .Columns.Add(CStr(pb_iSearchTreeIndex), Type.GetType("System.String"))
                    Else
                        .Columns.Add("1", Type.GetType("System.String"))
                    End If

                    ' ReDim Preserve keeps the earlier header texts and cuts the array off at the
                    ' current level, keeping it aligned with the table's columns.
                    ReDim Preserve pv_sSTColumn(pb_iSearchTreeIndex)
                    pv_sSTColumn(pb_iSearchTreeIndex) = sItem
                    .Columns(pb_iSearchTreeIndex).ReadOnly = True
                End With

                ' One column style is created per header, mapped by index string, so the lookups
                ' in SetColorSearchTree and the resize handler find every column.
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    tsColumnStyle = New DataGridTextBoxColumn
                    With tsColumnStyle
                        .MappingName = CStr(iCount)
                        .HeaderText = pv_sSTColumn(iCount)
                        .Width = CInt(g.MeasureString(pv_sSTColumn(iCount), grdSearchTree.HeaderFont).Width + 5)
                        .ReadOnly = True
                    End With
                    tsTableStyle.GridColumnStyles.Add(tsColumnStyle)
                Next
                g.Dispose()

                With .TableStyles
                    .Clear()
                    .Add(tsTableStyle)
                End With

                ' The order matters. Widths are set only after the new style is installed, the JK
                ' string is read from the updated array, and the panel height is adjusted last,
                ' once the scroll bar state reflects the new widths.
                SetColorSearchTree(pb_iSearchTreeIndex)
                pv_sNowJK = GetSearchTreeJK()
                ResizeSearchTree()
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:AddSearchTree：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'サーチツリーJK取得
    Private Function GetSearchTreeJK() As String
        Dim iCount As Integer
        Dim sJK As String
        Dim ds As DataSet
        Dim dt As DataTable
        ' At level 0 the function returns this empty string without touching the grid.
        GetSearchTreeJK = ""

        '新規分類まで含めてGROUP_JKを設定
        If 0 = pb_iSearchTreeIndex Then Exit Function

        Try
            With grdSearchTree
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)

                sJK = ""
                ' Concatenates header texts from index 1 up to the current level with no
                ' separator, skipping the all-records entry. For example, headers ("all", "A",
                ' "B", "C") at level 2 give "AB". If the level exceeded the array, every header
                ' after index 0 would be joined.
                For iCount = LBound(pv_sSTColumn) + 1 To UBound(pv_sSTColumn)
                    sJK &= pv_sSTColumn(iCount)
                    If iCount = pb_iSearchTreeIndex Then Exit For
                Next
                GetSearchTreeJK = sJK
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:GetSearchTreeJK：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    '検索条件クリア
    Private Sub ClearJoken()
        Dim lRecords As Integer

        Me.ActiveControl = txtDummy    'フォーカスをダミーに移動
        ' The previous cursor is saved so that both the normal path and the Catch can restore it
        ' after the wait cursor.
        Dim curBackup As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets pending messages, such as the focus change and the cursor change, be
        ' processed before the long-running work starts.
        Application.DoEvents()

        Try
            '検索語クリア
            InitSearchTree()
            ' The search tree, the SQL and every condition control are all reset before GetRecords
            ' runs, so the reload reflects the fully cleared state.
            InitSQL()
            SetDaibunruiWord()
            chkJKMondaiNaiyouNot.Checked = False
            chkJKNendo2012.Checked = False
            chkJKNendo2011.Checked = False  '1.1.0.0
            chkJKNendo2010.Checked = False
            chkJKNendo2009.Checked = False
            chkJKNendo2008.Checked = False
            chkJKNendo2007.Checked = False
            chkJKNendo2006.Checked = False
            chkJKNendo2005.Checked = False
            chkJKNendo2004.Checked = False
            chkJKNendo2003.Checked = False
            chkJKNendo2002.Checked = False
            chkJKNendo2001.Checked = False
            chkJKNendo2000.Checked = False
            chkJKNendo1999.Checked = False
            chkJKNendo1998.Checked = False
            chkJKNendo1997.Checked = False
            chkJKNendo1996.Checked = False
            chkJKNendo1995.Checked = False
            chkJKNendo1994.Checked = False
            chkJKNendo1993.Checked = False
            chkJKNendo1992.Checked = False
            chkJKNendo1991.Checked = False
            chkJKNendo1990.Checked = False
            cboFreeWord.Text = ""


            'SQL条件マッチしたレコードを取得
            lRecords = GetRecords(grdResult)
            Application.DoEvents()

            ShowRecords()

        Catch ex As Exception
            Cursor.Current = curBackup
            MessageBox.Show("frmMain:ClearJoken：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = curBackup

    End Sub

    ''' <summary>
    ''' Recomputes header widths on every resize, first zeroing all columns and then applying the
    ''' same rule as SetColorSearchTree. Any exception here is ignored without a message.
    ''' </summary>
    Private Sub grdSearchTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchTree.Resize
        Dim iCount As Integer
        Dim g As Graphics

        Try
            With grdSearchTree
                g = .CreateGraphics
                'ヘッダーを一旦クリア
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    .TableStyles(0).GridColumnStyles(CStr(iCount)).Width = 0
                Next

                'ヘッダー表示
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    '検索されていない分類名は文字長を0にして非表示
                    If iCount > pb_iSearchTreeIndex Then
                        .TableStyles(0).GridColumnStyles(CStr(iCount)).Width = 0
                    Else
                        .TableStyles(0).GridColumnStyles(CStr(iCount)).Width = CInt(g.MeasureString(pv_sSTColumn(iCount), .HeaderFont).Width + 5)
                    End If
                Next
                g.Dispose()
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdSearchTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSearchTree.MouseDown
        Dim aHti As DataGrid.HitTestInfo
        Dim iRow As Integer
        Dim iCol As Integer

        Try
            aHti = CType(sender, DataGrid).HitTest(e.X, e.Y)
            iRow = aHti.Row
            iCol = aHti.Column

            ' Only a left-button press on the header row (HitTest row -1) arms a click, by
            ' remembering the column. Any other press disarms it with -1.
            If e.Button = Windows.Forms.MouseButtons.Left And iRow = -1 Then
                pv_iSTMouseDownCol = iCol
            Else
                pv_iSTMouseDownCol = -1
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:grdSearchTree_MouseDown：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdSearchTree_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSearchTree.MouseUp
        Dim aHti As DataGrid.HitTestInfo
        Dim iRow As Integer
        Dim iCol As Integer

        Try
            aHti = CType(sender, DataGrid).HitTest(e.X, e.Y)
            iRow = aHti.Row
            iCol = aHti.Column

            ' The level changes only when the left button is released over the same column it was
            ' pressed on, so pressing one header and releasing on another does nothing. The stored
            ' column is cleared after every release.
            If e.Button = Windows.Forms.MouseButtons.Left And iCol = pv_iSTMouseDownCol And pv_iSTMouseDownCol <> -1 Then
                Call GetSearchTreeItem(pv_iSTMouseDownCol)
            End If
            pv_iSTMouseDownCol = -1
        Catch ex As Exception
            MessageBox.Show("frmMain:grdSearchTree_MouseDown：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'サーチツリーから検索語を取得
    Private Sub GetSearchTreeItem(ByVal iItemNo As Integer)
        Dim lRecords As Integer

        Me.ActiveControl = txtDummy    'フォーカスをダミーに移動
        Dim curBackup As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Try
            PlaySound("Click4.wav")

            ' The clicked column index becomes the level, and the SQL history is read at that same
            ' index, so history entry n must hold the query for tree level n.
            pb_iSearchTreeIndex = iItemNo
            SetColorSearchTree(pb_iSearchTreeIndex)

            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)

            'SQL条件マッチしたレコードを取得
            lRecords = GetRecords(grdResult)
            Application.DoEvents()
            ShowRecords()

            ' When nothing matches, the tree still moves and the results are still refreshed; this
            ' message is only a warning.
            If lRecords = 0 Then MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")

            SetWhereHistory(pb_sSQLstring)

            '現在の検索語取得
            pv_sNowJK = GetSearchTreeJK()

            ResizeSearchTree()

        Catch ex As Exception
            ' The cursor is restored here, before the error box appears, and again after the Try,
            ' so it never stays as the wait cursor.
            Cursor.Current = curBackup
            MessageBox.Show("frmMain:GetSearchTreeItem：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = curBackup
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '検索ライン
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub btnJKBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKBack.Click
        Dim typDataGrid As clsDataGridEx
        Dim iRecCnt As Integer

        ActiveControl = txtDummy
        Application.DoEvents()
        ' Nothing happens at level 0. The clamp to 0 below is a second guard that keeps the
        ' history index from going negative.
        If pb_iSearchTreeIndex = 0 Then Exit Sub
        Dim myCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Try
            PlaySound("Click4.wav")

            pb_iSearchTreeIndex -= 1
            If pb_iSearchTreeIndex < 0 Then pb_iSearchTreeIndex = 0

            SetColorSearchTree(pb_iSearchTreeIndex)
            pb_iSQLHistoryCount = pb_iSearchTreeIndex

            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
            iRecCnt = GetRecords(grdResult)
            Application.DoEvents()
            Call ShowRecords()
            If iRecCnt = 0 Then
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End If
            SetWhereHistory(pb_sSQLstring)
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()

        Catch ex As Exception
            Cursor.Current = myCursor
            MessageBox.Show("frmMain:btnJKBack_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = myCursor
    End Sub

    Private Sub btnJKBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKBack2.Click
        ' Delegates to btnJKBack so the sound and the navigation logic live in one place.
        btnJKBack.PerformClick()
    End Sub

    Private Sub btnJKForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKForward.Click
        Dim typDatagrid As clsDataGridEx
        Dim iRecCnt As Integer

        ActiveControl = txtDummy
        Application.DoEvents()
        Dim ds As DataSet = CType(grdSearchTree.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(grdSearchTree.DataMember)
        Dim iColCnt As Integer = dt.Columns.Count
        ' Forward only reaches levels whose columns still exist but are hidden. For example, with
        ' four columns (0 to 3) at level 1 it moves to level 2, while at level 3 the test 3 + 1 >=
        ' 4 stops it.
        If iColCnt <= 1 Then Exit Sub
        If pb_iSearchTreeIndex + 1 >= iColCnt Then Exit Sub

        Dim myCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Try
            PlaySound("Click4.wav")

            pb_iSearchTreeIndex += 1

            SetColorSearchTree(pb_iSearchTreeIndex)
            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
            iRecCnt = GetRecords(grdResult)
            Application.DoEvents()
            Call ShowRecords()
            If iRecCnt = 0 Then
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End If
            SetWhereHistory(pb_sSQLstring)
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()

        Catch ex As Exception
            Cursor.Current = myCursor
            MessageBox.Show("frmMain:btnJKForward_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = myCursor

    End Sub

    Private Sub btnClearJoken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearJoken.Click
        ' ClearJoken itself plays no sound, so the click sound for a reset comes from this
        ' handler.
        PlaySound("Click4.wav")
        Call ClearJoken()
    End Sub

    Private Sub btnClearJoken2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearJoken2.Click
        ' PerformClick routes through btnClearJoken_Click, so the sound and the reset each happen
        ' exactly once.
        btnClearJoken.PerformClick()
    End Sub

End Class
