' Event handlers for the main form's menu bar, kept in a partial part of frmMain. The file menu
' points the form's shared OpenFileDialog at a folder built from pb_typSubject and passes the
' chosen file to Process.Start. Each edit-menu command sends the same file action to grdResult or
' grdWel, depending on pv_iActiveGrid. The test, tool and help menus run external tools, import
' and export CSV files, rebuild the search state after the options dialog closes, and write a
' system information file to the desktop. Nearly every handler catches its own exceptions and
' shows Err.Number and Err.Description in a message box instead of rethrowing. Option Strict Off
' is needed for the late-bound COM and DriveInfo calls in the system information handler.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Odbc
Imports DataGridExLib.clsDataGridEx
Imports System.Windows.Forms
Imports System.Text
Imports System.IO
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "終了ボタン"
    ''' <summary>
    ''' 終了する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        ' Close runs the form's closing sequence first, then End stops the whole process at once,
        ' so no code after this statement runs.
        Me.Close() : End
    End Sub
#End Region

#Region "PDFを開く処理"
    ''' <summary>
    ''' PDFファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenPDF.Click

        ' The second argument names the subfolder under the test document directory that
        ' OpenDataDir opens the dialog in; the filter only limits what the dialog lists.
        OpenDataDir("PDFﾌｧｲﾙ (*.PDF)|*.pdf", "PDF")

    End Sub
#End Region

#Region "Wordを開く処理"
    ''' <summary>
    ''' Wordファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenWord.Click

        OpenDataDir("Wordﾌｧｲﾙ (*.DOC)|*.doc", "Word")

    End Sub
#End Region

#Region "一太郎を開く処理"
    ''' <summary>
    ''' 一太郎ファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenIchitaro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenIchitaro.Click

        OpenDataDir("一太郎ﾌｧｲﾙ (*.JTD)|*.jtd", "Ichitaro")

    End Sub
#End Region

#Region "テキストを開く処理"
    ''' <summary>
    ''' テキストファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuFOpenText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFOpenText.Click

        OpenDataDir("ﾃｷｽﾄﾌｧｲﾙ (*.TXT)|*.txt", "TXT")

    End Sub
#End Region

#Region "  メニュー「ファイル」"

    ''' <summary>
    ''' Shared by the four file-menu handlers. It builds the starting folder as base directory, type
    ''' subfolder, then subject subfolder, and hands the picked file to the shell so that the file's
    ''' own associated program opens it.
    ''' </summary>
    Private Sub OpenDataDir(ByVal sFilter As String, ByVal sType As String)


        ' Failures from the dialog or from Process.Start, such as a file with no associated
        ' program, are caught below and reported without closing the form.
        Try

            Dim dlg As OpenFileDialog
            ' dlg is the form's own OpenFileDialog instance, not a new one, so the settings made
            ' here stay in place for later handlers that reuse the dialog.
            dlg = Me.OpenFileDialog
            dlg.Filter = sFilter
            ' Clearing FileName stops the previous pick from showing up again as the default.
            dlg.FileName = ""
            ' A backslash is inserted only if the base path lacks one. With sTestDocDir "D:\Docs"
            ' and sType "PDF" the result is "D:\Docs\PDF\" followed by sSubjectCodeSub; "D:\Docs\"
            ' gives the same string.
            dlg.InitialDirectory = pb_typSubject.sTestDocDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sTestDocDir, 1) = "\", "", "\") & sType & "\" & pb_typSubject.sSubjectCodeSub

            ' ﾀﾞｲｱﾛｸﾞ・ボックスを表示する 
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' OpenFileDialog here is the same object that dlg refers to, so this reads the
                ' file the user just picked.
                Process.Start(OpenFileDialog.FileName)
            End If



            ' This only drops the local reference. The dialog is still owned by the form and is
            ' not disposed.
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
        ' Same pattern as OpenDataDir, except the starting folder is the Utilities folder under
        ' the install directory and every file type is listed.
        Try

            Dim dlg As OpenFileDialog
            dlg = Me.OpenFileDialog
            dlg.Filter = "すべてのﾌｧｲﾙ (*.*)|*.*"
            dlg.FileName = ""
            ' The separator check works as in OpenDataDir: "D:\App" becomes "D:\App\Utilities".
            dlg.InitialDirectory = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "Utilities"

            ' ﾀﾞｲｱﾛｸﾞ・ボックスを表示する 
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Whatever the user picks is started through the shell, so an executable runs and
                ' a document opens in its associated program.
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
            ' pv_iActiveGrid 0 selects grdResult and 1 selects grdWel. Any other value matches no
            ' Case, so the menu command does nothing.
            Case 0
                ' Each edit-menu handler checks the record count first, so the open helper is
                ' called only when the grid has at least one row.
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
            ' Same grid choice as the sound handler: 0 for grdResult, 1 for grdWel, no action for
            ' other values.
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
            ' The selection and empty-grid rules are the same as for the other edit-menu handlers;
            ' only the helper called differs.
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
            ' This calls OpenFileDOCAll, while the handler below uses OpenFileDOC on the same
            ' grid.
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
            ' The grid is chosen and guarded against zero records in the same way as the other
            ' edit-menu commands.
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
            ' OpenFileAns gets the active grid only when that grid has rows.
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
            ' OpenFileExp gets the active grid only when that grid has rows.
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
            ' OpenFileInfo gets the active grid only when that grid has rows.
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
        ' All of the work is delegated, so this menu item and any other caller of ControlPreview
        ' behave the same way.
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

        ' Layout is suspended so that hiding or showing the tab control and resizing the preview
        ' area are laid out in one pass instead of twice.
        Me.SuspendLayout()
        Try
            ' Every click flips visibility, so the same menu item both shows and hides the
            ' preview.
            Me.TabCtrPreview.Visible = Not Me.TabCtrPreview.Visible
            ' ResizePreviewArea runs after the visibility change, so it sees the new state.
            ResizePreviewArea()
            With Me.btnSizeKaniHyouji
                If Me.TabCtrPreview.Visible Then

                    ' While the preview is visible, the button shows image 1 and the TIPS_KANIMIN
                    ' tooltip. Image 0 and TIPS_KANIMAX are used when it is hidden, so the button
                    ' always offers the opposite action.
                    .BackgroundImage = imgSizeKaniHyouji.Images(1)
                    ToolTip.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMIN)
                Else
                    .BackgroundImage = imgSizeKaniHyouji.Images(0)
                    ToolTip.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMAX)
                End If
            End With
        Catch ex As Exception
            ' The error is only reported. Execution then continues to ResumeLayout, so layout is
            ' never left suspended.
            MessageBox.Show( _
                "frmMain:MenuEMaxMin_Click：" & Err.Number & vbNewLine & Err.Description, _
                "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

        End Try
        ' This sits outside the Try, so it runs after both success and a caught error, balancing
        ' the SuspendLayout above.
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
        ' All of the logic is in OpenMakeTest; this handler only forwards the menu click.
        OpenMakeTest()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, starts the copy tool from the install directory, and then ends this
    ''' program. The program stays open if the user cancels or the tool cannot be started.
    ''' </summary>
    Private Sub MenuTInstData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTInstData.Click
        'テスト問題のインストールが選択された時の処理

        Dim strConvFile As String
        Try

            ' Cancel skips everything, so the program keeps running untouched.
            If MsgBox("問題のインストールを行うためには一度プログラムを終了します。", MsgBoxStyle.OkCancel, "メッセージ") = MsgBoxResult.Ok Then
                ' コピーツールを開く
                '-- Z1:短答式1回目、Z2:短答式2回目
                Try
                    ' The executable name is joined from literal pieces after the install
                    ' directory, with a backslash inserted only if the directory lacks one.
                    strConvFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "CT20" & "12" & "CopyTool.exe"
                    ' The tool is started with the single argument "Z1". Process.Start returns
                    ' without waiting, so this program exits while the tool keeps running.
                    Process.Start(strConvFile, "Z1")
                    ' Close followed by End shuts this program down as soon as the tool has been
                    ' launched.
                    Me.Close()
                    End
                Catch oExcept As Exception
                    ' Any exception from starting the tool, or from closing, ends up here with the
                    ' "not found" message, and the program stays open.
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
        ' sResult gets the text returned by ExportHistory; an empty string counts as success
        ' below.
        Dim sResult As String
        ' wCursor holds the cursor that was showing before the export, so it can be put back
        ' afterwards.
        Dim wCursor As Cursor


        Try
            With Me.SaveFileDialog
                ' With RestoreDirectory the process's current directory is restored after the
                ' dialog closes, so browsing here does not change relative paths elsewhere.
                .RestoreDirectory = True
                ' Choosing an existing file asks before replacing it.
                .OverwritePrompt = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                .FilterIndex = 1
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The extension check ignores case: "hist.CSV" passes, but "hist.txt" is
                    ' rejected with the message below and nothing is written.
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        ' DoEvents lets the wait cursor paint before the export blocks the UI
                        ' thread.
                        Cursor.Current = Cursors.WaitCursor
                        Application.DoEvents()

                        '履歴データのエクスポート
                        sResult = ExportHistory(.FileName)

                        ' The saved cursor is put back before any error message is shown.
                        Cursor.Current = wCursor
                        Application.DoEvents()

                        ' A non-empty result is shown as is, so any error text that ExportHistory
                        ' returns reaches the user word for word.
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
        ' sResult gets the text returned by ImportHistory; an empty string counts as success.
        Dim sResult As String
        Dim wCursor As Cursor

        Try
            With OpenFileDialog
                ' The open dialog accepts only files that exist, so ImportHistory is not handed a
                ' name that is missing.
                .CheckFileExists = True
                .RestoreDirectory = True
                .ReadOnlyChecked = True
                .ShowReadOnly = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                .FilterIndex = 2
                ' Cancelling the dialog skips the import and still falls through to SetHistoryTree
                ' below.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' As with export, the check is case-insensitive and anything other than ".csv"
                    ' is refused before ImportHistory is called.
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        ' The wait cursor is shown while the import runs and DoEvents lets it
                        ' paint first; the saved cursor is restored afterwards.
                        Cursor.Current = Cursors.WaitCursor
                        Application.DoEvents()

                        '履歴データのインポート
                        sResult = ImportHistory(.FileName)

                        Cursor.Current = wCursor
                        Application.DoEvents()

                        ' The tree is refreshed even after a failed import, because part of the
                        ' data may have changed before the error, and then the handler returns.
                        If sResult <> "" Then
                            MsgBox(sResult, MsgBoxStyle.Exclamation, "エラー")
                            SetHistoryTree()
                            Return
                        End If
                    Else
                        ' A wrong extension returns without refreshing the tree, since nothing was
                        ' imported.
                        MsgBox("CSVファイルを指定してください", MsgBoxStyle.Exclamation, "エラー")
                        Return
                    End If
                End If
            End With

            ' Reached after a successful import and after a cancelled dialog, so the history tree
            ' is rebuilt in both cases.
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

    ''' <summary>
    ''' Writes the rows behind grdResult to a CSV file the user chooses. The form's controls are
    ''' disabled during the write so the grid's data cannot change while ExportResult reads it.
    ''' </summary>
    Private Sub MenuTResultExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTResultExp.Click

        ' sResult gets the text returned by ExportResult; an empty string counts as success.
        Dim sResult As String
        ' wCursor holds the cursor that was showing before the export, so it can be put back
        ' afterwards.
        Dim wCursor As Cursor

        Try
            With Me.SaveFileDialog
                .RestoreDirectory = True
                .OverwritePrompt = True
                .Filter = "CSVファイル (*.csv)|*.csv"
                ' There is only one filter, so FilterIndex 1 selects it.
                .FilterIndex = 1
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Lower-casing makes ".CSV" acceptable, while other extensions get the message
                    ' below.
                    If System.IO.Path.GetExtension(.FileName).ToLower = ".csv" Then
                        wCursor = Cursor.Current
                        Cursor.Current = Cursors.WaitCursor
                        ' DoEvents lets the wait cursor paint before the long write begins.
                        Application.DoEvents()

                        ' The controls are disabled before the export and enabled again right
                        ' after it returns.
                        EnabledFormControl(False)

                        '検索結果のエクスポート
                        sResult = ExportResult(.FileName)

                        ' ExportResult catches its own exceptions, so this line is reached whether
                        ' the write succeeded or failed.
                        EnabledFormControl(True)


                        ' The saved cursor is restored before any error message is shown.
                        Cursor.Current = wCursor
                        Application.DoEvents()

                        ' ExportResult returns "" on success, or "number:description" when it
                        ' fails.
                        If sResult <> "" Then
                            MsgBox(sResult, MsgBoxStyle.Exclamation, "エラー")
                        End If
                    Else
                        ' The user's choice of a non-CSV extension is refused and no file is
                        ' created.
                        MsgBox("拡張子はCSVにしてください", MsgBoxStyle.Exclamation, "エラー")
                    End If
                End If
            End With

        Catch ex As Exception
            ' Controls are enabled again here too, so an exception after they were disabled does
            ' not leave the form locked.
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
        ' An empty result is the success value that MenuTResultExp_Click checks for.
        Dim sResult As String = ""
        ' i is the row index for the loop below.
        Dim i As Int32
        ' iRowCnt is the number of rows in the bound table.
        Dim iRowCnt As Int32
        ' sTmp holds one CSV line at a time.
        Dim sTmp As String
        ' datas is the grid's data source, cast to DataSet.
        Dim datas As DataSet
        ' wTable is the table in datas named by the grid's DataMember.
        Dim wTable As DataTable
        ' wfs is the file stream opened on the target file.
        Dim wfs As FileStream
        ' wsw is the text writer wrapped around wfs.
        Dim wsw As StreamWriter

        ' Every failure below, including a data source that is not a DataSet, is turned into the
        ' returned error string instead of being thrown to the caller.
        Try
            ' File.Create replaces an existing file of the same name, which matches the overwrite
            ' prompt the caller has already shown.
            wfs = File.Create(sCSVFileName)
            ' Encoding.Default writes in the system's ANSI code page, not UTF-8.
            wsw = New StreamWriter(wfs, System.Text.Encoding.Default)
            ' データソースに設定している構造とデータを取得する
            datas = CType(Me.grdResult.DataSource, DataSet)
            ' Rows are taken from the table the grid is bound to, not from the grid's visible
            ' cells, so the output does not depend on how the grid is scrolled or drawn.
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
            ' The header labels are fixed text, and their order must match the nine mapped columns
            ' written for each row.
            wsw.WriteLine(sTmp)

            '２）キーテーブルの出力
            iRowCnt = wTable.Rows.Count
            ' When the table is empty, iRowCnt - 1 is -1 and the loop body never runs.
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
                ' WriteLine ends each row with the writer's newline, which is CR LF on the
                ' platform this runs on.
                wsw.WriteLine(sTmp)
            Next i
            ' Flush and then Close on the writer push all buffered text to the stream before it is
            ' closed.
            wsw.Flush()
            ' Closing the writer also closes wfs, so the explicit wfs.Close on the next line has
            ' nothing left to do.
            wsw.Close()        'ファイルを閉じる
            wfs.Close()        'ファイルを閉じる

        Catch ex As Exception
            ' The caller treats any non-empty return as failure and shows it; an empty string
            ' means success. The file is closed, so it is not left locked.
            sResult = Err.Number & ":" & Err.Description
            ' wfs is still Nothing if File.Create itself failed, which is why it is checked before
            ' Close.
            If wfs IsNot Nothing Then wfs.Close()
        End Try

        ' An empty string means every row was written.
        Return (sResult)

    End Function

#End Region

#Region "  メニュー「ツール」"

    ''' <summary>
    ''' Shows the options dialog modally and, when the settings changed, rebuilds the search tree,
    ''' the query, the result grid and its preview, and records the new search in the history.
    ''' </summary>
    Private Sub MenuTOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuTOption.Click
        Dim oFrmOption As frmOption
        oFrmOption = New frmOption()
        oFrmOption.ShowDialog()
        ' Activate brings the main form back to the front after the modal dialog closes.
        Me.Activate()
        ' When pb_bChangeConfigFlag is False, none of the rebuild runs. The flag is not reset
        ' here.
        If pb_bChangeConfigFlag Then
            '検索ツリーの再構成
            InitSearchTree()
            '条件設定テーブルの初期化
            '選択科目の変更など
            InitSQL()
            Dim iRecordCount As Int32
            ' GetRecords fills grdResult and returns the row count, which is used below for the
            ' "no data" message.
            iRecordCount = GetRecords(grdResult)
            ' DoEvents lets the refreshed grid paint before the preview is built.
            System.Windows.Forms.Application.DoEvents()
            ' 結果のプレビューを表示
            ShowRecords()
            ' A count of zero still shows the empty preview, and then warns the user.
            If iRecordCount = 0 Then
                MsgBox("該当するデータが１件もありません", MsgBoxStyle.Exclamation, "エラー")
            End If
            ' The search tree index is -1 only while AddSQLhistory runs, and is set to 0 right
            ' after it returns.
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
        ' The inner Try turns any failure to start the page into a "file not found" message; the
        ' outer Catch only sees errors raised outside that block.
        Try
            Try
                Dim strHelpFile As String
                ' The help page path is the install directory plus HtmlFiles\first.htm, with a
                ' backslash inserted only if one is missing.
                strHelpFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "HtmlFiles\first.htm"
                ' Process.Start hands the .htm file to the shell, so it opens in the program
                ' associated with that file type.
                Process.Start(strHelpFile)
            Catch oExcept As Exception
                ' Any exception from Process.Start gets this message, whatever its real cause.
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
        ' The same nested Try pattern is used as for the first help page.
        Try
            Try
                Dim strHelpFile As String
                ' The tutorial's entry page is HtmlFiles\tutorial\index.htm under the install
                ' directory.
                strHelpFile = pb_typSubject.sInstallDir & IIf(Microsoft.VisualBasic.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & "HtmlFiles\tutorial\index.htm"
                ' The shell opens the page in the program associated with .htm files.
                Process.Start(strHelpFile)
            Catch oExcept As Exception
                ' Any exception from Process.Start gets this message, whatever its real cause.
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

    ''' <summary>
    ''' ＰＤＦマニュアルを起動する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuHPDFManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHPDFManual.Click
        ' The outer Try reports unexpected errors; the inner one turns a failure to launch the
        ' manual into a "not found" message.
        Try

            Try

                ' Strings.Right does the same separator check as Microsoft.VisualBasic.Right does
                ' in the other handlers. The file name is joined from literal pieces.
                Dim sAppName As String = pb_typSubject.sInstallDir & _
                IIf(Strings.Right(pb_typSubject.sInstallDir, 1) = "\", "", "\") & _
                "ManualCT" & "12" & ".pdf"

                ' The PDF is opened through its file association, so a missing viewer also leads
                ' to the "not found" message below.
                System.Diagnostics.Process.Start(sAppName)

            Catch ex As Exception
                MsgBox("PDFマニュアル（ManualCT12.pdf）が見つかりません", MsgBoxStyle.Exclamation, "エラー")
            End Try

        Catch ex As Exception
            ' GetCurrentMethod supplies the handler's own name, so the message stays correct even
            ' if the method is renamed.
            MessageBox.Show("frmMain:" & System.Reflection.MethodInfo.GetCurrentMethod().Name & "：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報を表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuHVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHVersion.Click
        ' A new frmAbout is created on every click and shown modally. It is not disposed here
        ' after it closes.
        Dim dlg As New frmAbout()
        dlg.ShowDialog()
    End Sub

    '********************************************************************************
    '   システム情報を取得する
    '********************************************************************************
    Private Sub MenuHSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHSystemInfo.Click
        '確認
        If DialogResult.Cancel = MessageBox.Show("システム情報を取得しますか？" + ControlChars.CrLf + ControlChars.CrLf + _
                "プログラムの動作に問題がある場合、システム情報をサポートに送ることにより問題解決の役に立つ場合があります。", "確認", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) Then
            ' Cancel leaves before the cursor changes or any file is touched.
            Exit Sub
        End If

        ' The inner Catch covers failures while gathering the information; the outer one covers
        ' errors raised from inside that Catch.
        Try
            Try
                Dim sPath As String
                ' The report goes to a fixed file name in the current user's desktop folder, so
                ' each run replaces the previous report.
                sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) + "\センターTen2012システム情報.txt"


                'カーソルをビジー状態にする
                Me.Cursor = Cursors.WaitCursor


                '情報ファイルの作成
                Using sw As New System.IO.StreamWriter(sPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    '日付
                    sw.Write(Now.ToString() + ControlChars.CrLf + ControlChars.CrLf)
                End Using

                'OS
                Dim os As System.OperatingSystem
                ' OSVersion.VersionString gives the platform name, version and service pack as a
                ' single line.
                os = System.Environment.OSVersion
                Dim sLine As String
                sLine = "■OS" & ControlChars.CrLf
                sLine = sLine + os.VersionString + ControlChars.CrLf + ControlChars.CrLf
                ' Each section reopens the file, writes, and closes it again, so the file is never
                ' held open while the external scripts below run.
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

                ' sExec holds the path of each helper script in turn.
                Dim sExec As String
#If Not Debug Then
                'Windows Update
                sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getdnfwv.cmd"
                ' In release builds the helper script is started with a ">>" argument that names
                ' the report file. WaitForExit keeps the next section from writing until the
                ' script has finished.
                Dim p As Process = System.Diagnostics.Process.Start(New ProcessStartInfo(sExec, ">> """ + sPath + """") With {.WindowStyle = ProcessWindowStyle.Hidden})
                p.WaitForExit()

                'Internet Explorer
                sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getiev.cmd"
                ' The same hidden start and wait are used for the second helper script, so its
                ' output follows the previous section.
                p = System.Diagnostics.Process.Start(New ProcessStartInfo(sExec, ">> """ + sPath + """") With {.WindowStyle = ProcessWindowStyle.Hidden})
                p.WaitForExit()
#End If

                'Word
                Dim objWord As Object
                ' The COM object is created late-bound through Option Strict Off, so the code
                ' compiles without a reference to that program's type library.
                sLine = "■Word" & ControlChars.CrLf
                Try
                    ' CreateObject throws if the ProgID is not registered, and the Catch then
                    ' writes the not-installed text instead.
                    objWord = CreateObject("Word.Application")
                    sLine = sLine + "Version:" + objWord.Version.ToString + ControlChars.CrLf
                    sLine = sLine + "Build:" + objWord.Build.ToString + ControlChars.CrLf
                    ' Quit closes the instance that CreateObject started, so it does not keep
                    ' running in the background.
                    objWord.Quit() '終了
                Catch
                    '見つからなかった時は何もしない
                    sLine = sLine + "未インストール" & ControlChars.CrLf
                End Try
                ' Only the variable is cleared here; the COM object is not explicitly released.
                objWord = Nothing
                sLine = sLine + ControlChars.CrLf
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

                'CPU
                sLine = "■CPU" + ControlChars.CrLf
                'クエリーオブジェクトを作成する
                Dim objSearcher As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
                'CPU情報を探す
                Dim objItem As ManagementObject
                ' WMI returns one object for each processor, so a machine with two sockets gets
                ' two blocks of four lines.
                For Each objItem In objSearcher.Get()
                    ' Concatenating a property that is Nothing gives an empty value after the
                    ' label rather than an error.
                    sLine &= "CreationClassName:" & objItem("CreationClassName") & ControlChars.CrLf
                    sLine &= "MaxClockSpeed:" & objItem("MaxClockSpeed") & ControlChars.CrLf
                    sLine &= "ExtClock:" & objItem("ExtClock") & "MHz" & ControlChars.CrLf
                    sLine &= "Caption:" & objItem("Caption") & ControlChars.CrLf
                Next
                sLine += ControlChars.CrLf
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

                'Memory
                sLine = "■メモリ" + ControlChars.CrLf
                ' Memory sizes are written as raw byte counts, with no conversion to larger units.
                sLine = sLine + "合計物理メモリ:" + My.Computer.Info.TotalPhysicalMemory.ToString + "バイト" + ControlChars.CrLf
                sLine = sLine + "利用可能物理メモリ:" + My.Computer.Info.AvailablePhysicalMemory.ToString + "バイト" + ControlChars.CrLf
                sLine = sLine + "合計仮想メモリ:" + My.Computer.Info.TotalVirtualMemory.ToString + "バイト" + ControlChars.CrLf
                sLine = sLine + "利用可能仮想メモリ:" + My.Computer.Info.AvailableVirtualMemory.ToString + "バイト" + ControlChars.CrLf
                sLine += ControlChars.CrLf
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

                'Disk
                sLine = "■ディスク" + ControlChars.CrLf
                Dim di() As System.IO.DriveInfo
                Dim cdi As Object
                ' GetDrives lists every logical drive, including removable and network ones.
                di = System.IO.DriveInfo.GetDrives()
                Dim objDrive As System.IO.DriveInfo
                For Each objDrive In di
                    sLine = sLine + objDrive.Name
                    ' Drives that are not ready, such as an empty optical drive, get "Not Ready"
                    ' instead of their details, because reading the format or sizes would throw.
                    If objDrive.IsReady Then
                        ' A second DriveInfo is built from the drive letter alone, so "C:\"
                        ' becomes "C". cdi is typed Object, so its size properties are resolved
                        ' late-bound.
                        cdi = New System.IO.DriveInfo(objDrive.Name.Substring(0, 1))
                        ' The fields are separated by tabs: format, type, label, total size, total
                        ' free space and the free space available to this user, all in bytes.
                        sLine &= vbTab + objDrive.DriveFormat + vbTab + objDrive.DriveType.ToString + vbTab + objDrive.VolumeLabel + vbTab + _
                                "容量:" & cdi.TotalSize & vbTab & "空き容量:" & cdi.TotalFreeSpace & vbTab & "ユーザの空き容量:" & cdi.AvailableFreeSpace
                    Else
                        ' A drive that is not ready still gets its own line, so every drive in the
                        ' list appears in the report.
                        sLine = sLine + vbTab + "Not Ready"
                    End If
                    sLine = sLine + ControlChars.CrLf
                Next
                ' The blank line separates the disk section from the registry output that follows
                ' in release builds.
                sLine += ControlChars.CrLf
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

#If Not Debug Then
                'Registory
                If pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP Then
                    ' pb_enumWindowsPlatformID decides which of the two registry scripts is run.
                    sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getregxp.cmd"
                Else
                    sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getreg.cmd"
                End If
                ' The registry script is started with ">>" and the report path as arguments, and
                ' the code waits for it to exit before continuing.
                Dim workProcess As Process = System.Diagnostics.Process.Start(sExec, ">> """ + sPath + """")
                workProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                workProcess.WaitForExit()
#End If

                'カーソルを元に戻す
                Me.Cursor = Cursors.Default

                ' DoEvents lets the default cursor show again before the completion message
                ' appears.
                Application.DoEvents()

                '現在実行中のフォームにフォーカスを移す
                Me.Focus()
                ' DoEvents lets the focus change take effect first, so the message box opens over
                ' this form.
                Application.DoEvents()

                ' The completion message is shown only after every section, and in release builds
                ' every script, has finished.
                MessageBox.Show("システム情報を取得しました。" + ControlChars.CrLf _
                + ControlChars.CrLf _
                + "デスクトップに作成された「センターTen2012システム情報」というファイルをメールに添付してお送りください。", _
                "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                'カーソルを元に戻す
                Me.Cursor = Cursors.Default
                '失敗
                MessageBox.Show("システム情報を取得できません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Cursors.Default
            ' The cursor is reset before this message too, so no path through the handler leaves
            ' the wait cursor showing.
            MessageBox.Show("(MenuHSystemInfo_Click)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try

    End Sub

End Class
