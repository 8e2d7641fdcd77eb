Option Explicit On

Imports RichTextBoxExLib
Imports DataGridExLib
Imports System.Net.Sockets
Imports SearchTreeLib.SearchTree
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Windows.Forms.Control

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
