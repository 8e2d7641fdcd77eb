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

        ' Mono's DataGrid starts editing row 0 when it gets the focus and throws when there is no row (the
        ' search tree has column headers only), which ends the program on a click on a step. The control
        ' on Windows does not, so with no rows there is nothing to do here.
        Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
            If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Return
            MyBase.OnEnter(e)
        End Sub
    End Class

End Namespace
