Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Odbc
Imports DataGridExLib.clsDataGridEx
Imports System.Windows.Forms
Imports System.Text
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "  メニュー「ファイル」"

    Private Sub OpenDataDir(ByVal sFilter As String, ByVal sType As String)


        Try

            Dim dlg As OpenFileDialog
            dlg = Me.OpenFileDialog
            dlg.Filter = sFilter
            dlg.FileName = ""
            ' Example: sTestDocDir "C:\Doc", sType "PDF" gives "C:\Doc\PDF\" followed by
            ' sSubjectCodeSub. A separator is added only when the base lacks a trailing backslash.
            dlg.InitialDirectory = pb_typSubject.sTestDocDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sTestDocDir, 1) = "\", "", "\") & sType & "\" & pb_typSubject.sSubjectCodeSub

            ' ﾀﾞｲｱﾛｸﾞ・ボックスを表示する 
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Me.OpenFileDialog is the same object as dlg. The chosen file opens in whatever
                ' program Windows associates with it.
                Process.Start(OpenFileDialog.FileName)
            End If



            ' Only the local reference is cleared; the form keeps its shared dialog and the
            ' settings made here.
            dlg = Nothing


        Catch ex As Exception
            ' Unexpected Errors
            MessageBox.Show( _
                 "frmMain:OpenDataDir：" & Err.Number & vbNewLine & Err.Description, _
                 "Error", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)

        End Try
    End Sub
#Region "[特別プレビュー]メニューの処理"

    ''' <summary>
    ''' [特別プレビュー]メニュー「ライブラリ」が選択された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuFOpenLib_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuFOpenLib.Click
        Try

            Dim dlg As OpenFileDialog
            dlg = Me.OpenFileDialog
            dlg.Filter = "すべてのﾌｧｲﾙ (*.*)|*.*"
            dlg.FileName = ""
            ' Starts in the "Utilities" folder under sInstallDir, with the same trailing-backslash
            ' rule as OpenDataDir.
            dlg.InitialDirectory = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "Utilities"

            ' ﾀﾞｲｱﾛｸﾞ・ボックスを表示する 
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Process.Start(OpenFileDialog.FileName)
            End If



            dlg = Nothing


        Catch ex As Exception
            ' Unexpected Errors
            MessageBox.Show( _
                 "frmMain:MenuFOpenLib_Click：" & Err.Number & vbNewLine & Err.Description, _
                 "Error", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)

        End Try

    End Sub


#End Region


#End Region
#Region "  メニュー「編集」"

    ''' <summary>
    ''' 音声ファイルを開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEOpenSound_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEOpenSound.Click
        '選択中の行の音声ファイルを開く

        Select Case Me.pv_iActiveGrid
            Case 0
                ' The open routine is called only when the grid has at least one record, so an
                ' empty grid does nothing.
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileSound(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileSound(grdWel, True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 問題PDFファイルを開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditPDF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditPDF.Click
        '選択中の行の問題ファイルを開く
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFilePDF(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFilePDF(grdWel, True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 解答解説テキストファイルを開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditText.Click
        '選択中の行の解答解説テキストファイルを開く
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileTXT(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileTXT(grdWel, True)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' テスト解説と管理用テスト記事を開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditDoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditDoc.Click
        '選択中の行のテスト解説と管理用テスト記事を開く
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileDOCAll(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileDOCAll(grdWel, True)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' 短答の予想配点表を開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditDocTan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditDocTan.Click
        '選択中の行の短答の予想配点表を開く
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileDOC(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileDOC(grdWel, True)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' 選択された科目・分野の短答式の解答一覧を開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditAns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditAns.Click
        '選択された科目・分野の解答速報を開く
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileAns(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileAns(grdWel, True)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' 選択された科目・分野の短答式の解説の記入されたテキストを開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditExp.Click
        '選択された科目・分野の短答式の解説の記入されたテキストを開く（ExpFileName）
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileExp(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileExp(grdWel, True)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' 選択された科目・分野の短答式の設問の出題箇所の記入されたテキストを開く
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEEditInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEEditInfo.Click
        '選択された科目・分野の短答式の設問の出題箇所の記入されたテキストを開く（InfoFileName）
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(grdResult) > 0 Then
                    OpenFileInfo(grdResult, True)
                End If
            Case 1
                If GetRecordsCount(grdWel) > 0 Then
                    OpenFileInfo(grdWel, True)
                End If
        End Select

    End Sub
#Region "[プレビュー]メニューの処理"

    ''' <summary>
    ''' [プレビュー]メニューが選択された時の処理
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEPreview.Click
        ControlPreview()
    End Sub

#End Region

#Region "[最大、最小]メニューの処理"

    ''' <summary>
    ''' [最大、最小]メニューが選択された時の処理
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuEMaxMin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuEMaxMin.Click

        Me.SuspendLayout()
        Try
            ' ResizePreviewArea must run after the visibility flips so the layout uses the new
            ' state. SuspendLayout above and ResumeLayout below keep the form from redrawing in
            ' between.
            Me.TabCtrPreview.Visible = Not Me.TabCtrPreview.Visible
            ResizePreviewArea()
            With Me.btnSizeKaniHyouji
                If Me.TabCtrPreview.Visible Then

                    ' Image 1 with TIPS_KANIMIN is paired with a shown preview, image 0 with
                    ' TIPS_KANIMAX with a hidden one. The two lists must stay in this index order.
                    .BackgroundImage = imgSizeKaniHyouji.Images(1)
                    ToolTip.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMIN)
                Else
                    .BackgroundImage = imgSizeKaniHyouji.Images(0)
                    ToolTip.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMAX)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show( _
                "frmMain:MenuEMaxMin_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

        End Try
        ' Placed after the Try so layout resumes even when an error was caught.
        Me.ResumeLayout()

    End Sub

#End Region


#End Region
#Region "  メニュー「テスト」"

    ''' <summary>
    ''' テスト作成が選択された時の処理
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub MenuTMakeTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTMakeTest.Click
        OpenMakeTest()
    End Sub

    Private Sub MenuTInstData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTInstData.Click
        'テスト問題のインストールが選択された時の処理

        Dim strConvFile As String
        Try

            ' The copy tool is launched only after the user confirms with OK; Cancel leaves
            ' everything as it was.
            If MsgBox("問題のインストールを行うためには一度プログラムを終了します。", MsgBoxStyle.OkCancel, "メッセージ") = MsgBoxResult.Ok Then
                ' コピーツールを開く
                '-- Z1:短答式1回目、Z2:短答式2回目
                Try
                    ' Builds "<install dir>\CT2012CopyTool.exe". The backslash is added only when
                    ' sInstallDir lacks a trailing one.
                    strConvFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "CT20" & "12" & "CopyTool.exe"
                    ' "Z1" is passed as the tool's argument; per the comment above, Z1 is the
                    ' first short-answer round and Z2 the second.
                    Process.Start(strConvFile, "Z1")
                    ' The form closes only after Process.Start succeeds. End then stops the
                    ' process at once, so no code after it runs. If the tool cannot be started,
                    ' the inner Catch shows its message and the program stays open.
                    Me.Close()
                    End
                Catch oExcept As Exception
                    MsgBox("コピーツールが見つかりません", MsgBoxStyle.Exclamation, "エラー")
                End Try
            End If


        Catch ex As Exception
            MessageBox.Show( _
                "frmMain:MenuTInstData_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

#Region "[搭載履歴]メニューの処理"

    ''' <summary>
    ''' [搭載履歴]メニュー「エクスポート」が選択された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuTHistoryExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTHistoryExp.Click
        Dim sResult As String
        Dim wCursor As Cursor


        Try
            With Me.SaveFileDialog
                .RestoreDirectory = True
                .OverwritePrompt = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                .FilterIndex = 1
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The extension check ignores case, so ".CSV" is accepted too.
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        Cursor.Current = Cursors.WaitCursor
                        ' DoEvents lets the wait cursor appear before the export starts; the
                        ' cursor is restored before any message box appears.
                        Application.DoEvents()

                        '履歴データのエクスポート
                        sResult = ExportHistory(.FileName)

                        Cursor.Current = wCursor
                        Application.DoEvents()

                        If sResult <> "" Then
                            MsgBox(sResult, MsgBoxStyle.Exclamation, "エラー")
                        End If
                    Else
                        MsgBox("拡張子はCSVにしてください", MsgBoxStyle.Exclamation, "エラー")
                    End If
                End If
            End With


        Catch ex As Exception
            MessageBox.Show( _
                "frmMain:MenuTHistoryExp_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' [搭載履歴]メニュー「インポート」が選択された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuTHistoryImp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTHistoryImp.Click
        Dim sResult As String
        Dim wCursor As Cursor

        Try
            With OpenFileDialog
                .CheckFileExists = True
                .RestoreDirectory = True
                ' The read-only box is shown and pre-checked; the import reads the file and does
                ' not write to it.
                .ReadOnlyChecked = True
                .ShowReadOnly = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                .FilterIndex = 2
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        Cursor.Current = Cursors.WaitCursor
                        Application.DoEvents()

                        '履歴データのインポート
                        sResult = ImportHistory(.FileName)

                        Cursor.Current = wCursor
                        Application.DoEvents()

                        If sResult <> "" Then
                            MsgBox(sResult, MsgBoxStyle.Exclamation, "エラー")
                            ' The tree is rebuilt even when the import reports an error, because
                            ' part of the data may already have been loaded.
                            SetHistoryTree()
                            Return
                        End If
                    Else
                        MsgBox("CSVファイルを指定してください", MsgBoxStyle.Exclamation, "エラー")
                        Return
                    End If
                End If
            End With

            ' Also reached when the dialog is cancelled, so the history tree is rebuilt then as
            ' well. A wrong extension returns without rebuilding.
            SetHistoryTree()


        Catch ex As Exception
            MessageBox.Show( _
                "frmMain:MenuTHistoryImp_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub MenuTResultExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTResultExp.Click

        Dim sResult As String
        Dim wCursor As Cursor

        Try
            With Me.SaveFileDialog
                .RestoreDirectory = True
                .OverwritePrompt = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                .FilterIndex = 1
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        Cursor.Current = Cursors.WaitCursor
                        Application.DoEvents()

                        ' Controls stay disabled while the export runs. The Catch below re-enables
                        ' them, so an exception cannot leave the form locked.
                        EnabledFormControl(False)

                        '検索結果のエクスポート
                        sResult = ExportResult(.FileName)

                        EnabledFormControl(True)


                        Cursor.Current = wCursor
                        Application.DoEvents()

                        If sResult <> "" Then
                            MsgBox(sResult, MsgBoxStyle.Exclamation, "エラー")
                        End If
                    Else
                        MsgBox("拡張子はCSVにしてください", MsgBoxStyle.Exclamation, "エラー")
                    End If
                End If
            End With

        Catch ex As Exception
            EnabledFormControl(True)
            MessageBox.Show( _
                "frmMain:MenuTResultExp_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' 検索結果のエクスポート
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ExportResult(ByVal sCSVFileName As String) As String
        Dim sResult As String = ""
        Dim i As Int32
        Dim iRowCnt As Int32
        Dim sTmp As String
        Dim datas As DataSet
        Dim wTable As DataTable
        Dim wfs As FileStream
        Dim wsw As StreamWriter

        Try
            ' File.Create replaces any existing file of that name. The save dialog has already
            ' asked before overwriting, so the old contents are lost once this runs.
            wfs = File.Create(sCSVFileName)
            ' Encoding.Default is the system ANSI code page, so the Japanese header and values are
            ' written in that code page, not UTF-8.
            wsw = New StreamWriter(wfs, System.Text.Encoding.Default)
            ' データソースに設定している構造とデータを取得する
            datas = CType(Me.grdResult.DataSource, DataSet)
            ' Requires grdResult to be bound to a DataSet, with DataMember naming one of its
            ' tables. Otherwise the cast or lookup throws and the error text is returned instead.
            wTable = datas.Tables(Me.grdResult.DataMember)

            '１）項目名の出力
            sTmp = _
                 """" & "年度・科目" & """" & "," & _
                 """" & "設問番号" & """" & "," & _
                 """" & "メモ" & """" & "," & _
                 """" & "単元・内容" & """" & "," & _
                 """" & "分類１" & """" & "," & _
                 """" & "分類２" & """" & "," & _
                 """" & "分類３" & """" & "," & _
                 """" & "分類４" & """" & "," & _
                 """" & "分類５" & """"
            wsw.WriteLine(sTmp)

            '２）キーテーブルの出力
            iRowCnt = wTable.Rows.Count
            For i = 0 To iRowCnt - 1
                With wTable.Rows(i)
                    ' Uses pb_sMappingNameTbl(1) to (9) in the same order as the nine header
                    ' columns; index 0 is not used. Every field is wrapped in double quotes, with
                    ' each quote inside doubled. With an empty table only the header line is
                    ' written.
                    sTmp = _
                        """" & Replace(.Item(pb_sMappingNameTbl(1)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(2)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(3)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(4)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(5)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(6)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(7)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(8)) & "", """", """""") & """" & "," & _
                        """" & Replace(.Item(pb_sMappingNameTbl(9)) & "", """", """""") & """"
                End With
                wsw.WriteLine(sTmp)
            Next i
            wsw.Flush()
            wsw.Close()        'ファイルを閉じる
            wfs.Close()        'ファイルを閉じる

        Catch ex As Exception
            ' The caller treats any non-empty return as failure and shows it; an empty string
            ' means success. The file is closed, so it is not left locked.
            sResult = Err.Number & ":" & Err.Description
            If wfs IsNot Nothing Then wfs.Close()
        End Try

        Return (sResult)

    End Function

#End Region

#Region "  メニュー「ツール」"

    Private Sub MenuTOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTOption.Click
        Dim oFrmOption As frmOption
        oFrmOption = New frmOption()
        oFrmOption.ShowDialog()
        ' Brings the main form back to the front after the modal options dialog closes.
        Me.Activate()
        ' The search is rebuilt only when pb_bChangeConfigFlag is set; otherwise nothing on this
        ' form changes.
        If pb_bChangeConfigFlag Then
            '検索ツリーの再構成
            InitSearchTree()
            '条件設定テーブルの初期化
            '選択科目の変更など
            InitSQL()
            Dim iRecordCount As Int32
            iRecordCount = GetRecords(grdResult)
            ' DoEvents lets pending painting run before the preview is filled.
            System.Windows.Forms.Application.DoEvents()
            ' 結果のプレビューを表示
            ShowRecords()
            If iRecordCount = 0 Then
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")
            End If
            ' AddSQLhistory runs with pb_iSearchTreeIndex at -1, and the index is set back to 0
            ' afterwards.
            pb_iSearchTreeIndex = -1
            ' 履歴の登録
            AddSQLhistory()
            pb_iSearchTreeIndex = 0
        End If

    End Sub

#End Region

#Region "[ヘルプ]メニューの処理"

    ''' <summary>
    ''' [ヘルプ]メニュー「HTML　ヘルプ」が選択された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuHAtFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuHAtFirst.Click
        Try
            ' The inner Catch reports a missing or unopenable help file by name. The outer one is
            ' left for any other error.
            Try
                Dim strHelpFile As String
                ' Example: install dir "C:\App" gives "C:\App\HtmlFiles\first.htm", opened by the
                ' program associated with .htm files.
                strHelpFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "HtmlFiles\first.htm"
                Process.Start(strHelpFile)
            Catch oExcept As Exception
                MsgBox("ファイル（first.htm）が見つかりません", MsgBoxStyle.Exclamation, "エラー")
            End Try

        Catch ex As Exception
            ' Unexpected Errors
            MessageBox.Show( _
                "frmMain:MenuHAtFirst_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' [ヘルプ]メニュー「チュートリアル　ガイド」が選択された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuHTut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuHTut.Click
        Try
            Try
                Dim strHelpFile As String
                strHelpFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "HtmlFiles\tutorial\index.htm"
                Process.Start(strHelpFile)
            Catch oExcept As Exception
                MsgBox("ファイル（index.htm）が見つかりません", MsgBoxStyle.Exclamation, "エラー")
            End Try

        Catch ex As Exception
            ' Unexpected Errors
            MessageBox.Show( _
                "frmMain:MenuHTut_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
