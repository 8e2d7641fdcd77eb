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
