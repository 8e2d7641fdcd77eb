Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------
    '　機能：音源ファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFileSound(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        ' When bOpen is False, nothing is launched and no message is shown. The result only
        ' reports whether the file exists.
        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            '科目音源ファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO)
            ' The year folder is the first four characters. A value shorter than four throws, and
            ' the outer Catch reports it.
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' The sound path never checks for "N" and always uses the subject code folder.
            sFilePath = pb_typSubject.sTestDocDir & "\VOICE\" & pb_typSubject.sSubjectCodeSub
            sFilePath &= "\" & sStartDate & "\" & sFileName & ".mp3"
            '（音源ファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                blnRtn = False
                If bOpen Then
                    ' The saved cursor is restored before each message box so the wait cursor is
                    ' not shown while the dialog waits.
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く

                If bOpen Then
                    Try
                        ' This opens the file through its shell association. It throws when no
                        ' application is registered for .mp3.
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        blnRtn = False

                        System.Windows.Forms.Cursor.Current = crs
                        MsgBox("mp3ファイルを再生できるプレーヤーがインストールされていません", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "エラー")

                    End Try
                End If
            End If

        Catch ex As Exception

            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            ' Err is filled from the caught exception, so the number and description are the ones
            ' for this failure.
            MessageBox.Show("frmMain:OpenFileSound：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' The cursor is restored on every path. Setting it again after an earlier restore has no
        ' further effect.
        System.Windows.Forms.Cursor.Current = crs

        OpenFileSound = blnRtn

    End Function

    '------------------------------------------------------------------------------------
    '　機能：PDFファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFilePDF(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            'PDFファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            ' Only the first six characters form the PDF name, so a cell value shorter than six
            ' characters throws here and the outer Catch returns False.
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO).Substring(0, 6)
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' A fifth character of "N" selects the shared PDF\N folder instead of the subject code
            ' folder. For example, "2012N1" gives PDF\N\2012\2012N10.pdf.
            If Not "N" = sFileName.Substring(4, 1) Then
                sFilePath = pb_typSubject.sTestDocDir & "\PDF\" & pb_typSubject.sSubjectCodeSub
            Else
                sFilePath = pb_typSubject.sTestDocDir & "\PDF\N"
            End If

            ' "0" is always appended after the six-character prefix, so the PDF name is seven
            ' characters plus ".pdf".
            sFilePath &= "\" & sStartDate & "\" & sFileName & "0.pdf"
            '（PDFファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                blnRtn = False
                If bOpen Then
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く

                If bOpen Then
                    Try
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        blnRtn = False

                        System.Windows.Forms.Cursor.Current = crs
                        MsgBox("Acrobat Readerがインストールされていません", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "エラー")

                    End Try
                End If
            End If

        Catch ex As Exception

            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFilePDF：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        System.Windows.Forms.Cursor.Current = crs

        OpenFilePDF = blnRtn

    End Function

    '------------------------------------------------------------------------------------
    '　機能：テキストファイルを開く処理
    '　引数：ByVal
    '　戻値：True  - 成功
    '　　　：False - 失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Private Function OpenFileTXT(ByRef grdData As DataGridExLib.clsDataGridEx, Optional ByVal bOpen As Boolean = True) As Boolean

        Dim intCurRowNo As Integer
        Dim blnRtn As Boolean = True ' 戻り値
        Dim crs As System.Windows.Forms.Cursor

        crs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            '選択されたセルの行位置を取得
            intCurRowNo = grdData.CurrentCell.RowNumber

            ' 「テキストファイル」を開く場合
            ' テキストファイル名を取得
            Dim sStartDate As String
            Dim sFileName As String
            sFileName = GetStringFromDataGrid(grdData, intCurRowNo, GRDCOL_DAIMONNO)
            sStartDate = sFileName.Substring(0, 4)

            Dim sFilePath As String
            ' Here the full cell value is used, so a value shorter than five characters throws on
            ' this check, unlike the PDF path.
            If Not "N" = sFileName.Substring(4, 1) Then
                sFilePath = pb_typSubject.sTestDocDir & "\TXT\" & pb_typSubject.sSubjectCodeSub
            Else
                sFilePath = pb_typSubject.sTestDocDir & "\TXT\N"
            End If

            sFilePath &= "\" & sStartDate & "\" & sFileName & ".txt"
            '（テキストファイルの存在をチェック）
            If Not System.IO.File.Exists(sFilePath) Then
                blnRtn = False
                If bOpen Then
                    System.Windows.Forms.Cursor.Current = crs
                    MsgBox("指定されたファイルは存在しません" & vbCrLf & "ファイル名：" & sFilePath, _
                    MsgBoxStyle.Exclamation, "エラー")
                End If
            Else

                ' 外部関数を起動し、コンテンツを開く
                If bOpen Then
                    Try
                        ' If no application can open the text file, the error is ignored and the
                        ' function still returns True.
                        System.Diagnostics.Process.Start(sFilePath)
                    Catch ex As Exception
                        'テキストファイルの場合、アプリがインストールされていない
                        ' 発生した場合、処理はスキップ。（エラーにしない）
                    End Try
                End If
            End If

        Catch ex As Exception

            blnRtn = False

            System.Windows.Forms.Cursor.Current = crs
            MessageBox.Show("frmMain:OpenFileTXT：" & Err.Number & vbCrLf & _
                    Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        System.Windows.Forms.Cursor.Current = crs

        OpenFileTXT = blnRtn

    End Function

End Class
