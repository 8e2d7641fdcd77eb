Option Explicit On

Imports System.Management
Imports System.Drawing.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '********************************************************************************
    '   システム情報を取得する
    '********************************************************************************
    Private Sub MenuHSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHSystemInfo.Click
        '確認
        If DialogResult.Cancel = MessageBox.Show("システム情報を取得しますか？" + ControlChars.CrLf + ControlChars.CrLf + _
                "プログラムの動作に問題がある場合、システム情報をサポートに送ることにより問題解決の役に立つ場合があります。", "確認", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) Then
            Exit Sub
        End If

        ' The inner Catch handles any failure while building the report. This outer one only
        ' catches what that handler itself throws.
        Try
            Try
                Dim sPath As String
                ' The report has a fixed name on the desktop, so each run overwrites the previous
                ' report.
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
                os = System.Environment.OSVersion
                Dim sLine As String
                sLine = "■OS" & ControlChars.CrLf
                sLine = sLine + os.VersionString + ControlChars.CrLf + ControlChars.CrLf
                ' Every section after the date reopens the report with append True, so sections
                ' stay in order. Only the date write starts the file over.
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

                Dim sExec As String
#If Not Debug Then
                'Windows Update
                sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getdnfwv.cmd"
                ' Each script gets the same report path after >>. The preceding Using block has
                ' already closed the file, so the script and this method never hold it open
                ' together.
                Dim p As Process = System.Diagnostics.Process.Start(New ProcessStartInfo(sExec, ">> """ + sPath + """") With {.WindowStyle = ProcessWindowStyle.Hidden})
                ' Waiting for the script to exit keeps its output ahead of the next section and
                ' stops two writers from using the file at once.
                p.WaitForExit()

                'Internet Explorer
                sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getiev.cmd"
                p = System.Diagnostics.Process.Start(New ProcessStartInfo(sExec, ">> """ + sPath + """") With {.WindowStyle = ProcessWindowStyle.Hidden})
                p.WaitForExit()
#End If

                'Word
                Dim objWord As Object
                sLine = "■Word" & ControlChars.CrLf
                Try
                    ' Word is late-bound through CreateObject, so Version and Build are resolved
                    ' at run time. Any exception here is reported as not installed, not only a
                    ' missing Word.
                    objWord = CreateObject("Word.Application")
                    sLine = sLine + "Version:" + objWord.Version.ToString + ControlChars.CrLf
                    sLine = sLine + "Build:" + objWord.Build.ToString + ControlChars.CrLf
                    ' Quit closes the Word instance that CreateObject started.
                    objWord.Quit() '終了
                Catch
                    '見つからなかった時は何もしない
                    sLine = sLine + "未インストール" & ControlChars.CrLf
                End Try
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
                ' One block is written for each processor the query returns. If it returns none,
                ' only the heading is written.
                For Each objItem In objSearcher.Get()
                    ' & is used rather than + because the WMI values are Objects. With a numeric
                    ' value, + would try to add the number to the text and fail. & treats a
                    ' missing value as empty text.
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
                ' Each memory value is written as a raw byte count.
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
                ' GetDrives also lists drives that hold no media. Reading format, label or size
                ' from such a drive throws, so only ready drives are queried.
                di = System.IO.DriveInfo.GetDrives()
                Dim objDrive As System.IO.DriveInfo
                For Each objDrive In di
                    sLine = sLine + objDrive.Name
                    If objDrive.IsReady Then
                        ' A drive is rebuilt from the first letter of its name; for example, "C:\"
                        ' becomes "C". cdi is an Object, so its sizes are read late-bound and
                        ' joined with &.
                        cdi = New System.IO.DriveInfo(objDrive.Name.Substring(0, 1))
                        sLine &= vbTab + objDrive.DriveFormat + vbTab + objDrive.DriveType.ToString + vbTab + objDrive.VolumeLabel + vbTab + _
                                "容量:" & cdi.TotalSize & vbTab & "空き容量:" & cdi.TotalFreeSpace & vbTab & "ユーザの空き容量:" & cdi.AvailableFreeSpace
                    Else
                        sLine = sLine + vbTab + "Not Ready"
                    End If
                    sLine = sLine + ControlChars.CrLf
                Next
                ' A blank line closes the disk section, the same way every other section ends.
                sLine += ControlChars.CrLf
                Using sw As New System.IO.StreamWriter(sPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw.Write(sLine)
                End Using

#If Not Debug Then
                'Registory
                If pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP Then
                    ' Windows XP gets its own registry script. Every other platform uses
                    ' getreg.cmd.
                    sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getregxp.cmd"
                Else
                    sExec = pb_typSubject.sInstallDir + GetAppendSeparator(pb_typSubject.sInstallDir) + "getreg.cmd"
                End If
                Dim workProcess As Process = System.Diagnostics.Process.Start(sExec, ">> """ + sPath + """")
                workProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                workProcess.WaitForExit()
#End If

                'カーソルを元に戻す
                Me.Cursor = Cursors.Default

                ' Lets the cursor change get processed before focus moves and the modal message
                ' box opens.
                Application.DoEvents()

                '現在実行中のフォームにフォーカスを移す
                Me.Focus()
                ' Lets the focus change get processed before the message box takes over.
                Application.DoEvents()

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
            ' Err.Number and Err.Description are filled in from the exception caught here.
            MessageBox.Show("(MenuHSystemInfo_Click)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try

    End Sub

    '********************************************************************************
    ' Purpose   :結果グリッド内で複数選択されているレコードを単一選択に変更する関数[16b]
    ' 
    ' Inputs    :None
    ' 
    ' Outputs   :True or False
    '********************************************************************************
    Private Function IsMultiSelectedResult() As Boolean
        ' False is also the result when an exception is caught, after the error message is shown.
        IsMultiSelectedResult = False

        Try
            With grdResult
                .SuspendLayout()
                ' The current cell is saved first and set back on every normal return path, so the
                ' caller sees the same current cell.
                Dim rowIndex As Object = CType(.CurrentCell.RowNumber, Object)
                Dim colIndex As Object = CType(.CurrentCell.ColumnNumber, Object)
                ' The row count comes from the binding context of the grid's data source and
                ' member. With zero records no loop runs and the result is False.
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                ' This returns True as soon as any two rows are selected. For example, with rows 2
                ' and 5 selected, it stops at itr = 2, itr2 = 5.
                For itr As Integer = 0 To recordQty - 1
                    If .IsSelected(itr) Then
                        For itr2 As Integer = itr + 1 To recordQty - 1
                            If .IsSelected(itr2) Then
                                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                                .ResumeLayout()
                                IsMultiSelectedResult = True
                                Exit Function
                            End If
                        Next itr2
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsMultiSelectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Same check as IsMultiSelectedResult, run against grdWel.
    ''' </summary>
    Private Function IsMultiSelectedTray() As Boolean
        IsMultiSelectedTray = False

        Try
            With grdWel
                .SuspendLayout()
                Dim rowIndex As Object = CType(.CurrentCell.RowNumber, Object)
                Dim colIndex As Object = CType(.CurrentCell.ColumnNumber, Object)
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                For itr As Integer = 0 To recordQty - 1
                    If .IsSelected(itr) Then
                        For itr2 As Integer = itr + 1 To recordQty - 1
                            If .IsSelected(itr2) Then
                                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                                .ResumeLayout()
                                IsMultiSelectedTray = True
                                Exit Function
                            End If
                        Next itr2
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsMultiSelectedTray)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' True when any row other than iRowIndex is selected; the selection state of iRowIndex itself
    ''' is ignored.
    ''' </summary>
    Private Function IsOtherSelectedResult(ByVal iRowIndex As Integer) As Boolean
        IsOtherSelectedResult = False

        Try
            With grdResult
                .SuspendLayout()
                Dim rowIndex As Object = CType(.CurrentCell.RowNumber, Object)
                Dim colIndex As Object = CType(.CurrentCell.ColumnNumber, Object)
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                ' The two loops together skip exactly iRowIndex. For example, with iRowIndex = 3
                ' and six records, rows 0–2 and 4–5 are checked.
                For itr As Integer = 0 To iRowIndex - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next itr

                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Same check as IsOtherSelectedResult, run against grdWel.
    ''' </summary>
    Private Function IsOtherSelectedTray(ByVal iRowIndex As Integer) As Boolean
        IsOtherSelectedTray = False

        Try
            With grdWel
                .SuspendLayout()
                Dim rowIndex As Object = CType(.CurrentCell.RowNumber, Object)
                Dim colIndex As Object = CType(.CurrentCell.ColumnNumber, Object)
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                For itr As Integer = 0 To iRowIndex - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next itr

                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    If .IsSelected(itr) Then
                        .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedTray)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Function

    '********************************************************************************
    ' Purpose   :結果グリッド内の選択レコードを単一選択に変更する[16b]
    ' 
    ' Inputs    :None
    ' 
    ' Outputs   :None
    '********************************************************************************
    Private Sub UnselectedResult(ByVal iRowIndex As Integer)
        Try
            With grdResult
                .SuspendLayout()
                Dim rowIndex As Object = CType(.CurrentCell.RowNumber, Object)
                Dim colIndex As Object = CType(.CurrentCell.ColumnNumber, Object)
                Dim recordQty As Integer = .BindingContext(.DataSource, .DataMember).Count

                ' Every row except iRowIndex is unselected. Row iRowIndex keeps whatever state it
                ' had and is not selected here.
                For itr As Integer = 0 To iRowIndex - 1
                    .UnSelect(itr)
                Next itr

                For itr As Integer = iRowIndex + 1 To recordQty - 1
                    .UnSelect(itr)
                Next itr

                .CurrentCell = New DataGridCell(CType(rowIndex, Integer), CType(colIndex, Integer))
                .ResumeLayout()
            End With
        Catch ex As Exception
            MessageBox.Show("(UnselectedResult)" & "エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, _
                            "エラー")
        End Try
    End Sub

    Private Sub btnShowWpAppAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpAppAns.Click
        ' Focus moves to txtDummy and pending messages are processed before the menu command runs,
        ' so no input control keeps focus during it.
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        ' The button runs the menu item's handler, so the button and the menu share one code path.
        Me.MenuEEditAns.PerformClick()

    End Sub

    Private Sub btnShowWpAppExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowWpAppExp.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEEditExp.PerformClick()

    End Sub

    Private Sub btnShowInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowInfo.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEEditInfo.PerformClick()

    End Sub

    Private Sub btnSizeKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSizeKaniHyouji.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        Me.MenuEMaxMin.PerformClick()

    End Sub

    '罫外表示編集可否ボタンクリック時

    Private Sub btnLockKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockKaniHyouji.Click
        ' Focus leaves the field before its ReadOnly flag changes.
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        With Me.btnLockKaniHyouji
            ' The text box's ReadOnly flag is the only state being toggled. Image 1 with a light
            ' yellow background marks the field as editable; image 0 with white marks it
            ' read-only. imgLockText must therefore hold at least two images.
            If Me.txtKaniHyouji.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockKaniHyouji, TIPS_BTNUNLOCK)
                Me.txtKaniHyouji.BackColor = Color.LightYellow
                Me.txtKaniHyouji.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockKaniHyouji, TIPS_BTNLOCK)
                Me.txtKaniHyouji.BackColor = Color.White
                Me.txtKaniHyouji.ReadOnly = True
            End If
        End With
    End Sub

    '備考編集可否ボタンクリック時
    Private Sub btnLockBikou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockBikou.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()

        PlaySound("Type.wav")

        With Me.btnLockBikou
            ' Same toggle as for txtKaniHyouji, applied to txtBikou.
            If Me.txtBikou.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockBikou, TIPS_BTNUNLOCK)
                Me.txtBikou.BackColor = Color.LightYellow
                Me.txtBikou.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockBikou, TIPS_BTNLOCK)
                Me.txtBikou.BackColor = Color.White
                Me.txtBikou.ReadOnly = True
            End If
        End With
    End Sub

    'メモ編集可否ボタンクリック時
    Private Sub btnLockMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockMemo.Click

        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
        PlaySound("Type.wav")

        With Me.btnLockMemo
            ' Same toggle as for txtKaniHyouji, applied to txtMemo.
            If Me.txtMemo.ReadOnly Then
                .BackgroundImage = Me.imgLockText.Images(1)
                Me.ToolTip.SetToolTip(Me.btnLockMemo, TIPS_BTNUNLOCK)
                Me.txtMemo.BackColor = Color.LightYellow
                Me.txtMemo.ReadOnly = False
            Else
                .BackgroundImage = Me.imgLockText.Images(0)
                Me.ToolTip.SetToolTip(Me.btnLockMemo, TIPS_BTNLOCK)
                Me.txtMemo.BackColor = Color.White
                Me.txtMemo.ReadOnly = True
            End If
        End With
    End Sub


    ''' <summary>
    ''' Clicking the tab only moves focus to txtDummy.
    ''' </summary>
    Private Sub TabCtrPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCtrPreview.Click
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
    End Sub

    Private Sub btnInpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpHistry.Click
        ' The button plays its sound and then runs the history import menu item, so both paths
        ' share one handler.
        PlaySound("Click4.wav")
        MenuTHistoryImp.PerformClick()
    End Sub

    Private Sub btnExpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpHistry.Click
        ' The button plays its sound and then runs the history export menu item.
        PlaySound("Click4.wav")
        MenuTHistoryExp.PerformClick()
    End Sub
End Class
