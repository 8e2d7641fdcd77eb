' Stand-in for the maker's control library DataGridExLib (not available): clsDataGridEx is a DataGrid.
Namespace Global.DataGridExLib

    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid

        Private m_oBoundSource As Object
        Private m_sBoundMember As String

        ' Raised only when the bound source really changes, as on Windows; Mono's DataGrid also raises it
        ' when its handle or binding context is made.
        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            If DataSource Is m_oBoundSource AndAlso DataMember = m_sBoundMember Then Exit Sub
            m_oBoundSource = DataSource
            m_sBoundMember = DataMember
            MyBase.OnDataSourceChanged(e)
            WatchBoundTable()
        End Sub

        ' Windows shows a row added to the bound table at once. Mono's grid, moving to a row it has not counted yet
        ' (the first row of an empty grid), fails inside the list's change notice and never rebuilds its rows;
        ' a refresh of its list manager rebuilds them.
        Private m_oBoundTable As DataTable

        Private Sub WatchBoundTable()
            Dim view As DataView = If(ListManager Is Nothing, Nothing, TryCast(ListManager.List, DataView))
            Dim table As DataTable = If(view Is Nothing, Nothing, view.Table)
            If table Is m_oBoundTable Then Exit Sub
            If m_oBoundTable IsNot Nothing Then RemoveHandler m_oBoundTable.RowChanged, AddressOf BoundRowChanged
            m_oBoundTable = table
            If table IsNot Nothing Then AddHandler table.RowChanged, AddressOf BoundRowChanged
        End Sub

        Private Sub BoundRowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If e.Action <> DataRowAction.Add OrElse ListManager Is Nothing OrElse ListManager.Count = 0 Then Exit Sub
            Try
                GetCellBounds(ListManager.Count - 1, 0)
            Catch ex As IndexOutOfRangeException
                ListManager.Refresh()
            End Try
        End Sub

        ' A MouseUp handler may rewrite rows (a drag reorders them through the bound table); Mono's DataGrid
        ' leaves such rows painted with their old values until something else redraws them, Windows shows
        ' the new values at once.
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Invalidate()
        End Sub
    End Class

End Namespace
