' Builds one test document from the rows of the test list grid. It opens a template in Word or in
' the JXW.Application word processor through late-bound COM, pastes each row's item document into
' it, and leaves the result open for the user. Before starting, the click handler checks that at
' least one part is ticked (question, answer, explanation). It may show frmDaimonAlert when
' selected rows share a column 11 value, and the value left in pb_nIsDaimonCancel decides whether
' later rows repeating that value are skipped. One of three layout radios sets the paste order,
' and each row passes through GetDocFilePath, IsMakeThis and CopyAndPaste_Word or
' CopyAndPaste_Ichitaro.
Imports CT2012Z1.mdlCommon
Imports System.Data.OleDb
Imports System.Management
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on shared state read and written elsewhere: pb_typSubject gives the subject code,
    ''' template folder and application name, and pb_sMakeTestData holds the selected rows.
    ''' pb_nIsDaimonCancel and pv_bIsUnitDaimon carry the unit-daimon choice. grdTestList must be
    ''' bound to a DataSet table named by its DataMember, because the row count is read from there.
    ''' </summary>
    Private Sub btnMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click

        ' Holds two meanings in turn. During the pre-check it means some pair of selected rows
        ' shares a column 11 value. Inside each pass it is reset per row and means this row
        ' repeats an earlier row's value and must be skipped.
        Dim bIsInUnitDaimon As Boolean

        Dim nIdx As Integer
        Dim nRowCount As Integer
        Dim nParIdx As Integer
        Dim strTmpFilePath As String
        Dim strDocFilePath As String
        Dim strErrorMsg As String
        ' Stays Nothing until CreateObject succeeds, and is set back to Nothing once the finished
        ' document is handed to the user. The Catch closes the application only while this still
        ' holds a reference.
        Dim objNewWP As Object = Nothing
        ' Counts the rows actually processed in the current pass and is passed to the copy
        ' routines. Each pass resets it to 0, and rows skipped as repeats do not advance it.
        Dim nCarRet As Integer
        ' Starts empty and is passed to GetDocFilePath and then to the copy routines for the same
        ' row, in that order.
        Dim strMondaiID As String = ""
        ' Passed to AddHistoryTable and appended to the error text shown when that call reports a
        ' failure.
        Dim strErrTitle As String = ""
        Dim bIsWordWpApp As Boolean = False
        ' Filled just before the wait cursor is set, and put back before every message box and on
        ' every exit after that point.
        Dim cusorCurrent As Cursor = Nothing

        '使用コントロールにフォーカスセットし処理を待機する
        Me.ActiveControl = txtDummy
        ' Moving focus to the dummy box first lets the previously focused control finish leaving.
        ' DoEvents then handles pending window messages before the long automation work blocks the
        ' UI thread.
        Application.DoEvents()

        'サブルーチン開始音
        PlaySound("Type.wav")

        '情報チェックされているかチェック
        If chkInfoToi.Checked = False And chkInfoAns.Checked = False And chkInfoExp.Checked = False Then
            ' Nothing has been started yet, so leaving here needs no cleanup.
            MsgBox("テスト出力情報が選択されていません。" & vbCrLf & "「問題」「解答」「解説」のいずれかにチェックを入れてください。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        'コントロールからユニットモードのデフォルト値を取得する
        pv_bIsUnitDaimon = rdoUnitDai.Checked

        'ユニット大問モードをユーザー設定値に変更する
        pb_nIsDaimonCancel = 0

        ' Everything from here is covered, including CreateObject. That is what lets the Catch
        ' turn a failed start into an install message.
        Try
            '化学の場合
            '強制的にユニット大問を選択する
            If pb_typSubject.sSubjectCode = "J" Then
                ' For subject code J the unit-dai radio is switched on and the unit-chuu radio
                ' disabled. The duplicate check below is also skipped for this subject, so
                ' pb_nIsDaimonCancel stays 0.
                rdoUnitDai.Checked = True
                rdoUnitChuu.Enabled = False
            End If

            '化学以外の場合
            'ユニット大問が選択されている場合かつ選択データが1件より多い場合
            If pb_typSubject.sSubjectCode <> "J" AndAlso (pv_bIsUnitDaimon = True And UBound(pb_sMakeTestData) - LBound(pb_sMakeTestData) > 0) Then
                '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                bIsInUnitDaimon = False
                ' Compares every pair of rows once. For rows 0 to 3 that is 0-1, 0-2, 0-3, 1-2,
                ' 1-3 and 2-3. The first equal pair ends both loops.
                For nIdx = LBound(pb_sMakeTestData) To UBound(pb_sMakeTestData) - 1
                    For nParIdx = nIdx + 1 To UBound(pb_sMakeTestData)
                        ' Column 11 is the value that decides whether two rows count as the same
                        ' group. The passes below compare the same column, but of the grid.
                        If pb_sMakeTestData(nIdx, 11) = pb_sMakeTestData(nParIdx, 11) Then
                            bIsInUnitDaimon = True
                            Exit For
                        End If
                    Next nParIdx

                    ' Leaves the outer loop as soon as the inner loop has found a match, since one
                    ' match is enough to show the dialog.
                    If bIsInUnitDaimon = True Then
                        Exit For
                    End If
                Next nIdx

                '同じ大問を持つデータが有る場合ユニット大問モードの確認を行う
                If bIsInUnitDaimon = True Then

                    ' The modal dialog is expected to leave its choice in pb_nIsDaimonCancel. The
                    ' value was reset to 0 before the Try, so without the dialog it stays 0 and no
                    ' row is skipped later. A value of 1 clears the unit-daimon flag here, and
                    ' only a value of 2 makes the passes below skip repeated rows.
                    Dim fmDaimonAlert As New frmDaimonAlert
                    fmDaimonAlert.ShowDialog()

                    If pb_nIsDaimonCancel = 1 Then
                        'ユニット大問モードをロジカルで管理
                        pv_bIsUnitDaimon = False
                    End If
                End If
            End If

            '選択された項目の数を取得
            nRowCount = CType(grdTestList.DataSource, DataSet).Tables(grdTestList.DataMember).Rows.Count()

            'テンプレートファイルパスを取得
            If Microsoft.VisualBasic.Right(pb_typSubject.sTempDir, 1) = "\" Then
                ' Adds a backslash only when sTempDir lacks one. For folder T, application Word
                ' and item a.dot, both "T" and "T\" yield T\Word\a.dot, so the template folder has
                ' one subfolder per application.
                strTmpFilePath = pb_typSubject.sTempDir & pb_typSubject.sWpApp & "\" & lstSelectFormat.SelectedItem()
            Else
                strTmpFilePath = pb_typSubject.sTempDir & "\" & pb_typSubject.sWpApp & "\" & lstSelectFormat.SelectedItem()
            End If

            'テンプレートファイル存在チェック
            If Dir(strTmpFilePath, FileAttribute.Normal) = "" Then
                ' Dir returns an empty string when no normal file matches. The check comes before
                ' any application is created, so this exit leaves nothing running.
                strErrorMsg = "テンプレートファイルが存在しません"
                MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If

            '指定されたアプリケーションでテンプレートファイルを開く

            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                ' Documents.Add creates a new unsaved document based on the template, so the
                ' template file itself is not edited. The Word instance starts hidden and is shown
                ' only at the end.
                objNewWP = CreateObject("Word.Application")
                objNewWP.Documents.Add(strTmpFilePath)
                ' For application version 15 and up, reading layout is switched off so the new
                ' document opens in an editing view.
                If 15 <= objNewWP.Version Then
                    objNewWP.ActiveWindow.View.ReadingLayout = False
                End If
            Else
                ' This application is hidden explicitly and opens the template file itself with
                ' Documents.Open, rather than adding a document based on it.
                objNewWP = CreateObject("JXW.Application")
                objNewWP.Application.Visible = False
                objNewWP.Documents.Open(strTmpFilePath)
            End If

            '種別判定用
            bIsWordWpApp = True

            '現状のカーソル位置を退避
            cusorCurrent = Cursor.Current

            '時間がかかる処理になるので、カーソルを待機中にする
            Cursor.Current = Cursors.WaitCursor

            '進捗バー初期化
            pbarShinchoku.Value = 3


            'ファイルアクセス処理
            Select Case True
                ' Select Case True runs the first ticked radio of the three, and if none is ticked
                ' no pass runs and the bar goes straight to 100. This layout makes one pass and,
                ' for each row, pastes question, answer and explanation in that order. With 3 rows
                ' the bar reads 33, 67 and 100.
                Case rdoKougo.Checked
                    'ここからデータの数分ループ　1件ごとに処理
                    nCarRet = 0

                    ' nIdx is a row of the grid as shown (a drag may have reordered it), and every
                    ' read below, the repeated-parent check included, takes that row of the grid.
                    For nIdx = 0 To nRowCount - 1
                        '連続データの確認
                        ''ユニット大問モードの場合

                        bIsInUnitDaimon = False

                        ' The skip applies only from the second row on, and only when the dialog
                        ' left 2. The row is compared with every earlier grid row, including
                        ' earlier rows that were themselves skipped. With column 11 values A, B,
                        ' A, row 2 matches row 0 and is left out entirely, though the bar still
                        ' advances.
                        If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                            For nParIdx = 0 To nIdx - 1
                                '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                    bIsInUnitDaimon = True
                                    Exit For
                                End If
                            Next nParIdx
                        End If

                        '同じ大問を持つデータが有る場合出力しない
                        If bIsInUnitDaimon = False Then

                            'ドキュメントファイルパスを取得
                            strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                            'ドキュメントファイル存在チェック
                            If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                ' The pointer is put back before the message box so the user does
                                ' not see a wait cursor while answering it.
                                Cursor.Current = cusorCurrent

                                MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                '終了前にプログレスバーを非表示にする
                                pbarShinchoku.Value = 0

                                ' A missing item file ends the build. The application is quit
                                ' without saving, nothing more is pasted and no history row is
                                ' written. Errors from Quit are ignored so the exit still happens.
                                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                    Try
                                        objNewWP.Application.Quit(0)
                                    Catch ex As Exception
                                    End Try

                                    objNewWP = Nothing
                                    Exit Sub
                                Else
                                    Try
                                        objNewWP.Quit(3)
                                    Catch ex As Exception
                                    End Try

                                    objNewWP = Nothing
                                    Exit Sub
                                End If
                            Else
                                '情報をチェックする
                                If chkInfoToi.Checked = True Then
                                    '追加する項目かチェックする
                                    If IsMakeThis(nRowCount, nIdx, 0) Then
                                        ' IsMakeThis gets the row count, the row index and the
                                        ' part number (0 question, 1 answer, 2 explanation) and
                                        ' decides per part whether this row contributes it. The
                                        ' same call guards every paste in every layout.
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　問題
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　問題
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If
                                End If

                                '情報をチェックする
                                If chkInfoAns.Checked = True Then
                                    '追加する項目かチェックする
                                    If IsMakeThis(nRowCount, nIdx, 1) Then
                                        ' Pasted into the same document right after this row's
                                        ' question, so each row's parts stay together in this
                                        ' layout.
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　解答
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　解答
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If
                                End If

                                '情報をチェックする
                                If chkInfoExp.Checked = True Then
                                    '追加する項目かチェックする
                                    If IsMakeThis(nRowCount, nIdx, 2) Then
                                        ' The explanation is the last part for the row, after
                                        ' which the row counter moves on.
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　解説
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　解説
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If
                                End If

                                ' Advances once per row that passed the file check, even if
                                ' IsMakeThis rejected every part. For rows A, B, A with repeats
                                ' skipped, the copy routines see 0 for row 0, 1 for row 1, and row
                                ' 2 is never reached.
                                nCarRet = nCarRet + 1
                            End If
                        End If
                        '進捗バー更新
                        pbarShinchoku.Value = ((nIdx + 1) * 100) / nRowCount
                    Next nIdx

                ' This layout pastes every row's question first, then makes a second pass with
                ' answers and explanations per row. Each pass calls GetDocFilePath again and
                ' resets the counter, so a missing file can end the build in either pass.
                Case rdoToiSonota.Checked
                    If chkInfoToi.Checked = True Then

                        'ここからデータの数分ループ　1件ごとに処理
                        nCarRet = 0

                        ' The question pass runs only when questions are ticked; otherwise the bar
                        ' stays at 3 until the second pass starts.
                        For nIdx = 0 To nRowCount - 1
                            '連続データの確認
                            ''ユニット大問モードの場合

                            bIsInUnitDaimon = False

                            ' Same repeat rule as in the other passes. The grid does not change
                            ' between passes, so the same rows are skipped in each.
                            If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                                For nParIdx = 0 To nIdx - 1
                                    '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                    If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                        bIsInUnitDaimon = True
                                        Exit For
                                    End If
                                Next nParIdx
                            End If

                            '同じ大問を持つデータが有る場合出力しない
                            If bIsInUnitDaimon = False Then

                                'ドキュメントファイルパスを取得
                                strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                                'ドキュメントファイル存在チェック
                                If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                    ' Same exit as in the interleaved layout: the cursor is
                                    ' restored, the bar is cleared and the application is closed
                                    ' without a history row.
                                    Cursor.Current = cusorCurrent

                                    MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                    '終了前にプログレスバーを非表示にする
                                    pbarShinchoku.Value = 0

                                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                        Try
                                            objNewWP.Application.Quit(0)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    Else
                                        Try
                                            objNewWP.Quit(3)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    ' chkInfoToi was already tested before this pass, so only
                                    ' IsMakeThis is left to decide.
                                    If IsMakeThis(nRowCount, nIdx, 0) Then
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　問題
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　問題
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If

                                    ' Counts rows for the question pass only; the second pass
                                    ' starts again at 0.
                                    nCarRet = nCarRet + 1
                                End If
                            End If
                        Next nIdx
                        '進捗バー更新
                        pbarShinchoku.Value = ((((nIdx + 1) * 100) / nRowCount) / 3)
                    End If

                    'ここからデータの数分ループ　1件ごとに処理
                    nCarRet = 0

                    ' The bar was set once after the question pass, when nIdx equals nRowCount. With
                    ' 4 rows that gives (5*100/4)/3 ≈ 41.7, shown as 42. This pass moves it from
                    ' 33 to 100: with 4 rows, nIdx 1 gives (2*100/4)*2/3+33 ≈ 66.
                    For nIdx = 0 To nRowCount - 1
                        '連続データの確認
                        ''ユニット大問モードの場合

                        bIsInUnitDaimon = False

                        ' Repeats are detected again here rather than remembered from the first
                        ' pass, using the same grid rows and pb_nIsDaimonCancel value.
                        If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                            For nParIdx = 0 To nIdx - 1
                                '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                    bIsInUnitDaimon = True
                                    Exit For
                                End If
                            Next nParIdx
                        End If

                        '同じ大問を持つデータが有る場合出力しない
                        If bIsInUnitDaimon = False Then

                            'ドキュメントファイルパスを取得
                            strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                            'ドキュメントファイル存在チェック
                            If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                ' An exit in this second pass discards the questions already
                                ' pasted, because the application is closed without saving.
                                Cursor.Current = cusorCurrent

                                MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                '終了前にプログレスバーを非表示にする
                                pbarShinchoku.Value = 0

                                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                    Try
                                        objNewWP.Application.Quit(0)
                                    Catch ex As Exception
                                    End Try

                                    objNewWP = Nothing
                                    Exit Sub
                                Else
                                    Try
                                        objNewWP.Quit(3)
                                    Catch ex As Exception
                                    End Try

                                    objNewWP = Nothing
                                    Exit Sub
                                End If
                            Else

                                '情報をチェックする
                                If chkInfoAns.Checked = True Then
                                    '追加する項目かチェックする
                                    If IsMakeThis(nRowCount, nIdx, 1) Then
                                        ' In this pass the answer is pasted first and the
                                        ' explanation right after it for the same row.
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　解答
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　解答
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If
                                End If

                                '情報をチェックする
                                If chkInfoExp.Checked = True Then
                                    '追加する項目かチェックする
                                    If IsMakeThis(nRowCount, nIdx, 2) Then
                                        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                            'テンプレートファイルにコピー＆ペースト　解説
                                            CopyAndPaste_Word(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                        Else
                                            'テンプレートファイルにコピー＆ペースト　解説
                                            CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                        End If
                                    End If
                                End If

                                ' The count for the answer-and-explanation pass, restarted at 0 so
                                ' the copy routines see it from the first row again.
                                nCarRet = nCarRet + 1
                            End If
                        End If
                        '進捗バー更新
                        pbarShinchoku.Value = ((((nIdx + 1) * 100) / nRowCount) * 2 / 3) + 33
                    Next nIdx

                ' This layout gives each ticked part its own pass over all rows: questions, then
                ' answers, then explanations. A pass for an unticked part is skipped whole, and
                ' the bar stays at its previous value.
                Case rdoBetubetu.Checked
                    If chkInfoToi.Checked = True Then

                        'ここからデータの数分ループ　1件ごとに処理
                        nCarRet = 0

                        ' The bar rises from 0 to 33 in this pass. With 3 rows, (1*100/3)/3 is
                        ' about 11.1, so the bar reads 11, 22 and 33.
                        For nIdx = 0 To nRowCount - 1
                            '連続データの確認
                            ''ユニット大問モードの場合

                            bIsInUnitDaimon = False

                            ' Each of the three passes applies the repeat rule on its own, with
                            ' the same result for the same grid.
                            If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                                For nParIdx = 0 To nIdx - 1
                                    '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                    If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                        bIsInUnitDaimon = True
                                        Exit For
                                    End If
                                Next nParIdx
                            End If

                            '同じ大問を持つデータが有る場合出力しない
                            If bIsInUnitDaimon = False Then

                                'ドキュメントファイルパスを取得
                                strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                                'ドキュメントファイル存在チェック
                                If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                    ' An exit in any of the three passes ends the whole build,
                                    ' including the passes not yet run.
                                    Cursor.Current = cusorCurrent

                                    MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                    '終了前にプログレスバーを非表示にする
                                    pbarShinchoku.Value = 0

                                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                        Try
                                            objNewWP.Application.Quit(0)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    Else
                                        Try
                                            objNewWP.Quit(3)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    '情報をチェックする
                                    If chkInfoToi.Checked = True Then
                                        '追加する項目かチェックする
                                        If IsMakeThis(nRowCount, nIdx, 0) Then
                                            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                                'テンプレートファイルにコピー＆ペースト　問題
                                                CopyAndPaste_Word(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                            Else
                                                'テンプレートファイルにコピー＆ペースト　問題
                                                CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 0, nIdx, nCarRet, strMondaiID)
                                            End If
                                        End If
                                    End If

                                    ' Only the question pass uses this count; the answer and
                                    ' explanation passes keep their own.
                                    nCarRet = nCarRet + 1
                                End If
                            End If
                            '進捗バー更新
                            pbarShinchoku.Value = ((((nIdx + 1) * 100) / nRowCount) / 3)
                        Next nIdx
                    End If

                    If chkInfoAns.Checked = True Then
                        'ここからデータの数分ループ　1件ごとに処理
                        nCarRet = 0

                        ' The bar moves from 33 to 66 here. With 3 rows it reads 44, 55 and 66.
                        For nIdx = 0 To nRowCount - 1
                            '連続データの確認
                            ''ユニット大問モードの場合

                            bIsInUnitDaimon = False

                            ' Rows skipped here are the same ones skipped in the question pass.
                            If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                                For nParIdx = 0 To nIdx - 1
                                    '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                    If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                        bIsInUnitDaimon = True
                                        Exit For
                                    End If
                                Next nParIdx
                            End If

                            '同じ大問を持つデータが有る場合出力しない
                            If bIsInUnitDaimon = False Then

                                'ドキュメントファイルパスを取得
                                strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                                'ドキュメントファイル存在チェック
                                If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                    ' By this point questions may already be pasted; they are lost
                                    ' when the application quits.
                                    Cursor.Current = cusorCurrent

                                    MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                    '終了前にプログレスバーを非表示にする
                                    pbarShinchoku.Value = 0

                                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                        Try
                                            objNewWP.Application.Quit(0)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    Else
                                        Try
                                            objNewWP.Quit(3)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    '情報をチェックする
                                    If chkInfoAns.Checked = True Then
                                        '追加する項目かチェックする
                                        If IsMakeThis(nRowCount, nIdx, 1) Then
                                            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                                'テンプレートファイルにコピー＆ペースト　解答
                                                CopyAndPaste_Word(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                            Else
                                                'テンプレートファイルにコピー＆ペースト　解答
                                                CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 1, nIdx, nCarRet, strMondaiID)
                                            End If
                                        End If
                                    End If

                                    ' Restarted at 0 for this pass, so the answer pass numbers its
                                    ' rows from zero, not continuing from the question pass.
                                    nCarRet = nCarRet + 1
                                End If
                            End If
                            '進捗バー更新
                            pbarShinchoku.Value = ((((nIdx + 1) * 100) / nRowCount) / 3) + 33
                        Next nIdx
                    End If

                    If chkInfoExp.Checked = True Then
                        'ここからデータの数分ループ　1件ごとに処理
                        nCarRet = 0

                        ' The bar moves from 66 to about 99 here. With 3 rows, (3*100/3)/3 + 66 is
                        ' 99.33, shown as 99, and the final step below sets 100.
                        For nIdx = 0 To nRowCount - 1
                            '連続データの確認
                            ''ユニット大問モードの場合

                            bIsInUnitDaimon = False

                            If nIdx > 0 And pb_nIsDaimonCancel = 2 Then
                                For nParIdx = 0 To nIdx - 1
                                    '同じ大問を持つデータが有る場合ユニット大問モードを解除する
                                    If grdTestList.Item(nIdx, 11) = grdTestList.Item(nParIdx, 11) Then
                                        bIsInUnitDaimon = True
                                        Exit For
                                    End If
                                Next nParIdx
                            End If

                            '同じ大問を持つデータが有る場合出力しない
                            If bIsInUnitDaimon = False Then

                                'ドキュメントファイルパスを取得
                                strDocFilePath = GetDocFilePath(nIdx, strMondaiID)

                                'ドキュメントファイル存在チェック
                                If strDocFilePath = "" Or Dir(strDocFilePath, FileAttribute.Normal) = "" Then

                                    ' Same cleanup as the earlier passes; the pasted questions and
                                    ' answers are discarded.
                                    Cursor.Current = cusorCurrent

                                    MsgBox("ドキュメントファイルが存在しません", MsgBoxStyle.Exclamation, "エラー")

                                    '終了前にプログレスバーを非表示にする
                                    pbarShinchoku.Value = 0

                                    If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                                        Try
                                            objNewWP.Application.Quit(0)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    Else
                                        Try
                                            objNewWP.Quit(3)
                                        Catch ex As Exception
                                        End Try

                                        objNewWP = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    '情報をチェックする
                                    If chkInfoExp.Checked = True Then
                                        '追加する項目かチェックする
                                        If IsMakeThis(nRowCount, nIdx, 2) Then
                                            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                                                'テンプレートファイルにコピー＆ペースト　解説
                                                CopyAndPaste_Word(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                            Else
                                                'テンプレートファイルにコピー＆ペースト　解説
                                                CopyAndPaste_Ichitaro(strDocFilePath, objNewWP, 2, nIdx, nCarRet, strMondaiID)
                                            End If
                                        End If
                                    End If

                                    ' Advances for the explanation pass, whose count also started
                                    ' at 0.
                                    nCarRet = nCarRet + 1
                                End If
                            End If
                            '進捗バー更新
                            pbarShinchoku.Value = ((((nIdx + 1) * 100) / nRowCount) / 3) + 66
                        Next nIdx
                    End If
            End Select
            '進捗バー更新
            pbarShinchoku.Value = 100

            'ワード内の処理を終了する
            If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                Try
                    ' Moves the selection to the start of the document (6 is the Word story unit),
                    ' so the user sees the top. Errors while showing the document are swallowed,
                    ' so a display problem cannot reach the Catch and close the finished work.
                    objNewWP.Selection.HomeKey(6)

                    objNewWP.Visible = True
                    objNewWP.Activate()

                    SetForegroundWindow(objNewWP)

                Catch ex As Exception
                End Try

                ' Only the reference is released; the application stays open with the unsaved
                ' document. From here on the Catch finds Nothing and closes nothing.
                objNewWP = Nothing
            Else
                Try
                    ' Showing and activating the application are inside their own Try, as in the
                    ' Word branch, so a failure here leaves the document open instead of quitting.
                    objNewWP.TaroLibrary.JumpStart()
                    objNewWP.Visible = True
                    objNewWP.Activate()

                    SetForegroundWindow(objNewWP)

                Catch ex As Exception
                End Try

                objNewWP = Nothing
            End If
            pbarShinchoku.Value = 0


            'チェックされた場合は履歴テーブルにデータを保存
            If chkHistory.Checked Then
                ' An empty return means the history row was written; any other text is the error.
                ' This runs after the document has been handed over, so a failure here does not
                ' close it.
                strErrorMsg = AddHistoryTable(strErrTitle)

                Cursor.Current = cusorCurrent

                If strErrorMsg <> "" Then
                    MessageBox.Show("frmMakeTestWiz:btnMakeTest_Click：" & strErrorMsg & vbCrLf & strErrTitle, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The cursor was restored just above, so leaving early skips only the final
                    ' restore, which is no longer needed.
                    Exit Sub
                End If
            End If

        Catch excError As Exception
            ' The Catch closes an application that was started, also when opening the template
            ' failed, for either application.
            If objNewWP IsNot Nothing Then

                ' The application is known from pb_typSubject, not from the object, so the
                ' matching close codes are used. For Word, 0 closes the documents and quits
                ' without saving.
                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then

                    Try
                        objNewWP.Documents.Close(0)
                        objNewWP.Application.Quit(0)
                    Catch ex As Exception
                    End Try

                    objNewWP = Nothing
                Else
                    Try
                        objNewWP.Documents.Close(3)
                        objNewWP.Application.Quit(3)
                    Catch ex As Exception
                    End Try

                    objNewWP = Nothing
                End If
            End If
            Cursor.Current = cusorCurrent

            ' In a Catch, VB fills Err from the exception. 429 is the runtime error CreateObject
            ' raises when the named COM program cannot be created, so it is reported as a missing
            ' installation of the chosen application.
            If Err.Number = 429 Then
                If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
                    MsgBox("MS-Wordが正常にインストールされていません", MsgBoxStyle.Exclamation, "エラー")
                Else
                    MsgBox("一太郎が正常にインストールされていません", MsgBoxStyle.Exclamation, "エラー")
                End If
            Else
                ' Any other failure is shown with the method name, the error number and the
                ' description.
                MessageBox.Show("frmMakeTestWiz:btnMakeTest_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

        ' Reached after normal completion and after the Catch. The early exits restore the cursor
        ' themselves before leaving.
        Cursor.Current = cusorCurrent

    End Sub

End Class
