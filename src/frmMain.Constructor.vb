' Holds the main form's setup and teardown: the constructor builds the designer controls, and
' Dispose releases the designer component container before the base form cleans up.
Option Explicit On

Imports SearchTreeLib
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports RichTextBoxExLib
Imports DataGridExLib
Imports System.Net.Sockets
Imports SearchTreeLib.SearchTree
Imports System.Windows.Forms.Control


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created with each frmMain, after the base constructor and before InitializeComponent runs.
    ''' </summary>
    Dim pv_frmStartUp As New frmStartUp

    Dim pv_bAllowDragDrop As Boolean = False
    Private pv_TvnSelectedNode As New TreeNode
    Private pv_TvnBeforeEditNode As New TreeNode

    '検索ツリー用
    Private pv_iSearchTreeBaseHeight As Integer = 0
    Private pv_iPrevRowBef As Integer = 0

    Dim pv_bMultiRowAccessed As Boolean = False '20111202

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skips the container when called with disposing False or when no designer components
        ' exist.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。

End Class
