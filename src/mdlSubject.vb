Imports System.Data.OleDb

''' <summary>
''' Friend keeps these constants visible only inside this assembly.
''' </summary>
Friend Module mdlSubject

#Region " Subject const "
    ' 1.科目コード/科目名
    '   (1)科目コード
    Public Const pb_csSubjectCode As String = "Z1"
    ''' <summary>
    ''' Japanese display name for the combined subject code Z1, with its subject names separated by
    ''' full-width slashes.
    ''' </summary>
    Public Const pb_csSubjectNameJP As String = "日本史／世界史／現代社会／政治・経済／倫理"
    ''' <summary>
    ''' English label paired with the same combined code.
    ''' </summary>
    Public Const pb_csSubjectNameEN As String = "Society1"
    '   (2)科目コードの内容
    Public Const pb_csSubjectCode1 As String = "H"
    ''' <summary>
    ''' Each single-letter code is matched to its Japanese name by the shared numeric suffix, 1
    ''' through 6.
    ''' </summary>
    Public Const pb_csSubjectNameJP1 As String = "日本史"
    Public Const pb_csSubjectCode2 As String = "W"
    Public Const pb_csSubjectNameJP2 As String = "世界史"
    Public Const pb_csSubjectCode3 As String = "G"
    Public Const pb_csSubjectNameJP3 As String = "地理"
    Public Const pb_csSubjectCode4 As String = "S"
    Public Const pb_csSubjectNameJP4 As String = "現代社会"
    Public Const pb_csSubjectCode5 As String = "K"
    Public Const pb_csSubjectNameJP5 As String = "政治経済"
    Public Const pb_csSubjectCode6 As String = "L"
    ''' <summary>
    ''' Closes the sixth and last code and name pair.
    ''' </summary>
    Public Const pb_csSubjectNameJP6 As String = "倫理"
#End Region

End Module
