' Resolves which Access index database the form uses, and reads data from it. SetDBFileName builds
' the current index path from subject settings and finds the lowest-numbered replacement file. For
' admin users it also probes older editions' registry keys, newest first, for an earlier index. It
' then swaps the replacement in under the current name, or ends the application when no database
' exists. GetDataTable runs SQL through a new OleDb connection built by CreateDBConnStr, and
' GetRecordsCount counts rows in a grid's bound table. Both report failures in a message box
' instead of throwing.
Imports System.IO
Imports DataGridExLib
Imports RichTextBoxExLib
Partial Public Class frmMain
	Inherits Form

	''' <summary>データベースファイル名をセットする</summary>
	Private Sub SetDBFileName()
		Dim i As Integer
		ReadRegistry()
		' Ensures exactly one backslash between directory and file name, so "D:\Data" and
		' "D:\Data\" both give "D:\Data\".
		Dim sPath As String = pb_typSubject.sDatabaseDir & IIf(Strings.Right(pb_typSubject.sDatabaseDir, 1) = "\", "", "\")
		pb_sIndexFilePath = sPath & "IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
		' The pattern "_v1??.mdb" lets Dir test in one call whether any replacement file numbered
		' _v1xx exists; Dir returns "" when nothing matches.
		pb_sNewIndexFilePath = sPath & "IndexTbl_" & pb_typSubject.sSubjectCodeSub & "_v1??.mdb"
		If "" <> Dir(pb_sNewIndexFilePath) Then
			' Scans upward from 100 and stops at the first existing file, so with _v103 and _v105
			' present, _v103 is chosen; Format(103, "_v###") yields "_v103".
			For i = 100 To 200
				pb_sNewIndexFilePath = sPath & "IndexTbl_" & pb_typSubject.sSubjectCodeSub & Format(i, "_v###") & ".mdb"
				Try
					If File.Exists(pb_sNewIndexFilePath) Then
						Exit For
					End If
				Catch ex As Exception
				End Try
			Next
		Else
			' With no match the path names _v100, which does not exist, so the switch-over below
			' is skipped.
			pb_sNewIndexFilePath = sPath & "IndexTbl_" & pb_typSubject.sSubjectCodeSub & "_v100.mdb"
		End If
		' These defaults stay in place when no earlier edition is found: an empty version and the
		' 2012 program name.
		pb_sOldIndexFileVersion = ""
		pb_sOldProgramName = "センターTen2012"
		'2011のセンター
		Try
			' Earlier editions are searched only for the "admin" user level, compared
			' case-insensitively; any other level leaves the old path empty through every block.
			If pb_typSubject.sUserLevel.ToLower = "admin" Then
				Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
						"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2011\" & _
						pb_typSubject.sSubjectNameEN, "DatabaseDir", "")
				pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
										"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
				' A missing file is thrown to the Catch below, which clears the path so the next
				' older edition is probed.
				If Not (File.Exists(pb_sOldIndexFilePath)) Then
					Throw New Exception("")
				End If

				Dim sProductVersion As String = My.Computer.Registry.GetValue( _
						"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2011\" & _
						pb_typSubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
				Try
					' Normalises the version to at most four characters: "1.5" gives "1.5", "3"
					' gives "3.0", "2.034" gives "2.03". A non-numeric value makes CDbl throw,
					' which empties only the version and keeps the found path.
					pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
				Catch ex As Exception
					pb_sOldIndexFileVersion = ""
				End Try
				pb_sOldProgramName = "センターTen2011"
				' The first edition found wins; this jump and the empty-path checks skip all older
				' editions.
				GoTo EndLine1
			Else
				pb_sOldIndexFilePath = ""
			End If
		Catch ex As Exception
			pb_sOldIndexFilePath = ""
		End Try
EndLine1:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2010のセンター
			Try
				' Same probe for the previous edition; the 2011 and 2010 keys are read for
				' DatabaseDir, while 2009 down to 2007 are read for InstallDir.
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2010\" & _
							pb_typSubject.sSubjectNameEN, "DatabaseDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2010\" & _
							pb_typSubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2010"
					GoTo EndLine2
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine2:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2009のセンター
			Try
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2009\" & _
							pb_typSubject.sSubjectNameEN, "InstallDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2009\" & _
							pb_typSubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2009"
					GoTo EndLine3
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine3:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2008のセンター
			Try
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2008\" & _
							pb_typSubject.sSubjectNameEN, "InstallDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2008\" & _
							pb_typSubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2008"
					GoTo EndLine4
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine4:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2007のセンター
			Try
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2007\" & _
							pb_typSubject.sSubjectNameEN, "InstallDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2007\" & _
							pb_typSubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2007"
					GoTo EndLine5
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine5:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2006のセンター
			Try
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					' The 2006 and 2005 keys use a fixed Society subkey instead of the subject's
					' English name.
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2006\Society", "InstallDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2006\Society\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2006"
					GoTo EndLine6
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine6:
		'=====================================================================
		If pb_sOldIndexFilePath = "" Then
			'2005のセンター
			Try
				If pb_typSubject.sUserLevel.ToLower = "admin" Then
					Dim sDatabaseDir As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2005\Society", "InstallDir", "")
					pb_sOldIndexFilePath = sDatabaseDir & IIf(Strings.Right(sDatabaseDir, 1) = "\", "", "\") & _
											"IndexTbl_" & pb_typSubject.sSubjectCodeSub & ".mdb"
					If Not (File.Exists(pb_sOldIndexFilePath)) Then
						Throw New Exception("")
					End If

					Dim sProductVersion As String = My.Computer.Registry.GetValue( _
							"HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\CT2005\Society\INFO", "ProductVersion", "")
					Try
						pb_sOldIndexFileVersion = Strings.Left(Format(CDbl(sProductVersion), "0.0#"), 4)
					Catch ex As Exception
						pb_sOldIndexFileVersion = ""
					End Try
					pb_sOldProgramName = "センターTen2005"
					GoTo EndLine7
				Else
					pb_sOldIndexFilePath = ""
				End If
			Catch ex As Exception
				pb_sOldIndexFilePath = ""
			End Try
		End If
EndLine7:
		'=====================================================================

		'データベースファイルの存在チェック
		Try
			' When a replacement file exists, it takes over the current file name; without one,
			' the current file must already exist or the method ends the application.
			If "" = pb_sOldIndexFilePath Then
				'旧データベースが存在しないので、新しいデータベースにする
				If File.Exists(pb_sNewIndexFilePath) Then
					'新しいデータベースに切り替える
					Dim finfo As System.IO.FileInfo = New System.IO.FileInfo(pb_sIndexFilePath)
					' A current file longer than one byte counts as holding data, so it becomes
					' the old path and the frmSucceedDB dialog is shown. FileInfo.Length throws if
					' the current file is missing, which lands in the outer Catch.
					If finfo.Length > 1 Then
						pb_sOldIndexFilePath = pb_sIndexFilePath
						Dim ff As New frmSucceedDB()
						ff.ShowDialog()
						ff.Dispose()
					End If
					Try
						' Delete errors are ignored so the rename is still attempted. Rename
						' raises an error if the target name is still taken, and that error goes
						' to the outer Catch.
						FileSystem.Kill(pb_sIndexFilePath)
					Catch ex As Exception

					End Try
					FileSystem.Rename(pb_sNewIndexFilePath, pb_sIndexFilePath)

				ElseIf Not (File.Exists(pb_sIndexFilePath)) Then
					' This text is never displayed; the outer Catch shows its own generic message
					' and exits.
					Throw New Exception( _
							"データベースファイル「" & _
							pb_sIndexFilePath & _
							"」が見つかりません。" _
					)
				End If
			Else
				'旧データベースが存在するので、旧データベースを変換して新しいデータベースにする
				If File.Exists(pb_sNewIndexFilePath) Then
					'新しいデータベースに切り替える
					Dim finfo As System.IO.FileInfo = New System.IO.FileInfo(pb_sIndexFilePath)
					If finfo.Length > 1 Then
						' Data in the current file takes priority over any earlier edition found
						' in the registry: the source, program name and version are reset to the
						' current version.
						pb_sOldProgramName = "センターTen2012"
						pb_sOldIndexFileVersion = ""
						pb_sOldIndexFilePath = pb_sIndexFilePath
						Dim ff As New frmSucceedDB()
						ff.ShowDialog()
						ff.Dispose()
					Else
						' When the current file has no data, the earlier edition found in the
						' registry stays the old path, but the dialog is still shown.
						Dim ff As New frmSucceedDB()
						ff.ShowDialog()
						ff.Dispose()
					End If
					Try
						FileSystem.Kill(pb_sIndexFilePath)
					Catch ex As Exception

					End Try
					FileSystem.Rename(pb_sNewIndexFilePath, pb_sIndexFilePath)

				ElseIf Not (File.Exists(pb_sIndexFilePath)) Then
					Throw New Exception( _
							"データベースファイル「" & _
							pb_sIndexFilePath & _
							"」が見つかりません。" _
					)
				End If
			End If
		Catch ex As Exception
			'メッセージ
			MsgBox( _
					"データベースファイルが見つからないか、アクセスできません。", _
					MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, _
					"エラー" _
			)
			' Application.Exit only asks the message loop to close the forms; End then terminates
			' the process at once, so no caller code runs after a fatal database error.
			System.Windows.Forms.Application.Exit()
			End
		End Try
	End Sub

#Region " レコード数を取得するルーチン"
	''' <summary>
	''' Counts rows of the table the grid is bound to, looked up in its DataSet by DataMember. Any
	''' failure, such as a non-DataSet source or an unknown member, shows the Err details and
	''' returns 0.
	''' </summary>
	Function GetRecordsCount(ByRef grdData As clsDataGridEx) As Integer
		Dim ds As DataSet
		Dim tbl As DataTable
		Dim iCount As Integer
		Try
			ds = grdData.DataSource
			tbl = ds.Tables(grdData.DataMember)
			iCount = tbl.Rows.Count

		Catch exp As Exception
			System.Windows.Forms.MessageBox.Show( _
				"frmMain:GetRecordsCount：" & CStr(Err.Number) & vbCrLf & Err.Description, _
				"Error", _
				System.Windows.Forms.MessageBoxButtons.OK, _
				System.Windows.Forms.MessageBoxIcon.Error)
		End Try

		GetRecordsCount = iCount
	End Function
#End Region
#Region " 実行SQL分によってデータテーブルにセット"
	''' <summary>
	''' Creates a new connection on every call, and Fill opens and closes it by itself. Returns the
	''' table "t_DataSet", or Nothing after an error message, so callers must check for Nothing.
	''' </summary>
	Private Function GetDataTable(ByVal sSQL As String) As DataTable
		Dim cn As New System.Data.OleDb.OleDbConnection
		Dim da As System.Data.OleDb.OleDbDataAdapter
		Dim ds As New DataSet("DS_RESULT")
		Dim rt As DataTable = Nothing

		Try
			cn.ConnectionString = CreateDBConnStr()

			da = New System.Data.OleDb.OleDbDataAdapter(sSQL, cn)
			da.Fill(ds, "t_DataSet")

			rt = ds.Tables("t_DataSet")
			cn.Close()

		Catch exp As Exception
			System.Windows.Forms.MessageBox.Show( _
				"frmMain:GetDataTable：" & CStr(Err.Number) & vbCrLf & Err.Description, _
				"Error", _
				System.Windows.Forms.MessageBoxButtons.OK, _
				System.Windows.Forms.MessageBoxIcon.Error)
		End Try

		Return rt
	End Function
#End Region


End Class
