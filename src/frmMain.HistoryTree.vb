' Builds the history tree tvHistory in three tiers (date, test or set name, item) from the records
' GetAllHistory returns, and handles adding its items to the grdWel tray, renaming test nodes,
' deleting entries and starting drags. Handlers read record data back out of node text: a full
' path "date\set\item" is cut up by GetNodeLevel and GetNodeItem, and item text "a|b|c|d" by
' SetHisFromNode. tvHistory_MouseDown must run first, because it stores pv_TvnSelectedNode and
' pv_sTvFullPath for the double-click, menu and rename handlers. Renaming runs BeforeLabelEdit,
' which keeps the node, then AfterLabelEdit, which checks for duplicates and updates the log
' through UpdateTestLogIndex. Deletion calls DeleteTestLogIndex for each item, then prunes or
' reloads the tree.
Option Strict On

Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports RichTextBoxExLib.clsRichTextBoxEx
Imports CT2012Z1.mdlCommon
Imports DataGridExLib


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "フィールド"

#End Region

#Region "History用処理"
    ''' <summary>
    ''' Rebuilds tvHistory from scratch. It adds one date node for each run of records on the same
    ''' day, one test node for each run of the same test ID within that day, and one item node per
    ''' record. Records must arrive grouped by date and then by test ID, because a node is added
    ''' only when the value differs from the previous record's. A test ID that reappears after
    ''' another ID on the same day gets a second node.
    ''' </summary>
    Private Sub SetHistoryTree()

        Dim iYMDIDX As Integer
        Dim iRecIDX As Integer
        Dim iTestIDIDX As Integer
        Dim iRCount As Integer

        Dim iOldTestID As Integer

        Dim sOLDDate As String
        Dim sCurDate As String
        Dim sResult As String
        Dim sErr As String = ""

        Dim tmpHistoryIndex() As HistoryIndex = Nothing

        iRCount = 0

        Try
            '''一度Clear
            With tvHistory
                ' Clearing first means a reload after a rename or deletion shows only what
                ' GetAllHistory returns now, and Refresh repaints the empty tree before loading.
                .Nodes.Clear()
                .Refresh()
            End With

            '''Load
            sResult = GetAllHistory(tmpHistoryIndex, sErr)
            ' GetAllHistory reports failure through a non-empty return string, with detail in
            ' sErr, and the tree is left empty in that case.
            If sResult <> "" Then
                MessageBox.Show("frmMain:SetHistoryTree：" & sResult & vbNewLine & sErr, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ''Set
            iYMDIDX = -1 : sOLDDate = ""
            For iRecIDX = LBound(tmpHistoryIndex) To UBound(tmpHistoryIndex)
                ' The ten-character "yyyy/MM/dd" text is what GetNodeItem level 0 cuts back out
                ' with Substring(0, 10) and what later handlers parse with CDate, so changing this
                ' format affects both.
                sCurDate = tmpHistoryIndex(iRecIDX).dateDate.ToString("yyyy/MM/dd")
                ''日付かTestIDが変わったらNode追加
                If sOLDDate <> sCurDate Then
                    ''初日
                    tvHistory.Nodes.Add(sCurDate)
                    sOLDDate = sCurDate
                    ' iYMDIDX and iTestIDIDX always point at the node added last, because nodes
                    ' are only ever appended.
                    iYMDIDX = iYMDIDX + 1
                    ' Resetting iOldTestID to 0 means the first record of a new day is compared
                    ' against 0 rather than the previous day's ID, so each day starts its own test
                    ' branches.
                    iOldTestID = 0 : iTestIDIDX = -1
                End If

                ''TestID別にArray設定
                If iOldTestID <> tmpHistoryIndex(iRecIDX).iTestID Then
                    ''ExcelName
                    If Trim(tmpHistoryIndex(iRecIDX).sSetName) = "" Then
                        ' With a blank set name the test ID becomes the label, and GetNodeItem
                        ' level 1 later returns this label as the set name.
                        tvHistory.Nodes(iYMDIDX).Nodes.Add(CType(tmpHistoryIndex(iRecIDX).iTestID, String))
                    Else
                        tvHistory.Nodes(iYMDIDX).Nodes.Add(Trim(tmpHistoryIndex(iRecIDX).sSetName))
                    End If
                    ''Dataがあればその前にAdd
                    iOldTestID = tmpHistoryIndex(iRecIDX).iTestID : iTestIDIDX = iTestIDIDX + 1
                End If

                With tvHistory.Nodes(iYMDIDX).Nodes(iTestIDIDX).Nodes
                    ' Item text joins four fields with "|" in the order SetHisFromNode splits them
                    ' back, giving a full path such as "2012/04/01\SetA\A|B|C|D". A "|" inside a
                    ' field would shift the later fields when split.
                    .Add(tmpHistoryIndex(iRecIDX).sNyushiInfo & "|" & _
                         tmpHistoryIndex(iRecIDX).sMondai & "|" & _
                         tmpHistoryIndex(iRecIDX).sFileNo & "|" & _
                         tmpHistoryIndex(iRecIDX).sMondaiID)
                End With

            Next

        Catch ex As Exception
            ' Inside a Catch block the VB Err object carries the caught exception, so Err.Number
            ' and Err.Description describe it.
            MessageBox.Show("frmMain:SetHistoryTree：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "過去に単数登録したtestの再登録"

    ''' <summary>
    ''' 履歴Treeで選択されたNodeの問題をTestTrayに追加する
    ''' </summary>
    ''' <param name="bOnlyItem">True=アイテムのNodeのみ追加</param>
    Private Sub SetTestTrayFromHistory(Optional bOnlyItem As Boolean = False)
        Dim bMsgShown As Boolean
        Dim dateDate As Date
        Dim dsWel As DataSet
        Dim dtWel As DataTable
        Dim i As Integer
        Dim iLevel As Integer
        Dim tmpPoiner As Windows.Forms.Cursor
        Dim sErr As String
        Dim sPath As String
        Dim sFullPath() As String = Nothing
        Dim sNode As String
        Dim sSetName As String
        Dim tmpHistoryIndex As HistoryIndex

        ' The grid's data source must be a DataSet whose table, named by DataMember, receives the
        ' rows; the column order in the Rows.Add calls below must match that table.
        dsWel = CType(grdWel.DataSource, DataSet)
        dtWel = dsWel.Tables(grdWel.DataMember)
        bMsgShown = False
        tmpPoiner = Cursor.Current
        ' DoEvents lets the wait cursor paint before the work starts, and every exit path below
        ' puts the saved cursor back.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Try
            sPath = pv_sTvFullPath
            ' Levels 0 and 1 add every item under the selected date or test node, and level 2 adds
            ' only the selected item. The level always reflects pv_sTvFullPath, the path recorded
            ' at mouse-down.
            iLevel = GetNodeLevel(sPath)
            Select Case iLevel
                Case 0, 1
                    ' With bOnlyItem True (double-click), a date or test node adds nothing, so
                    ' only item nodes react to a double-click.
                    If bOnlyItem = False Then
                        ''選択Node以下のアイテムをすべて追加
                        Call GetAllNodes(pv_TvnSelectedNode, iLevel, sFullPath)
                        For i = LBound(sFullPath) To UBound(sFullPath)
                            sNode = GetNodeItem(sFullPath(i), 2)
                            ' Each path is split back into item text, date and set name, which
                            ' SetHisFromNode turns into the key fields passed to
                            ' GetHistoryETC_Info.
                            dateDate = CDate(GetNodeItem(sFullPath(i), 0))
                            sSetName = GetNodeItem(sFullPath(i), 1)
                            tmpHistoryIndex = SetHisFromNode(sNode, dateDate, sSetName)
                            ' A non-empty string from GetHistoryETC_Info stops the whole loop, and
                            ' rows already added earlier in this loop stay in the grid.
                            sErr = GetHistoryETC_Info(tmpHistoryIndex)
                            If sErr <> "" Then
                                Cursor.Current = tmpPoiner
                                MsgBox(sErr, vbExclamation, "エラー")
                                Exit Sub
                            End If

                            ' True means the file and problem pair is not yet in the tray, so the
                            ' row is added with its first column set to True.
                            If CheckDoubleBooking(tmpHistoryIndex.sFileID, tmpHistoryIndex.sMondaiID) = True Then
                                With dtWel.Rows
                                    .Add(True, tmpHistoryIndex.sNyushiInfo, tmpHistoryIndex.sMondai, _
                                         tmpHistoryIndex.sTestMemo, tmpHistoryIndex.sMondaiThema, _
                                         tmpHistoryIndex.sBunrui(0), tmpHistoryIndex.sBunrui(1), _
                                         tmpHistoryIndex.sBunrui(2), tmpHistoryIndex.sBunrui(3), _
                                         tmpHistoryIndex.sBunrui(4), tmpHistoryIndex.sFileID, _
                                         tmpHistoryIndex.sMondaiID, tmpHistoryIndex.sDaimonNo, _
                                         tmpHistoryIndex.sNendoCode, tmpHistoryIndex.sFindItems)
                                End With
                            ElseIf LBound(sFullPath) < UBound(sFullPath) Then
                                ''重複のメッセージは一度だけ
                                If bMsgShown = False Then
                                    ' When more than one path is being added, duplicates are
                                    ' skipped with one shared warning and the loop goes on; with a
                                    ' single path, the plain "already added" message is shown
                                    ' instead.
                                    MsgBox("重複している問題があります。" & vbCrLf & "重複していない問題のみ追加します。", vbExclamation, "メッセージ")
                                    bMsgShown = True
                                End If
                            Else
                                MsgBox("すでに追加されています", vbExclamation, "メッセージ")
                            End If
                        Next
                    End If

                ' Case 2 repeats the per-item steps for the selected item node alone.
                Case 2
                    ''選択されたアイテムのみ追加
                    sNode = GetNodeItem(sPath, 2)
                    dateDate = CDate(GetNodeItem(sPath, 0))
                    sSetName = GetNodeItem(sPath, 1)
                    tmpHistoryIndex = SetHisFromNode(sNode, dateDate, sSetName)
                    sErr = GetHistoryETC_Info(tmpHistoryIndex)
                    If sErr <> "" Then
                        Cursor.Current = tmpPoiner
                        MsgBox(sErr, vbExclamation, "エラー")
                        Exit Sub
                    End If

                    If CheckDoubleBooking(tmpHistoryIndex.sFileID, tmpHistoryIndex.sMondaiID) = True Then
                        With dtWel.Rows
                            .Add(True, tmpHistoryIndex.sNyushiInfo, tmpHistoryIndex.sMondai, _
                                 tmpHistoryIndex.sTestMemo, tmpHistoryIndex.sMondaiThema, _
                                 tmpHistoryIndex.sBunrui(0), tmpHistoryIndex.sBunrui(1), _
                                 tmpHistoryIndex.sBunrui(2), tmpHistoryIndex.sBunrui(3), _
                                 tmpHistoryIndex.sBunrui(4), tmpHistoryIndex.sFileID, _
                                 tmpHistoryIndex.sMondaiID, tmpHistoryIndex.sDaimonNo, _
                                 tmpHistoryIndex.sNendoCode, tmpHistoryIndex.sFindItems)
                        End With
                    Else
                        MsgBox("すでに追加されています", vbExclamation, "メッセージ")
                    End If
            End Select

        Catch ex As Exception
            Cursor.Current = tmpPoiner
            MessageBox.Show("frmMain:SetTestTrayFromHistory：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' This restores the cursor after normal completion; the catch has already restored it
        ' before showing its message.
        Cursor.Current = tmpPoiner

    End Sub

    ''' <summary>
    ''' Nodeのパスから指定レベルの項目を取得
    ''' </summary>
    ''' <param name="sPath">Nodeのフルパス</param>
    ''' <param name="iLevel">0=日付 1=SetName 2=アイテム</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNodeItem(sPath As String, iLevel As Integer) As String
        Dim iPos As Integer
        Dim iLastPos As Integer
        Dim sItem As String = ""

        ' Every level is found from the backslashes in a "date\set\item" path, and "" is returned
        ' when an error is caught.
        GetNodeItem = ""
        Try
            Select Case iLevel
                Case 0
                    ' Level 0 assumes the path starts with the ten-character date; a shorter path
                    ' throws, and the catch leaves the result as "".
                    sItem = sPath.Substring(0, 10)
                Case 1
                    iPos = sPath.IndexOf("\")
                    iLastPos = sPath.LastIndexOf("\")
                    ' Two different backslash positions mean an item path, with the set name
                    ' between them. For "2012/04/01\SetA\A|B|C|D", iPos is 10 and iLastPos is 15,
                    ' giving Substring(11, 4) = "SetA". A single backslash means a test-node path,
                    ' and everything after it is the name.
                    If iPos <> iLastPos Then
                        sItem = sPath.Substring(iPos + 1, iLastPos - iPos - 1)
                    Else
                        sItem = Strings.Right(sPath, Len(sPath) - iPos - 1)
                    End If
                Case 2
                    iPos = sPath.LastIndexOf("\")
                    ' This takes everything after the last backslash. With no backslash, iPos is
                    ' -1 and the whole path is returned.
                    sItem = Strings.Right(sPath, Len(sPath) - iPos - 1)
            End Select
            GetNodeItem = sItem

        Catch ex As Exception
            MessageBox.Show("frmMain:GetNodeItem：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' アイテムNodeの文字列からHistoryIndexを設定
    ''' </summary>
    ''' <param name="sNode">"入試情報|問題|FileNo|MondaiID"</param>
    ''' <param name="dDate">日付</param>
    ''' <param name="sSetName">SetName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetHisFromNode(sNode As String, dDate As Date, sSetName As String) As HistoryIndex
        Dim i As Integer
        Dim iPos As Integer
        Dim iStart As Integer
        Dim sItems(3) As String
        Dim tmpHistoryIndex As HistoryIndex

        tmpHistoryIndex = Nothing

        Try
            ' Each pass takes the text between the previous "|" and the next one, or the end of
            ' the string for the last field. For "A|B|C|D", pass 0 gives Substring(0, 1) = "A",
            ' and pass 3 starts at 6, finds no "|", ends at length 7 and gives "D". Text after a
            ' fourth "|" is dropped. With fewer than four fields, IndexOf starts past the end and
            ' throws, so the catch reports it and the fields filled so far are returned.
            iPos = -1
            For i = LBound(sItems) To UBound(sItems)
                iStart = iPos
                iPos = sNode.IndexOf("|", iStart + 1)
                If iPos = -1 Then
                    iPos = sNode.Length
                End If
                sItems(i) = sNode.Substring(iStart + 1, iPos - iStart - 1)
                Select Case i
                    Case 0
                        tmpHistoryIndex.sNyushiInfo = sItems(i)
                    Case 1
                        tmpHistoryIndex.sMondai = sItems(i)
                    Case 2
                        tmpHistoryIndex.sFileNo = sItems(i)
                    Case 3
                        tmpHistoryIndex.sMondaiID = sItems(i)
                End Select
            Next
            ' Date and set name come from the path rather than the item text, so they are set here
            ' separately.
            tmpHistoryIndex.dateDate = dDate
            tmpHistoryIndex.sSetName = sSetName

        Catch ex As Exception
            MessageBox.Show("frmMain:SetHisFromNode：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return tmpHistoryIndex
    End Function

    ''' <summary>
    ''' マウスダブルクリック
    ''' </summary>
    Private Sub tvHistory_DoubleClick(sender As Object, e As EventArgs) Handles tvHistory.DoubleClick
        ' Passing True limits the double-click to item nodes; MouseDown has already recorded the
        ' node under the pointer.
        Call SetTestTrayFromHistory(True)
    End Sub

    Private Sub tvHistory_MouseDown(sender As Object, e As MouseEventArgs) Handles tvHistory.MouseDown

        '右クリックメニュー制御用 Nodeが選択されない時．
        Try
            ' GetNodeAt finds the node under the pointer for any button, and the menu handlers act
            ' on this stored node rather than on the tree's SelectedNode.
            pv_TvnSelectedNode = tvHistory.GetNodeAt(e.X, e.Y)
            ' When the click misses every node, all three menu items are disabled, while
            ' pv_sTvFullPath and LabelEdit keep their previous values.
            If IsNothing(pv_TvnSelectedNode) = True Then
                conMenuTrVw_NameChg.Enabled = False
                conMenuTrVw_Kakunou.Enabled = False
                conMenuTrVw_DeleteNode.Enabled = False
            Else
                pv_sTvFullPath = pv_TvnSelectedNode.FullPath
                ''Nodeのレベルを調べてLableEdit、PopUopMenuを制御***************************
                Select Case GetNodeLevel(pv_sTvFullPath)
                    ' Level 1 is the test-node tier under a date. Only there is label editing
                    ' switched on; tvHistory_AfterLabelEdit switches it off again when an edit is
                    ' cancelled or refused.
                    Case 1   'Dateのノードは名前編集・確定できる
                        tvHistory.LabelEdit = True
                        conMenuTrVw_NameChg.Enabled = True
                        conMenuTrVw_Kakunou.Enabled = True
                        conMenuTrVw_DeleteNode.Enabled = True

                    Case Else 'ExcelName NoとItem nameのノードは名前編集・確定できない
                        tvHistory.LabelEdit = False
                        conMenuTrVw_NameChg.Enabled = False
                        conMenuTrVw_Kakunou.Enabled = True
                        conMenuTrVw_DeleteNode.Enabled = True

                End Select

            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_MouseDown：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tvHistory_MouseMove(sender As Object, e As MouseEventArgs) Handles tvHistory.MouseMove

        Try
            ' Any movement with the left button down starts a drag. The shared fields are set
            ' first so the drop side sees the history tree as the source and "0" as the row, and
            ' DoDragDrop returns only when the drag ends.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                pv_sWhichDragFrom = "History"
                pv_sDropDownRow = "0"
                '''currenttrayにDraⅠgDrop
                grdResult.DoDragDrop(pv_sDropDownRow, DragDropEffects.Copy)
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_MouseMove：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' LabelBeforeEdit 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tvHistory_BeforeLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvHistory.BeforeLabelEdit
        ' The node is kept only when its label is non-empty, and AfterLabelEdit reads its FullPath
        ' to find the date and the old set name.
        If e.Node.Text <> "" Then pv_TvnBeforeEditNode = e.Node

    End Sub

    ''' <summary>
    ''' LabelAfterEditイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tvHistory_AfterLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvHistory.AfterLabelEdit
        Dim nodeTemp As TreeNode
        Dim sNewFullPath As String
        Dim sDate As String
        Dim sOldPath As String
        Dim sNewSetName As String
        Dim sOldSetName As String
        Dim tmpHistoryIndex As HistoryIndex
        Dim sErr As String = ""

        tmpHistoryIndex = Nothing

        Try
            '''Editがキャンセルされた(ESCキー）時は新に編集したラベルは空白になる。
            '''すぐに再編集に入る（F2キーを押すのと同じ動作)にすることで、編集前の名前を表示できる。
            sOldPath = pv_TvnBeforeEditNode.FullPath        '編集された元のPath名
            ' This is the date text, that is, everything before the first "\".
            ' For "2012/04/01\SetA" it gives "2012/04/01", and sOldSetName below gives "SetA".
            sDate = Mid(sOldPath, 1, sOldPath.IndexOf("\"))
            sNewFullPath = e.Node.Text   '=VIBの時編集されたタイトル先頭に*がつく"*SetName"  =IVBの時先頭にはなにもない"SetName"
            ' e.Label is Nothing when the edit is cancelled, and Trim(Nothing) gives "", which the
            ' blank check below relies on.
            sNewSetName = e.Label

            '''新しいSetNameが空白だった場合＝Editが ESC でキャンセルされたとき
            If Trim(sNewSetName) = "" Then
                Try
                    ' Cancelling the edit and switching LabelEdit off keeps the old label, and any
                    ' error from EndEdit is ignored. Editing is enabled again only by a later
                    ' mouse-down on a level-1 node.
                    pv_TvnSelectedNode.EndEdit(True)
                Catch ex As Exception
                End Try
                Me.tvHistory.LabelEdit = False
                Exit Sub
            End If

            ''新リネームPath
            sNewFullPath = sDate & "\" & sNewSetName  '新しいフォルダーフルパス名

            ''同一パスが残っていないかを確認
            For Each nodeTemp In tvHistory.Nodes
                '== False＝すでに在る..エラー
                If ActRecursive(nodeTemp, sNewFullPath) = False Then
                    ' This is reached when some date node already has a child whose "date\name"
                    ' equals sNewFullPath. The node being edited still carries its old text and is
                    ' among those children.
                    MsgBox("同日、同名の名前がすでに登録されています", vbExclamation, "エラー")
                    Try
                        pv_TvnSelectedNode.EndEdit(True)
                    Catch ex As Exception
                    End Try
                    Me.tvHistory.LabelEdit = False
                    Exit Sub
                End If
            Next

            ''★ TestLogを更新する
            ''　Namechangeは同じ日のなかでの重複がないことが前提。
            ''　同一日で重複の場合、選択肢エラーメッセージを出したがSetSetNameからの時はそれはできない。
            ''★

            ''Make SQL where conditions

            tmpHistoryIndex.dateDate = CType(sDate, Date)
            ' Mid is 1-based, so IndexOf + 2 starts just after the first "\". sOldSetName is
            ' passed alongside the new one in sSetName.
            sOldSetName = Mid(sOldPath, sOldPath.IndexOf("\") + 2, Len(sOldPath))
            tmpHistoryIndex.sSetName = sNewSetName

            Try
                ' EndEdit(False) ends the edit keeping the new text before the log is updated, and
                ' any error from it is ignored.
                pv_TvnSelectedNode.EndEdit(False)
            Catch ex As Exception
            End Try

            ' When the log keeps the old name, the tree keeps it too.
            Dim sResult As String = UpdateTestLogIndex(tmpHistoryIndex, sOldSetName, sErr)
            If sResult <> "" Then
                e.CancelEdit = True
                MessageBox.Show("frmMain:tvHistory_AfterLabelEdit：" & sResult & vbNewLine & sErr, "Error",
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_AfterLabelEdit：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' アイテム名再帰関数
    ''' </summary>
    ''' <param name="nodeTemp"></param>
    ''' <param name="sEditedPath"></param>
    ''' <returns>False=アイテム名重複</returns>
    ''' <remarks></remarks>
    Private Function ActRecursive(nodeTemp As TreeNode, sEditedPath As String) As Boolean
        Dim nodeChild As TreeNode
        ' Only direct children of nodeTemp are compared, each as the parent text, a backslash and
        ' the child text. A date "2012/04/01" with child "SetA" matches "2012/04/01\SetA" and
        ' returns False at once. True means no child matched, including when nodeTemp has no
        ' children.
        For Each nodeChild In nodeTemp.Nodes
            ''すでに同じ名前がある
            If nodeTemp.Text & "\" & nodeChild.Text = sEditedPath Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' TimerがEventで履歴Treeの再ロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer1_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed

        ' The whole tree is rebuilt, then the timer is disabled, so each enabling gives one
        ' reload.
        SetHistoryTree()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Nodeのlevelを取得
    ''' </summary>
    ''' <param name="sFullPath">pv_sTvFullPath</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNodeLevel(sFullPath As String) As Integer
        Dim iResult As Integer
        Dim iPos As Integer
        Dim sTempPath As String
        iResult = 0
        Try
            ' The argument is replaced by pv_sTvFullPath, so the result always describes the path
            ' recorded by tvHistory_MouseDown, whatever the caller passes.
            sFullPath = pv_sTvFullPath
            ' Backslashes are counted: none is level 0 (date), one is level 1 (test) and a second
            ' one is level 2 (item). For "2012/04/01\SetA", Mid skips past the first backslash,
            ' the second search looks only at "SetA" and the result is 1.
            iPos = sFullPath.IndexOf("\")
            If iPos <> -1 Then
                sTempPath = Mid(sFullPath, iPos + 2, Len(sFullPath))
                iPos = sTempPath.IndexOf("\")
                If iPos <> -1 Then
                    iResult = 2
                Else
                    iResult = 1
                End If

            Else : iResult = 0
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:GetNodeLevel：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return iResult
    End Function


#End Region

#Region "選択されたフォルダーまたはExcelName直下のItemnameのパスを取得する　- leb2以外のとき"
    ''' <summary>
    ''' 選択Nodeについて，Lebel1のときは直下のNodeをすべて，Lebel0の時は2階層下のNodeをすべてString()に設定する
    ''' </summary>
    ''' <param name="node">選択されたNode</param>
    ''' <param name="iLebel">Nodeの深さのレベル　0=Date 1=SetName 2=itemname</param>
    ''' <param name="sFullPath">選択されたNode下のNodeのパスが設定される </param>
    ''' <remarks></remarks>
    Private Sub GetAllNodes(node As TreeNode, iLebel As Integer, ByRef sFullPath As String())

        Dim nodeTemp1 As TreeNode
        Dim nodeTemp2 As TreeNode
        Dim icount As Integer
        Try

            ' icount holds the last filled index, so ReDim Preserve grows the array by one slot
            ' per path. With no matching nodes, sFullPath is left as the caller passed it, and any
            ' level other than 0 or 1 collects nothing.
            icount = -1 '=Anaの数 - 1
            ''SetNameが選択されている　＝＞　SubのアイテムのPathを取得
            If iLebel = 1 Then
                For Each nodeTemp1 In node.Nodes
                    icount = icount + 1
                    ReDim Preserve sFullPath(icount)
                    sFullPath(icount) = nodeTemp1.FullPath
                Next

                ''日付が選択されている　＝＞　Subのアイテムのすべてについて
            ElseIf iLebel = 0 Then
                ' For a date node, the item nodes two tiers down are gathered in tree order, one
                ' test node after another.
                For Each nodeTemp1 In node.Nodes
                    For Each nodeTemp2 In nodeTemp1.Nodes
                        icount = icount + 1
                        ReDim Preserve sFullPath(icount)
                        sFullPath(icount) = nodeTemp2.FullPath
                    Next
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:GetAllNodes：" & Err.Number.ToString & vbNewLine & Err.Description, "Error",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Prunes empty branches: test nodes with no items are removed first, then any date node left
    ''' with no test nodes.
    ''' </summary>
    Private Sub TreeViewReset()
        Try
            Dim tv1 As TreeNode
            Dim tv2 As TreeNode
            Dim tv3 As TreeNode

            ' Copying each collection into an ArrayList lets nodes be removed during the loop.
            ' Because test nodes are pruned before the date check, a date whose only test has just
            ' emptied is removed in the same pass.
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
            MessageBox.Show("frmMain:TreeViewReset：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '履歴ツリーで「確認済にする」メニュー選択でチェックOFF
    Private Sub conMenuTrVw_Kakunou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuTrVw_Kakunou.Click

        ' Passing False makes a date or test node add all items beneath it, not only a selected
        ' item.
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

            ' Only Cancel stops here; OK goes on to delete.
            If vbCancel = MsgBox("指定した履歴を削除してよろしいですか？", vbOKCancel Or vbQuestion, "確認") Then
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

            ' For a date node, each test node's items are deleted from the log one by one and
            ' collected, then removed from the tree after the inner loop, because removing during
            ' For Each would disturb the enumeration.
            If iLevel = 0 Then  '日付ノード選択時
                For Each tvNodeWk In pv_TvnSelectedNode.Nodes
                    iCount = -1
                    For Each tvSubNodeWk In tvNodeWk.Nodes
                        iCount += 1
                        sTvFullpath = tvSubNodeWk.FullPath
                        sFileNoWk = GetNodeItem(sTvFullpath, 2)
                        ' The file number is the seven characters starting 13 from the end of the
                        ' item text; for a 30-character text that is Substring(17, 7). A text
                        ' shorter than 13 characters throws, and the catch reports it.
                        sFileNoWk = sFileNoWk.Substring(Len(sFileNoWk) - 13, 7)
                        sSetNameWk = GetNodeItem(sTvFullpath, 1)
                        ' A non-empty result stops everything at once. Log entries deleted before
                        ' it stay deleted, and nodes collected for the current test node are not
                        ' removed.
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

                ' An item node is removed alone, and its emptied parents are left for
                ' TreeViewReset.
                pv_TvnSelectedNode.Remove()
            End If

            '表示を更新
            '空のノードも削除
            If iLevel <> 0 Then
                ' Deleting at level 1 or 2 can leave empty test or date nodes, which TreeViewReset
                ' prunes. Deleting a date leaves empty test nodes under it, so the tree is
                ' reloaded from GetAllHistory instead.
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
            ' Only test nodes (level 1) can be renamed, matching the LabelEdit switch set in
            ' tvHistory_MouseDown.
            If iLevel <> 1 Then Exit Sub

            ' BeginEdit works only while LabelEdit is True, and it raises BeforeLabelEdit, which
            ' stores the node for tvHistory_AfterLabelEdit.
            pv_TvnSelectedNode.BeginEdit()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuTrVw_NameChg_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnInpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpHistry.Click
        ' After the click sound, PerformClick runs the menu item's Click handlers, so the button
        ' and the menu share one code path.
        PlaySound("Click4.wav")
        MenuTHistoryImp.PerformClick()
    End Sub

    Private Sub btnExpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpHistry.Click
        PlaySound("Click4.wav")
        MenuTHistoryExp.PerformClick()
    End Sub

End Class
