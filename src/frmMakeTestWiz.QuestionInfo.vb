' Builds the file path of each question document, asks the user whether to process a part of the
' test, and composes a one-line summary of a question for output. Each routine reads the question
' from a row of grdTestList by fixed column index: 10 is MondaiID, 11 is DaimonNo, 0 to 8 hold
' display fields and 13 holds the search condition. Settings in pb_typSubject choose the
' word-processor folder, whether the user is prompted, and which summary parts appear.
' GetTestOutputInfo calls GetOutputInfoETC, which reads ExtraMemo from the database for the same
' row.
Imports System.Data.OleDb

Partial Public Class frmMakeTestWiz
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the document path for the row and hands back its MondaiID through sMondaiID. The
    ''' first four characters of DaimonNo name the subfolder, and a fifth character of "N" selects
    ''' the shared N folder instead of the sSubjectCodeSub folder. For example, DaimonNo "1234N7"
    ''' with Word gives sTestDocDir\WORD\N\1234\1234N7.doc. A DaimonNo shorter than five characters
    ''' makes Substring throw, and nothing here catches it.
    ''' </summary>
    Private Function GetDocFilePath(ByVal iRow As Integer, ByRef sMondaiID As String) As String
        Dim sRet As String = ""
        Dim sDaimonNo As String = mdlCommon.GetStringFromDataGrid(Me.grdTestList, iRow, 11)     '11 = DaimonNo
        Dim sSubFolder As String = sDaimonNo.Substring(0, 4)
        sMondaiID = mdlCommon.GetStringFromDataGrid(Me.grdTestList, iRow, 10)     '10 = MondaiID

        ' The match is case-insensitive, and any other sWpApp value falls through to the Ichitaro
        ' .jtd branch.
        If pb_typSubject.sWpApp.ToLower = "Word".ToLower Then
            If "N" <> sDaimonNo.Substring(4, 1) Then
                sRet = pb_typSubject.sTestDocDir & "\WORD\" & pb_typSubject.sSubjectCodeSub & "\" & sSubFolder & "\" & sDaimonNo & ".doc"
            Else
                sRet = pb_typSubject.sTestDocDir & "\WORD\N\" & sSubFolder & "\" & sDaimonNo & ".doc"
            End If
        Else
            If "N" <> sDaimonNo.Substring(4, 1) Then
                sRet = pb_typSubject.sTestDocDir & "\ICHITARO\" & pb_typSubject.sSubjectCodeSub & "\" & sSubFolder & "\" & sDaimonNo & ".jtd"
            Else
                sRet = pb_typSubject.sTestDocDir & "\ICHITARO\N\" & sSubFolder & "\" & sDaimonNo & ".jtd"
            End If
        End If

        Return sRet
    End Function

    ''' <summary>
    ''' Returns True without prompting when sTestMakeOption is "auto" in any letter case. Otherwise
    ''' it asks "全iTotal問中、&lt;label&gt;を処理します", and True survives only if the user presses OK,
    ''' because each early Exit Function keeps the value set on entry.
    ''' </summary>
    Private Function IsMakeThis(ByVal iTotal As Integer, ByVal iCount As Integer, ByVal iMode As Integer) As Boolean
        Dim sMsg As String = ""

        IsMakeThis = True
        Try
            If "auto" = pb_typSubject.sTestMakeOption.ToLower Then
                Exit Function
            End If

            ' Modes 0, 1 and 2 take the label from the doc, answer and explanation arrays, and any
            ' other mode leaves the label empty.
            Select Case iMode
                Case 0
                    sMsg = pv_sPartMarkDoc(iCount)
                Case 1
                    sMsg = pv_sPartMarkAns(iCount)
                Case 2
                    sMsg = pv_sPartMarkExp(iCount)
            End Select

            If MsgBoxResult.Ok = MsgBox("全" & iTotal & "問中、" & sMsg & "を処理します", MsgBoxStyle.OkCancel, "確認") Then
                Exit Function
            End If

        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:IsMakeThis：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This is reached on Cancel or after an exception, so both count as "do not make this".
        IsMakeThis = False
    End Function

    ''' <summary>
    ''' Each character of sTestOutputInfo from index 3 to 10 that is "1" adds one segment, in that
    ''' fixed order. For example, "00011000000" gives "&lt;DaimonNo&gt; DaimonNoSub ". If the string
    ''' is shorter than the index being read, Substring throws, the error is shown, and the segments
    ''' built so far are returned.
    ''' </summary>
    Private Function GetTestOutputInfo(ByVal iCount As Integer) As String
        Dim sRet As String = ""
        Dim sInfoETC As String
        Dim sOutputInfo As String

        Try
            sRet = ""
            sOutputInfo = pb_typSubject.sTestOutputInfo
            If "1" = sOutputInfo.Substring(3, 1) Then     '会員情報
                sRet &= "<" & Me.grdTestList.Item(iCount, 11) & "> "     '11=DaimonNo
            End If
            If "1" = sOutputInfo.Substring(4, 1) Then     '大問番号
                sRet &= Me.grdTestList.Item(iCount, 0) & " "     '0=DaimonNoSub
            End If
            If "1" = sOutputInfo.Substring(5, 1) Then     '問題番号
                sRet &= Me.grdTestList.Item(iCount, 1) & " "     '1=MondaiNo
            End If
            If "1" = sOutputInfo.Substring(6, 1) Then     '項目
                sRet &= Me.grdTestList.Item(iCount, 3) & " "     '3=Item
            End If
            If "1" = sOutputInfo.Substring(7, 1) Then     'メモ
                sRet &= "[メモ]"
                If "" <> Trim(Me.grdTestList.Item(iCount, 2)) Then     '2=Memo
                    sRet &= Me.grdTestList.Item(iCount, 2) & " "     '2=Memo
                Else
                    sRet &= "なし "
                End If
            End If
            If "1" = sOutputInfo.Substring(8, 1) Then     '検索条件
                sRet &= "[検索条件]"
                sRet &= Me.grdTestList.Item(iCount, 13) & " "     '13=SearchCondition
            End If
            ' Non-blank values from columns 4 to 8 are joined with "/" and blank ones are skipped.
            ' If column 4 is blank but a later column is set, the text begins with "/".
            If "1" = sOutputInfo.Substring(9, 1) Then     '分類
                sRet &= "[分類]"
                If "" <> Trim(Me.grdTestList.Item(iCount, 4)) Then     '4=取得５
                    sRet &= Me.grdTestList.Item(iCount, 4) '4=取得５ 
                End If
                If "" <> Trim(Me.grdTestList.Item(iCount, 5)) Then     '5=取得６
                    sRet &= "/" & Me.grdTestList.Item(iCount, 5) '5=取得６
                End If
                If "" <> Trim(Me.grdTestList.Item(iCount, 6)) Then     '6=取得７
                    sRet &= "/" & Me.grdTestList.Item(iCount, 6) '6=取得７
                End If
                If "" <> Trim(Me.grdTestList.Item(iCount, 7)) Then     '7=取得８
                    sRet &= "/" & Me.grdTestList.Item(iCount, 7) '7=取得８
                End If
                If "" <> Trim(Me.grdTestList.Item(iCount, 8)) Then     '8=取得９
                    sRet &= "/" & Me.grdTestList.Item(iCount, 8) '8=取得９
                End If
                sRet &= " "
            End If
            If "1" = sOutputInfo.Substring(10, 1) Then     '備考
                sRet &= "[備考]"
                sInfoETC = GetOutputInfoETC(iCount)     '備考（難易度、配点）
                If "" <> sInfoETC Then
                    sRet &= sInfoETC
                Else
                    sRet &= "なし"
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:GetTestOutputInfo：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' Looks up ExtraMemo for the row's MondaiID and DaimonNo and returns the first match, or ""
    ''' when no row matches.
    ''' </summary>
    Private Function GetOutputInfoETC(ByVal iCount As Integer) As String
        Dim objMainIndex As DataRow
        Dim objDS As DataSet
        Dim objDT As DataTable
        Dim sRet As String
        Dim objConn As OleDbConnection = New OleDbConnection

        ' 接続先DBの定義
        objDS = New DataSet("DS_RESULT_OI")
        sRet = ""

        Try
            ' コネクションの作成
            objConn.ConnectionString = CreateDBConnStr()
            ' SQL文の作成
            Dim strSql As String = "SELECT ExtraMemo FROM 検索結果表示用クエリ "
            ' OleDb binds "?" placeholders by position and ignores the parameter names, so the
            ' AddWithValue calls must stay in this order.
            strSql &= "WHERE MondaiID=?"     '10 = MondaiID
            strSql &= " AND DaimonNo=?"     '11 = DaimonNo

            ' DataAdapterオブジェクトの作成
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(strSql, objConn)
            ' Appending "" turns an empty grid cell into a string value for the parameter.
            da.SelectCommand.Parameters.AddWithValue("@MondaiID", Me.grdTestList.Item(iCount, 10) & "")     '10 = MondaiID
            da.SelectCommand.Parameters.AddWithValue("@DaimonNo", Me.grdTestList.Item(iCount, 11) & "")     '11 = DaimonNo
            ' Fill opens the closed connection itself and closes it again afterwards.
            da.Fill(objDS, "t_MainIndex_OI")
            objDT = objDS.Tables("t_MainIndex_OI")

            If 0 < objDT.Rows.Count Then
                objMainIndex = objDT.Rows(0)
                ' Appending "" turns a null ExtraMemo into "".
                sRet = objMainIndex.Item(0) & ""     '0=ExtraMemo
            End If
            objConn.Close()

        Catch ex As Exception
            ' A failure is passed on to the caller, which shows it instead of なし.
            Throw
        End Try

        ' "" means the question has no remarks, which the caller shows as なし.
        Return sRet
    End Function

End Class
