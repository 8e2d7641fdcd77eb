' Builds the wizard's test list and option controls when the form loads. The load handler creates
' an empty bound grid and fills it from the shared array pb_sMakeTestData. It then fills the
' template list box and sets the radio buttons and check boxes from the shared record
' pb_typSubject. The user can reorder rows by pressing on one row and releasing on another:
' MouseDown stores the pressed row in form-level fields, MouseUp reads them and calls SwapRecord,
' and Paint keeps the current row highlighted.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.io
Imports system.data
Imports System.drawing.printing

Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' 終了

        Me.Close()

    End Sub

    ''' <summary>
    ''' The order of the four setup calls matters. SetInitialData reads the grid's DataSource, which
    ''' InitGridTestList creates. SetDefault matches list items that GetTemplateList has just
    ''' loaded.
    ''' </summary>
    Private Sub frmMakeTestWiz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' 初期設定 =============================================
            Call InitGridTestList()
            ' SetInitialData casts DataSource before its own Try, so a failure there is caught by
            ' this handler's Catch. Any setup steps after it are then skipped.
            Call SetInitialData()
            Call GetTemplateList(lstSelectFormat, pb_typSubject.sWpApp)
            Call SetDefault()

            ' プログレスバーの設定
            With pbarShinchoku
                .Minimum = 0
                .Maximum = 100
                .Value = 0
            End With

            Me.Show()

            ' 初期選択コントロールをダミーコントロールに設定
            Me.ActiveControl = txtDummy

            Exit Sub

        Catch ex As Exception
            ' The message starts with the form and method name, then gives the error number and
            ' description. Each method in this form reports its own failures in the same way.
            MessageBox.Show("frmMakeTestWiz:frmMakeTestWiz_Load：" & Err.Number & vbNewLine & Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "メンバー変数"
#End Region

#Region "テストリスト表示時の初期設定処理"
    ''' <summary>
    ''' Creates a DataSet holding one table of string columns, with one read-only text column style
    ''' for each mapping name, and binds it to grdTestList.
    ''' </summary>
    Private Sub InitGridTestList()

        '**クラス ローカル変数を定義する*******************************************************************************
        Dim lp_Dst As DataSet           'データセットを定義する
        Dim lp_Table As DataTable       'テーブルを定義する
        Dim lp_iCntr_cl As Integer      'カウンター変数
        Dim lpTableStyle As DataGridTableStyle  'データグリッドのテーブルスタイル
        Dim lpColumnStyle() As DataGridColumnStyle  'データグリッドのカラムスタイル

        'リストボックス用列幅
        Dim lp_iWidth() As Integer = {35, _
                                        170, _
                                        100, _
                                        80, _
                                        100, _
                                        80, _
                                        80, _
                                        80, _
                                        80, _
                                        80, _
                                        0, _
                                        0, _
                                        0, _
                                        0, _
                                        0}

        lp_Dst = New DataSet("ts_MakeTest")
        Try
            'グリッドの見た目設定
            With grdTestList
                .CaptionVisible = False
                'ヘッダーはNonで行選択は１行
                .RowHeadersVisible = False
                .RowHeaderWidth = 20
            End With
            ' This table name must match the style's MappingName and the member passed to
            ' SetDataBinding, or the column styles are not applied.
            lp_Table = lp_Dst.Tables.Add("t_MakeTest")

            'データグリッドのスタイルを作成する
            lpTableStyle = New DataGridTableStyle
            'データを設定するテーブル名
            lpTableStyle.MappingName = "t_MakeTest"
            lpTableStyle.SelectionBackColor = Color.LightGray
            lpTableStyle.SelectionForeColor = Color.Black
            lpTableStyle.AllowSorting = False

            'データグリッドのカラムスタイルを作成する
            ReDim lpColumnStyle(UBound(pb_sMappingNameTbl) - 1)
            ' Column i uses mapping name pb_sMappingNameTbl(i + 1) and width lp_iWidth(i + 1). For
            ' example, the first column (i = 0) gets name element 1 and width 170. Widths from
            ' index 10 onward are 0, so those columns stay in the table but do not show in the
            ' grid.
            For lp_iCntr_cl = LBound(pb_sMappingNameTbl) To UBound(pb_sMappingNameTbl) - 1
                lpColumnStyle(lp_iCntr_cl) = New DataGridTextBoxColumn
                lpColumnStyle(lp_iCntr_cl).ReadOnly = True
                'データテーブルに列を追加する
                lp_Table.Columns.Add(pb_sMappingNameTbl(lp_iCntr_cl + 1), Type.GetType("System.String"))
                'データグリッドの列とデータテーブルの列を関連付ける
                lpColumnStyle(lp_iCntr_cl).MappingName = pb_sMappingNameTbl(lp_iCntr_cl + 1)
                lpColumnStyle(lp_iCntr_cl).HeaderText = pb_sMappingNameTbl(lp_iCntr_cl + 1)
                lpColumnStyle(lp_iCntr_cl).Width = lp_iWidth(lp_iCntr_cl + 1)
                ' A single space replaces the DataGrid's default null text, so empty cells look
                ' blank.
                lpColumnStyle(lp_iCntr_cl).NullText = " "
                lpColumnStyle(lp_iCntr_cl).ReadOnly = True

                lpTableStyle.GridColumnStyles.Add(lpColumnStyle(lp_iCntr_cl))
            Next lp_iCntr_cl

            '作成したデータグリッドのスタイルを設定する
            grdTestList.TableStyles.Add(lpTableStyle)

            ' Later handlers rely on this binding. They get the DataSet back from DataSource and
            ' the table from DataMember.
            grdTestList.SetDataBinding(lp_Dst, "t_MakeTest")
            '一覧グリッドのドラッグ・ドロップを中止
            grdTestList.AllowDrop = False
            'ソート機能はカット
            grdTestList.AllowSorting = False

        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:InitGridTestList：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row for each index in the first dimension of pb_sMakeTestData, using elements 0 to
    ''' 13 in column order. DataRowCollection.Add throws if the table has fewer than 14 columns.
    ''' </summary>
    Private Sub SetInitialData()
        Dim lp_Dst As DataSet
        Dim lp_Table As DataTable
        Dim lp_iCntr_row As Integer

        lp_Dst = DirectCast(grdTestList.DataSource, DataSet)
        lp_Table = lp_Dst.Tables(grdTestList.DataMember)
        Try
            'テストテーブル作成してデータセットする
            For lp_iCntr_row = LBound(pb_sMakeTestData) To UBound(pb_sMakeTestData)
                lp_Table.Rows.Add(New Object() {pb_sMakeTestData(lp_iCntr_row, 0), _
                                                pb_sMakeTestData(lp_iCntr_row, 1), _
                                                pb_sMakeTestData(lp_iCntr_row, 2), _
                                                pb_sMakeTestData(lp_iCntr_row, 3), _
                                                pb_sMakeTestData(lp_iCntr_row, 4), _
                                                pb_sMakeTestData(lp_iCntr_row, 5), _
                                                pb_sMakeTestData(lp_iCntr_row, 6), _
                                                pb_sMakeTestData(lp_iCntr_row, 7), _
                                                pb_sMakeTestData(lp_iCntr_row, 8), _
                                                pb_sMakeTestData(lp_iCntr_row, 9), _
                                                pb_sMakeTestData(lp_iCntr_row, 10), _
                                                pb_sMakeTestData(lp_iCntr_row, 11), _
                                                pb_sMakeTestData(lp_iCntr_row, 12), _
                                                pb_sMakeTestData(lp_iCntr_row, 13)})
            Next lp_iCntr_row
        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:SetInitialData：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the defaults from pb_typSubject into the controls.
    ''' </summary>
    Private Sub SetDefault()
        Dim lp_iCntr As Integer
        Try
            ' The loop does not stop at a match, so the last item equal to the default template is
            ' selected. If nothing matches, the selection is left as it was.
            For lp_iCntr = 0 To lstSelectFormat.Items.Count - 1
                If lstSelectFormat.Items(lp_iCntr) = pb_typSubject.sDefaultTemplate Then
                    lstSelectFormat.SelectedIndex = lp_iCntr
                End If
            Next lp_iCntr

            ' 0 means the Dai unit; any other value selects Chuu.
            If pb_typSubject.iTestMondaiUnit = 0 Then
                rdoUnitDai.Checked = True
            Else
                rdoUnitChuu.Checked = True
            End If

            ' Subject code "J" overrides the previous step. It forces Dai and disables Chuu.
            If pb_typSubject.sSubjectCode = "J" Then
                rdoUnitDai.Checked = True
                rdoUnitChuu.Enabled = False
            End If

            ' The first three characters of sTestOutputInfo are flags, and "1" means checked. For
            ' example, "101" checks the question and explanation boxes and clears the answer box.
            ' A string shorter than three characters makes Substring throw, and then the order and
            ' history settings below are skipped.
            chkInfoToi.Checked = (pb_typSubject.sTestOutputInfo.Substring(0, 1) = "1")
            chkInfoAns.Checked = (pb_typSubject.sTestOutputInfo.Substring(1, 1) = "1")
            chkInfoExp.Checked = (pb_typSubject.sTestOutputInfo.Substring(2, 1) = "1")

            ' Values other than 0, 1 or 2 leave these radio buttons as they already are.
            Select Case pb_typSubject.iTestMondaiOrder
                Case 0
                    rdoKougo.Checked = True
                Case 1
                    rdoToiSonota.Checked = True
                Case 2
                    rdoBetubetu.Checked = True
            End Select

            ' The comparison ignores case, so "YES" and "Yes" also check the box.
            If pb_typSubject.sTestMakeRecord.ToLower() = "yes" Then
                chkHistory.Checked = True
            Else
                chkHistory.Checked = False
            End If


        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:SetDefault：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "使用する問題リストのドラッグ・ドロップ処理"
    ''' <summary>
    ''' Records the pressed cell for MouseUp to use. HitTest returns a row of -1 when the press is
    ''' not on a data row, such as on the header.
    ''' </summary>
    Private Sub grdTestList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdTestList.MouseDown
        Dim lp_DS As DataSet
        Dim lp_DT As DataTable
        Dim li_Cell As DataGrid.HitTestInfo

        lp_DS = DirectCast(grdTestList.DataSource, DataSet)
        lp_DT = lp_DS.Tables(grdTestList.DataMember)
        Try
            li_Cell = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)

            pv_iMouseDownRow = li_Cell.Row
            pv_iMouseDownCol = li_Cell.Column

            If pv_iMouseDownRow >= 0 And pv_iMouseDownRow < lp_DT.Rows.Count Then
                grdTestList.Select(pv_iMouseDownRow)
            End If

        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:grdTestList_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a row from the pressed position to the released one by swapping the two records.
    ''' </summary>
    Private Sub grdTestList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdTestList.MouseUp
        Dim lp_DS As DataSet
        Dim lp_DT As DataTable
        Dim li_Row As Integer
        Dim li_Col As Integer
        Dim li_Cell As DataGrid.HitTestInfo

        lp_DS = DirectCast(grdTestList.DataSource, DataSet)
        lp_DT = lp_DS.Tables(grdTestList.DataMember)
        Try
            ' These guards stop a drag that did not start on an existing row, using the value
            ' MouseDown stored.
            If pv_iMouseDownRow < 0 Then
                Exit Sub
            End If
            If pv_iMouseDownRow > lp_DT.Rows.Count - 1 Then
                Exit Sub
            End If

            li_Cell = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)
            li_Row = li_Cell.Row
            li_Col = li_Cell.Column

            If li_Row >= 0 And li_Row < lp_DT.Rows.Count Then
                ' The last argument is the same column bound used by the loop in InitGridTestList.
                ' Releasing on the same row passes that row as both source and target.
                Call SwapRecord(pv_iMouseDownRow, li_Row, grdTestList, UBound(pb_sMappingNameTbl) - 1)
                DirectCast(sender, DataGrid).UnSelect(pv_iMouseDownRow)
                ' Clears the highlight on the original row, then makes the released row current so
                ' Paint highlights it.
                grdTestList.CurrentRowIndex = li_Row
            End If


        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:grdTestList_MouseUp：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub grdTestList_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTestList.CurrentCellChanged
    End Sub

    ''' <summary>
    ''' Selects the current row again on every repaint so the highlight stays after a redraw. Errors
    ''' are ignored so that painting never shows a message box.
    ''' </summary>
    Private Sub grdTestList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdTestList.Paint
        Try
            grdTestList.Select(grdTestList.CurrentCell.RowNumber)
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
