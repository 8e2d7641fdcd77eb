' Stand-in for the maker's control library SearchTreeLib (not available): SearchTree is a DataGrid
' that tells whether its horizontal scroll bar shows and how high it is.
Namespace Global.SearchTreeLib

    Public Class SearchTree
        Inherits System.Windows.Forms.DataGrid

        Public ReadOnly Property HScrollBarVisible() As Boolean
            Get
                Return HorizScrollBar.Visible
            End Get
        End Property

        Public ReadOnly Property HScrollBarHeight() As Integer
            Get
                Return HorizScrollBar.Height
            End Get
        End Property
    End Class

End Namespace
