' Stand-in for the maker's control library DataGridExLib (not available): clsDataGridEx is a DataGrid.
Namespace Global.DataGridExLib

    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid
    End Class

End Namespace
