' Copies a region between two bookmarks of an Ichitaro document and pastes it with a heading.
' CopyAndPaste_Ichitaro opens the source document. It calls JumpRegionStart_Ichitaro and
' JumpRegionEnd_Ichitaro to mark a range between a start and an end bookmark, built from the mode
' and problem ID. It then clips that range and quits. Next it writes a part mark and test info at
' the spot JumpEnd moves to, and pastes. The form field pv_bIsUnitDaimon decides how bookmark
' names are built and whether the indent sequence runs.
Partial Public Class frmMakeTestWiz
    Inherits Form

#Region "宣言（Private変数）"

#End Region

    ''' <summary>
    ''' Mode 0, 1 and 2 pick question, answer or explanation bookmarks (prefixes a, b, c) and the
    ''' matching part mark arrays indexed by iCount. iRow picks the info text from
    ''' GetTestOutputInfo. Any exception is caught here: the source is closed if still open and a
    ''' message box is shown, so callers see no exception.
    ''' </summary>
    Private Sub CopyAndPaste_Ichitaro(ByVal sDoc As String, ByRef oWpApp As Object, _
                                      ByVal iMode As Integer, ByVal iRow As Integer, _
                                      ByVal iCount As Integer, ByVal sMondaiID As String)
        '2007 04/16 Mod Start
        Dim bDocumentsModalOpen As Boolean          'DocumentsクラスをモーダルOpenしたか?
        Dim bIsDaimon As Boolean                    '大問か否か?
        Dim bIsWakiran As Boolean                   '脇蘭か否か?

        ' The flags start false so the Catch block closes the document only when Open succeeded
        ' and Quit has not yet run.
        bDocumentsModalOpen = False
        bIsDaimon = False
        bIsWakiran = False

        Try
            With oWpApp.TaroLibrary
                '文章ファイルを開く
                oWpApp.Documents.Open(sDoc, , , , , , , 3)
                bDocumentsModalOpen = True

                'ジャンプ（開始）マーク挿入
                JumpRegionStart_Ichitaro(oWpApp, iMode, sMondaiID)

                '大問かを判別
                If iMode = 1 And pv_bIsUnitDaimon = False And Strings.Right(sMondaiID, 2) <> "00" Then
                    .RangeMode = 1
                    bIsDaimon = True
                End If

                '脇蘭かを判別
                If iMode = 2 And pv_bIsUnitDaimon = False And Strings.Right(sMondaiID, 2) <> "00" Then
                    .RangeMode = 1
                    bIsWakiran = True
                End If

                ' Ordinary body text uses range mode 2. The two flags can never both be set, since
                ' they need different iMode values.
                If bIsDaimon = False And bIsWakiran = False Then        '大問でない、脇蘭でない本文時のみ
                    .RangeMode = 2
                End If
                ' The range is anchored at the start bookmark reached by JumpRegionStart_Ichitaro
                ' and is closed after the jump to the end bookmark.
                .RangeStart()

                'ジャンプ（終了）マーク以降移動
                JumpRegionEnd_Ichitaro(oWpApp, iMode, sMondaiID)

                ' For body text the end moves back one character before the range is closed, so
                ' the character at the end bookmark position is left out.
                If bIsDaimon = False And bIsWakiran = False Then        '大問でない、脇蘭でない本文時のみ
                    .PreviousCharacter(1)                                         '一文字戻る
                End If
                .RangeEnd()                                               '範囲終了
                ' Clip captures the range before Quit. Paste below inserts that text, and the
                ' clipboard is reset only after the paste.
                .Clip()
                .Quit()                                                   '一太郎操作を終了
                ' Cleared right after Quit so a later failure does not call Documents.Close on the
                ' ended document.
                bDocumentsModalOpen = False

                'ジャンプ（終了）マーク直下にペースト
                .JumpEnd()
                ' The part mark is written in 14 point bold MS Gothic, and the info line that
                ' follows drops to 11 point.
                .InputFont("ＭＳ ゴシック")                              'フォントの設定
                .InputSizePoint(14)                                            '入力する文字のフォントサイズ（ポイント）の設定

                .InputBold()                                                  'フォントを太字に設定

                ' Subject code "J" uses the J-suffixed mark arrays and any other code uses the
                ' plain arrays. An iMode outside 0 to 2 inserts no mark.
                Select Case iMode
                    Case 0
                        If mdlCommon.pb_typSubject.sSubjectCode = "J" Then      'J(日本語)
                            .Insert(pv_sPartMarkDocJ(iCount), 0)            '2009 12/01 Chg
                        Else                        '!J(その他)
                            .Insert(pv_sPartMarkDoc(iCount), 0)
                        End If
                    Case 1
                        If mdlCommon.pb_typSubject.sSubjectCode = "J" Then      'J(日本語)
                            .Insert(pv_sPartMarkAnsJ(iCount), 0)            '2009 12/01 Chg
                        Else                        '!J(その他)
                            .Insert(pv_sPartMarkAns(iCount), 0)
                        End If
                    Case 2
                        If mdlCommon.pb_typSubject.sSubjectCode = "J" Then      'J(日本語)
                            .Insert(pv_sPartMarkExpJ(iCount), 0)            '2009 12/01 Chg
                        Else                        '!J(その他)
                            .Insert(pv_sPartMarkExp(iCount), 0)
                        End If
                End Select

                .InputFont("ＭＳ ゴシック")                              'フォントの設定
                .InputSizePoint(11)                                            '入力する文字のフォントサイズ（ポイント）の設定
                .InputBold()

                .Insert(GetTestOutputInfo(iRow), 0)
                .InputCharacter()
                .InsertReturn()

                ' Question mode gets one extra blank line between the info line and the pasted
                ' text.
                If iMode = 0 Then
                    .InsertReturn()
                End If

                .Paste()

                ' For 大問 and 脇蘭 the pasted text is followed by five IndentControl(1) calls and a
                ' return, then five IndentControl(2) calls and another return. Both cases run the
                ' same sequence.
                If bIsDaimon = True Then
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .InsertReturn()
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .InsertReturn()
                End If

                If bIsWakiran = True Then
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .IndentControl(1)
                    .InsertReturn()
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .IndentControl(2)
                    .InsertReturn()
                End If

                'ジャンプ（開始）へ移動
                .JumpStart()

                ' Replaces the clipboard contents with an empty object, so the clipped text does
                ' not stay there after the paste.
                Clipboard.SetDataObject(New Object())            'クリップボード初期化
            End With

        Catch exp As Exception
            If bDocumentsModalOpen Then                                         'モーダルで開いていたら閉じる
                oWpApp.Documents.Close(3)
            End If
            ' Err.Number and Err.Description report the caught exception through the Err object
            ' that Visual Basic fills when an exception is caught.
            MessageBox.Show("frmMakeTestWiz:CopyAndPaste_Ichitaro：" & Err.Number & vbCrLf & _
                            Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'ジャンプ開始
    Private Sub JumpRegionStart_Ichitaro(ByRef oWpApp As Object, ByVal iMode As Integer, ByVal sMondaiID As String)
        ' Builds the start bookmark name: a, b or c for mode 0, 1 or 2, then the ID part, then
        ' "a". Unit mode keeps only the first character of sMondaiID plus "0000", so "10203" in
        ' mode 1 gives "b10000a". Otherwise the whole ID is used, giving "b10203a". Other iMode
        ' values jump nowhere.
        Select Case iMode
            Case 0
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.TaroLibrary.JumpBookmark("a" & Strings.Left(sMondaiID, 1) & "0000" & "a")
                Else    '-->OK: 問題別
                    oWpApp.TaroLibrary.JumpBookmark("a" & sMondaiID & "a")
                End If
            Case 1
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.TaroLibrary.JumpBookmark("b" & Strings.Left(sMondaiID, 1) & "0000" & "a")
                Else    '-->OK: 問題別
                    oWpApp.TaroLibrary.JumpBookmark("b" & sMondaiID & "a")
                End If
            Case 2
                If pv_bIsUnitDaimon Then    '-->OK: 単位別
                    oWpApp.TaroLibrary.JumpBookmark("c" & Strings.Left(sMondaiID, 1) & "0000" & "a")
                Else    '-->OK: 問題別
                    oWpApp.TaroLibrary.JumpBookmark("c" & sMondaiID & "a")
                End If
        End Select
    End Sub

#Region "スタイル使用時・解答作成時にジャンプさせる"
    '**********************************************************
    ' 機能 : Ichitaro ブックマークジャンプ処理
    '**********************************************************
    Private Sub JumpRegionEnd_Ichitaro(ByRef oWpApp As Object, ByVal iMode As Integer, ByVal sMondaiID As String)

        ' Mirrors JumpRegionStart_Ichitaro with suffix "b". ID "10203" in mode 0 jumps to
        ' "a10203b", or to "a10000b" in unit mode; the start and end names differ only in that
        ' last letter.
        Select Case iMode
            Case 0      '問題
                If pv_bIsUnitDaimon = True Then
                    oWpApp.TaroLibrary.JumpBookmark("a" & Strings.Left(sMondaiID, 1) & "0000b")
                Else
                    oWpApp.TaroLibrary.JumpBookmark("a" & sMondaiID & "b")
                End If
            Case 1      '解答
                If pv_bIsUnitDaimon = True Then
                    oWpApp.TaroLibrary.JumpBookmark("b" & Strings.Left(sMondaiID, 1) & "0000b")
                Else
                    oWpApp.TaroLibrary.JumpBookmark("b" & sMondaiID & "b")
                End If
            Case 2      '解説
                If pv_bIsUnitDaimon = True Then
                    oWpApp.TaroLibrary.JumpBookmark("c" & Strings.Left(sMondaiID, 1) & "0000b")
                Else
                    oWpApp.TaroLibrary.JumpBookmark("c" & sMondaiID & "b")
                End If
        End Select


    End Sub
#End Region

End Class
