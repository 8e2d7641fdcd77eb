' Starts the application. It records which Windows version is running, requires a command-line
' subject, and uses a named global mutex so that only one instance shows the main form. The
' platform is recorded first, and the subject is checked before the mutex is created. The mutex is
' released and closed only after Application.Run returns. Each failure path shows a critical
' message box and returns without opening the form.
Imports System.Threading
Imports System.Windows.Forms

Public Class clsBoot

    ''' <summary>
    ''' Shared so the named mutex stays open while the form runs.
    ''' </summary>
    Private Shared mutexObject As Mutex
    <STAThread()> _
    Public Shared Sub main()
        '---------------------------------------------------------
        '1.プラットホームをカレントスレッドにセット
        '---------------------------------------------------------
        'Operatingsystemを得る
        Dim clsOS As System.OperatingSystem = System.Environment.OSVersion

        ' This default is kept when no case below matches, for example Win32NT version 6.2 or any
        ' Win32Windows major version other than 4.
        pb_enumWindowsPlatformID = WindowsPlatformID.OTHER

        '
        Select Case clsOS.Platform
            Case System.PlatformID.Win32Windows       'Windows95/98/ME
                '
                If clsOS.Version.Major = 4 Then
                    ' Minor versions 0, 10 and 90 map to the three 9x releases, and any other
                    ' minor version leaves the default.
                    Select Case clsOS.Version.Minor
                        Case 0
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_95
                        Case 10
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_98
                        Case 90
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_ME
                    End Select

                End If

            Case System.PlatformID.Win32NT            'Windows NT/2000/XP
                '
                If clsOS.Version.Major = 4 Then
                    pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_NT4
                ElseIf clsOS.Version.Major = 5 Then
                    '
                    Select Case clsOS.Version.Minor
                        Case 0
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_2000
                        Case 1
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP
                        Case 2
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_SERVER2003
                    End Select
                ElseIf clsOS.Version.Major = 6 Then
                    Select Case clsOS.Version.Minor
                        Case 0
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_VISTA
                        Case 1
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_7
                    End Select
                End If

        End Select
        '---------------------------------------------------------
        '2.コマンドラインオプション
        '---------------------------------------------------------
        Dim strOptionSubject As String = ""
        ' When this returns False, the program stops with a usage message that lists subject
        ' numbers 1 to 5; strOptionSubject is later stored in the form's Tag.
        Dim bl_Result As Boolean = InitSubject(strOptionSubject)
        If bl_Result = False Then

            MsgBox("センターTen2012社会[日本史／世界史／現代社会／政治・経済／倫理]の起動にはコマンドライン引数が必要です。" _
                   & vbCrLf _
                   & vbCrLf _
                   & "CT2012Z1 1 → 日本史" _
                   & vbCrLf _
                   & "CT2012Z1 2 → 世界史" _
                   & vbCrLf _
                   & "CT2012Z1 3 → 現代社会" _
                   & vbCrLf _
                   & "CT2012Z1 4 → 政治経済" _
                   & vbCrLf _
                   & "CT2012Z1 5 → 倫理" _
                   & vbCrLf, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "エラー")
            Exit Sub

        End If
        '---------------------------------------------------------
        '3.mutextObject
        '---------------------------------------------------------
        Dim mutexName As String = "Global\CT2012Z1"

        Try
            ' The Global prefix makes the name visible across sessions, and initiallyOwned False
            ' means ownership is taken only by WaitOne below.
            mutexObject = New Mutex(False, mutexName)

        Catch ex As Exception When TypeOf ex Is ApplicationException OrElse TypeOf ex Is UnauthorizedAccessException
            'ミューテックスオブジェクトをすでに使っている場合
            MsgBox("センターTen2012日本史／世界史／現代社会／政治・経済／倫理は２つ同時には起動できません。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "エラー")

            Exit Sub

        End Try
        '---------------------------------------------------------
        '4.
        '---------------------------------------------------------
        If mutexObject.WaitOne(0, False) Then
            ' Reached only when WaitOne with a zero timeout acquires the mutex at once, so a
            ' second instance falls to the Else branch instead.
            Dim objMain As New frmMain

            'コマンドラインのSubjectをTagにセット
            objMain.Tag = strOptionSubject

            '起動中に表示しない
            objMain.Visible = False

            'Application.Runで起動するとき
            Application.EnableVisualStyles()
            ' Blocks until the main form closes and its message loop ends.
            Application.Run(objMain)
            objMain.Close()
            objMain = Nothing

            ' Released on the same thread that acquired it, because ReleaseMutex requires the
            ' caller to own the mutex.
            mutexObject.ReleaseMutex()
        Else

            MsgBox("センターTen2012日本史／世界史／現代社会／政治・経済／倫理は２つ同時には起動できません。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "エラー")

            '複数起動の場合
            Exit Sub

        End If

        ' Reached only on the path that ran the form, because the Else branch exits first.
        mutexObject.Close()

    End Sub
End Class
