Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports RichTextBoxExLib
Imports System.Runtime.InteropServices
Imports SearchTreeLib

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prunes the three-level history tree: a second-level node with no children is removed, then a
    ''' top node is removed when none of its children had any children.
    ''' </summary>
    Private Sub TreeViewReset()
        Try
            Dim tv1 As TreeNode
            Dim tv2 As TreeNode
            Dim tv3 As TreeNode

            For Each tv1 In New ArrayList(tvHistory.Nodes)
                Dim iCount2 As Integer = 0

                For Each tv2 In New ArrayList(tv1.Nodes)
                    Dim iCount3 As Integer = 0

                    For Each tv3 In tv2.Nodes
                        iCount3 += 1
                    Next

                    If iCount3 = 0 Then
                        tv2.Remove()
                    Else
                        iCount2 += 1
                    End If
                Next

                If iCount2 = 0 Then
                    tv1.Remove()
                End If
            Next

        Catch ex As Exception
            ' Each handler here reports the legacy Err number and description rather than the
            ' caught exception.
            MessageBox.Show("frmMain:TreeViewReset：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '履歴ツリーで「確認済にする」メニュー選択でチェックOFF
    Private Sub conMenuTrVw_Kakunou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuTrVw_Kakunou.Click

        Call SetTestTrayFromHistory(False)

    End Sub

    '履歴ツリーでノード削除
    Private Sub conMenuTrVw_DeleteNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuTrVw_DeleteNode.Click

        Try
            Dim index As Integer
            Dim iCount As Integer
            Dim aryTvNode() As TreeNode = Nothing
            Dim tvNodeWk As TreeNode
            Dim tvSubNodeWk As TreeNode
            Dim sDateWk As String
            Dim sFileNoWk As String
            Dim sErrMsg As String = ""
            Dim sResult As String
            Dim sTvFullpath As String
            Dim iLevel As Integer
            Dim sSetNameWk As String

            If vbCancel = MsgBox("指定した履歴を削除してよろしいですか？", vbOKCancel + vbQuestion, "確認") Then
                Exit Sub
            End If

            sTvFullpath = pv_TvnSelectedNode.FullPath
            iLevel = GetNodeLevel(sTvFullpath)

            If iLevel > 0 Then
                ' sDateWk is the first path segment, the text before the first backslash; a
                ' top-level selection uses the whole path.
                sDateWk = Mid(sTvFullpath, 1, sTvFullpath.IndexOf("\"))
            Else
                sDateWk = sTvFullpath
            End If

            ' Level 0 deletes every grandchild of the selected node, level 1 every child, and
            ' level 2 only the selected node.
            If iLevel = 0 Then  '日付ノード選択時
                For Each tvNodeWk In pv_TvnSelectedNode.Nodes
                    ' iCount restarts at -1 for each child, so a child with no nodes of its own
                    ' skips the removal loop (0 To -1).
                    iCount = -1
                    For Each tvSubNodeWk In tvNodeWk.Nodes
                        iCount += 1
                        sTvFullpath = tvSubNodeWk.FullPath
                        sFileNoWk = GetNodeItem(sTvFullpath, 2)
                        ' Takes 7 characters starting 13 from the end of item 2 of the path, e.g.
                        ' a 20-character item gives Substring(7, 7). An item shorter than 13
                        ' characters throws and ends up in the Catch.
                        sFileNoWk = sFileNoWk.Substring(Len(sFileNoWk) - 13, 7)
                        sSetNameWk = GetNodeItem(sTvFullpath, 1)
                        sResult = DeleteTestLogIndex(sDateWk, sFileNoWk, sSetNameWk, sErrMsg)
                        ' The first failure stops the whole delete; entries already deleted in
                        ' this run stay in the tree until it is rebuilt.
                        If sResult <> "" Then
                            MsgBox("履歴の削除に失敗しました", MsgBoxStyle.Exclamation, "エラー")
                            Exit Sub
                        End If
                        ' Nodes are collected here and removed only after the For Each, so the
                        ' collection being enumerated is not changed mid-loop.
                        ReDim Preserve aryTvNode(iCount)
                        aryTvNode(iCount) = tvSubNodeWk
                    Next
                    For index = 0 To iCount
                        aryTvNode(index).Remove()
                    Next
                Next
            ElseIf iLevel = 1 Then  '時刻ノード選択時
                iCount = -1
                For Each tvSubNodeWk In pv_TvnSelectedNode.Nodes
                    iCount += 1
                    sTvFullpath = tvSubNodeWk.FullPath
                    sFileNoWk = GetNodeItem(sTvFullpath, 2)
                    sFileNoWk = sFileNoWk.Substring(Len(sFileNoWk) - 13, 7)
                    sSetNameWk = GetNodeItem(sTvFullpath, 1)
                    sResult = DeleteTestLogIndex(sDateWk, sFileNoWk, sSetNameWk, sErrMsg)
                    If sResult <> "" Then
                        MsgBox("履歴の削除に失敗しました", MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    End If
                    ReDim Preserve aryTvNode(iCount)
                    aryTvNode(iCount) = tvSubNodeWk
                Next
                For index = 0 To iCount
                    aryTvNode(index).Remove()
                Next
            ElseIf iLevel = 2 Then  '記録ノード選択時
                sFileNoWk = GetNodeItem(sTvFullpath, 2)
                sFileNoWk = sFileNoWk.Substring(Len(sFileNoWk) - 13, 7)
                sSetNameWk = GetNodeItem(sTvFullpath, 1)

                sResult = DeleteTestLogIndex(sDateWk, sFileNoWk, sSetNameWk, sErrMsg)

                If sResult <> "" Then
                    MsgBox("履歴の削除に失敗しました", MsgBoxStyle.Exclamation, "エラー")
                    Exit Sub
                End If

                pv_TvnSelectedNode.Remove()
            End If

            '表示を更新
            '空のノードも削除
            If iLevel <> 0 Then
                ' A level 0 delete rebuilds the whole tree; otherwise TreeViewReset only prunes
                ' parents left empty.
                TreeViewReset()
            Else
                SetHistoryTree()
            End If

            tvHistory.Refresh()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuTrVw_DeleteNode_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '履歴ツリーでノード名称変更
    Private Sub conMenuTrVw_NameChg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuTrVw_NameChg.Click

        Try
            Dim iLevel As Integer

            '時刻ラベルのみ可
            iLevel = GetNodeLevel(pv_sTvFullPath)
            ' Only level 1 (time labels) may be renamed; other levels exit without a message.
            If iLevel <> 1 Then Exit Sub

            pv_TvnSelectedNode.BeginEdit()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuTrVw_NameChg_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'サーチツリー初期化
    Private Sub InitSearchTree()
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
            ' The MappingName must match the table name given to SetDataBinding, or the grid
            ' ignores this style.
            .MappingName = "T_SrchTree"
            .RowHeadersVisible = False
            .HeaderBackColor = SystemColors.Window
            .HeaderForeColor = Color.Blue
            .HeaderFont = New Font("MS UI Gothic", 9, FontStyle.Underline)
            .GridLineStyle = DataGridLineStyle.None
            .AllowSorting = False
        End With

        ' The breadcrumb always starts as the single STR_ALLRECORDS column.
        ReDim pv_sSTColumn(0)
        pv_sSTColumn(0) = STR_ALLRECORDS

        tsColumnStyle = New DataGridTextBoxColumn
        With tsColumnStyle
            ' Data columns are named by their index as a string, so styles are found later with
            ' CStr(index).
            .MappingName = "0"
            .HeaderText = pv_sSTColumn(0)
            ' Header width is the measured text width plus 5 pixels of padding, e.g. 60.4 becomes
            ' CInt(65.4) = 65.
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
            .Columns.Add("0", Type.GetType("System.String"))
            .Columns(0).ReadOnly = True
        End With

        ' Index 0 means no narrowing step is active.
        pb_iSearchTreeIndex = 0
        SetColorSearchTree(pb_iSearchTreeIndex)

        pv_sNowJK = ""
        ResizeSearchTree()

    End Sub

    'サーチツリーサイズ変更
    Private Sub ResizeSearchTree()
        Try
            If 0 < pv_iSearchTreeBaseHeight Then
                With grdSearchTree
                    ' Grows the panel by the scrollbar height while the horizontal scrollbar is
                    ' shown, so the scrollbar does not hide the headers.
                    PanelSearchTreeBase.Height = pv_iSearchTreeBaseHeight + IIf(.HScrollBarVisible, .HScrollBarHeight, 0)
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:ResizeSearchTree：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' HilightKeyword runs even when the resize fails or the base height is still 0.
        Call HilightKeyword()
    End Sub

    'サーチツリーアイテムが存在するかチェック
    Private Function IsExistSearchTree(ByVal sItem As String) As Boolean
        Dim iCount As Integer
        Dim bRet As Boolean
        Dim ds As DataSet
        Dim dt As DataTable

        bRet = False

        Try
            With grdSearchTree
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)
                ' At index 0 this is always False. A header counts only while its column has
                ' non-zero width, i.e. is within the current step.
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
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)

                    '検索されていない分類名は文字長を0にして非表示
                    If iCount > iItemIndex Then
                        ' Columns past the active step are hidden with width 0 rather than
                        ' removed, so their headers and SQL history stay available until
                        ' AddSearchTree truncates them.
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
                        ' Drops columns from the active index to the end, so the new item becomes
                        ' the last step. E.g. [All, A, B, C] at index 2 becomes [All, A, new].
                        For iCount = dt.Columns.Count - 1 To pb_iSearchTreeIndex Step -1
                            .Columns.RemoveAt(iCount)
                        Next
                        .Columns.Add(CStr(pb_iSearchTreeIndex), Type.GetType("System.String"))
                    Else
                        .Columns.Add("1", Type.GetType("System.String"))
                    End If

                    ' ReDim Preserve truncates the header array to the same length as the table
                    ' columns.
                    ReDim Preserve pv_sSTColumn(pb_iSearchTreeIndex)
                    pv_sSTColumn(pb_iSearchTreeIndex) = sItem
                    .Columns(pb_iSearchTreeIndex).ReadOnly = True
                End With

                ' The whole table style is rebuilt, because styles for removed columns must not
                ' remain.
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
        GetSearchTreeJK = ""

        '新規分類まで含めてGROUP_JKを設定
        If 0 = pb_iSearchTreeIndex Then Exit Function

        Try
            With grdSearchTree
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)

                sJK = ""
                ' Skips element 0 (the all-records label) and joins headers with no separator up
                ' to the active index, e.g. [All, A, B, C] at index 2 gives "AB".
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

        ' Focus goes to the dummy control so no input control keeps focus while the conditions are
        ' reset.
        Me.ActiveControl = txtDummy    'フォーカスをダミーに移動
        Dim curBackup As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor show before the slow reload starts.
        Application.DoEvents()

        Try
            '検索語クリア
            InitSearchTree()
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
            ' The cursor is restored here and again after the Try, so it is reset on both paths.
            Cursor.Current = curBackup
            MessageBox.Show("frmMain:ClearJoken：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = curBackup

    End Sub

    Private Sub grdSearchTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchTree.Resize
        Dim iCount As Integer
        Dim g As Graphics

        Try
            With grdSearchTree
                g = .CreateGraphics
                'ヘッダーを一旦クリア
                For iCount = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    ' All widths are zeroed first, then re-measured for steps up to the active
                    ' index.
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

            ' A hit-test row of -1 means the header area; only a left press there arms a click.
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

            ' A click counts only when the left button is released over the same header column it
            ' was pressed on. The armed column is cleared after every release.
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

            pb_iSearchTreeIndex = iItemNo
            SetColorSearchTree(pb_iSearchTreeIndex)

            ' SQL history is indexed by breadcrumb position, so returning to a step restores the
            ' query that step ran.
            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)

            'SQL条件マッチしたレコードを取得
            lRecords = GetRecords(grdResult)
            Application.DoEvents()
            ShowRecords()

            ' With zero records the step still stays active; only a message is shown.
            If lRecords = 0 Then MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")

            SetWhereHistory(pb_sSQLstring)

            '現在の検索語取得
            pv_sNowJK = GetSearchTreeJK()

            ResizeSearchTree()

        Catch ex As Exception
            Cursor.Current = curBackup
            MessageBox.Show("frmMain:GetSearchTreeItem：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = curBackup
    End Sub


End Class
