' Stand-in for the maker's control library DataGridExLib (not available): clsDataGridEx is a DataGrid.
Namespace Global.DataGridExLib

    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid

        Private m_oBoundSource As Object
        Private m_sBoundMember As String

        ' Raised only when the bound source really changes, as on Windows; Mono's DataGrid also raises it
        ' when its handle or binding context is made.
        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            If m_bUnbound OrElse (DataSource Is m_oBoundSource AndAlso DataMember = m_sBoundMember) Then Exit Sub
            m_oBoundSource = DataSource
            m_sBoundMember = DataMember
            MyBase.OnDataSourceChanged(e)
            WatchBoundTable()
        End Sub

        ' Windows shows the first row added to an empty bound table. Mono's grid, moving to that row before it
        ' has counted it, fails inside the list's change notice, never rebuilds its rows and can no longer
        ' change its current cell. So the grid lets go of an empty table while a row is added to it and binds
        ' to it again afterwards (no DataSourceChanged: the bound source is the same).
        Private m_oBoundTable As DataTable
        Private m_bUnbound As Boolean

        Private Sub WatchBoundTable()
            Dim view As DataView = If(ListManager Is Nothing, Nothing, TryCast(ListManager.List, DataView))
            Dim table As DataTable = If(view Is Nothing, Nothing, view.Table)
            If table Is m_oBoundTable Then Exit Sub
            If m_oBoundTable IsNot Nothing Then
                RemoveHandler m_oBoundTable.RowChanging, AddressOf BoundRowChanging
                RemoveHandler m_oBoundTable.RowChanged, AddressOf BoundRowChanged
            End If
            m_oBoundTable = table
            If table IsNot Nothing Then
                AddHandler table.RowChanging, AddressOf BoundRowChanging
                AddHandler table.RowChanged, AddressOf BoundRowChanged
            End If
        End Sub

        Private Sub BoundRowChanging(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If e.Action <> DataRowAction.Add OrElse m_bUnbound OrElse ListManager Is Nothing OrElse ListManager.Count > 0 Then Exit Sub
            m_bUnbound = True
            MyBase.SetDataBinding(Nothing, "")
        End Sub

        Private Sub BoundRowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If Not m_bUnbound Then Exit Sub
            MyBase.SetDataBinding(m_oBoundSource, m_sBoundMember)
            m_bUnbound = False
        End Sub

        ' Windows forgets the selected rows when the grid is bound to another table; Mono keeps their numbers.
        ' A row added to the new table once it has rows then fails inside Mono's list change notice (it clears
        ' the old selection by those numbers, past its new rows), so the grid never shows the added rows.
        Public Shadows Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String)
            If Not (dataSource Is m_oBoundSource AndAlso dataMember = m_sBoundMember) Then ResetSelection()
            MyBase.SetDataBinding(dataSource, dataMember)
        End Sub

        ' Windows draws a read-only check column from its data. Mono's DataGridBoolColumn draws the current cell
        ' from the value it held when the cell's edit began, and a click on it flips that value (also in a
        ' read-only column) and starts changing the cell. So a value set here starts the edit of the current
        ' cell again from the new value, and a read-only column never starts changing.
        Default Public Overloads Property Item(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As Object
            Get
                Return MyBase.Item(rowIndex, columnIndex)
            End Get
            Set(ByVal value As Object)
                MyBase.Item(rowIndex, columnIndex) = value
                If CurrentCell.Equals(New DataGridCell(rowIndex, columnIndex)) Then BeginEdit(TableStyles(0).GridColumnStyles(columnIndex), rowIndex)
            End Set
        End Property

        Protected Overrides Sub ColumnStartedEditing(ByVal bounds As Rectangle)
            If TableStyles(0).GridColumnStyles(CurrentCell.ColumnNumber).ReadOnly Then Exit Sub
            MyBase.ColumnStartedEditing(bounds)
        End Sub

        ' Mono's DataGrid draws itself without raising Paint; raised here after drawing, as on Windows.
        Public Shadows Event Paint As PaintEventHandler

        ' Mono also draws selected rows in the grid's own selection colours, Windows in the table style's.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If TableStyles.Count > 0 AndAlso SelectionBackColor <> TableStyles(0).SelectionBackColor Then
                SelectionBackColor = TableStyles(0).SelectionBackColor
                SelectionForeColor = TableStyles(0).SelectionForeColor
            End If
            MyBase.OnPaint(e)
            RaiseEvent Paint(Me, e)
        End Sub

        ' As on Windows, setting the cell (or row) that is already current does nothing; Mono raises
        ' CurrentCellChanged again and starts editing.
        Public Shadows Property CurrentCell() As DataGridCell
            Get
                Return MyBase.CurrentCell
            End Get
            Set(ByVal value As DataGridCell)
                If value.Equals(MyBase.CurrentCell) Then Exit Property
                MyBase.CurrentCell = value
            End Set
        End Property

        Public Shadows Property CurrentRowIndex() As Integer
            Get
                Return MyBase.CurrentRowIndex
            End Get
            Set(ByVal value As Integer)
                If value = MyBase.CurrentRowIndex Then Exit Property
                MyBase.CurrentRowIndex = value
            End Set
        End Property

        ' Mono starts editing the current cell when the grid gets the focus and ends that edit when it loses it,
        ' also when its list is empty: with no row there it throws (a click on the empty tray, or the next one
        ' elsewhere, ended the program), and a first row added after such an edit was never shown. On Windows
        ' an empty grid only takes and gives the focus; here it is not edited (nor are Enter and Leave raised
        ' for it; nothing handles them).
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Exit Sub
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Exit Sub
            MyBase.OnLeave(e)
        End Sub

        ' On Windows a left click on a cell clears the row selection once the MouseDown handlers have run;
        ' Mono's grid keeps it. With a redraw pending (after a memo save or a message box) Mono paints while
        ' it is still moving the current cell, so the Paint handlers selected the row being left as well.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left AndAlso HitTest(e.X, e.Y).Type = HitTestType.Cell Then ResetSelection()
        End Sub

        ' As on Windows, selecting a row that is already selected does not redraw it (Mono redraws it,
        ' and the Paint handlers select the current row on every paint).
        Public Overloads Sub [Select](ByVal row As Integer)
            If IsSelected(row) Then Exit Sub
            MyBase.Select(row)
        End Sub

        ' On Windows ResumeLayout lays out again only when a layout was asked for while suspended. Mono's
        ' DataGrid always has one pending (its own layout asks for another), so each ResumeLayout would
        ' redraw the whole grid, and the Paint handlers (which suspend and resume) would never stop.
        Public Overloads Sub ResumeLayout()
            MyBase.ResumeLayout(False)
        End Sub

        ' On Windows the grid gets no MouseMove while its DoDragDrop runs. Mono hands it a queued move after the
        ' drop is sent but before the target has it, and the MouseMove handler, seeing its drag still armed,
        ' started a second drag, which made the first drop lost and took the next click for its own drop.
        Private m_bDragging As Boolean

        Public Shadows Function DoDragDrop(ByVal data As Object, ByVal allowedEffects As DragDropEffects) As DragDropEffects
            m_bDragging = True
            Try
                Return MyBase.DoDragDrop(data, allowedEffects)
            Finally
                m_bDragging = False
            End Try
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If Not m_bDragging Then MyBase.OnMouseMove(e)
        End Sub

        ' After a drag the program reorders the bound rows; Windows redraws them, Mono kept the old row values.
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Invalidate()
        End Sub
    End Class

End Namespace
