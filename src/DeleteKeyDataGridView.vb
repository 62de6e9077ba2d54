''' <summary>
''' The grids whose rows the user deletes (match play records, the Course Editor's courses and tees, the
''' Data Editor's scores), deleting as .NET's DataGridView does. Mono's grid removes the selected rows on
''' Delete by itself, whatever a KeyDown handler did and without raising UserDeletingRow, and its
''' Rows.Remove leaves a bound row in the data source, so that the grid then shows the source's rows by
''' position. Here each selected row becomes the current row, which the forms' UserDeletingRow handlers
''' delete (the Data Editor's cancels, its KeyDown deletes), and leaves the grid unless they cancel.
''' The grids whose rows the user picks by their headers (events, participants, pairings, members) are
''' of this class too, for the header clicks below.
''' </summary>
Public Class DeleteKeyDataGridView
    Inherits DataGridView

    ' Under Mono a grid that had the focus before a message box does not get it back from a click, and a click
    ' on a row's header selects the row but leaves the current row where it was (after a delete its
    ' CurrentCellAddress still names the old index, so the rows are compared). Here the row becomes current
    ' first, so that the click's selection changes name the new row, as on .NET. A bound grid's new position
    ' clears the selection, and a Ctrl-click adds the row to it, so for Ctrl the selection is kept where several
    ' rows may be selected, and cleared where one may, for the click to select its row alone, as on .NET.
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If Not Focused Then Focus()
        Dim h As HitTestInfo = HitTest(e.X, e.Y)
        If h.Type = DataGridViewHitTestType.RowHeader AndAlso CurrentRow IsNot Rows(h.RowIndex) Then
            Dim kept As List(Of DataGridViewRow) = SelectedRows.Cast(Of DataGridViewRow).ToList()
            SetCurrentCellAddressCore(FirstVisibleCell(Rows(h.RowIndex)).ColumnIndex, h.RowIndex, True, False, True)
            If ModifierKeys.HasFlag(Keys.Control) Then
                If MultiSelect Then kept.ForEach(Sub(r) r.Selected = True) Else ClearSelection()
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub

    ' Mono raises no RowHeaderMouseDoubleClick for a double-click on a row's header.
    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        Dim h As HitTestInfo = HitTest(e.X, e.Y)
        If h.Type = DataGridViewHitTestType.RowHeader Then OnRowHeaderMouseDoubleClick(New DataGridViewCellMouseEventArgs(-1, h.RowIndex, e.X, e.Y, e))
    End Sub

    ' A row becomes current at its first visible cell, as when the user picks it.
    Private Function FirstVisibleCell(ByVal r As DataGridViewRow) As DataGridViewCell
        Return r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
    End Function

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode <> Keys.Delete Then Return MyBase.ProcessDataGridViewKey(e)
        If Not AllowUserToDeleteRows Then Return False
        For Each r As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).ToList()
            If CurrentRow IsNot r Then CurrentCell = FirstVisibleCell(r)
            Dim d As New DataGridViewRowCancelEventArgs(r)
            OnUserDeletingRow(d)
            If Not d.Cancel Then
                Rows.Remove(r)
                OnUserDeletedRow(New DataGridViewRowEventArgs(r))
            End If
        Next
        Return True
    End Function

    Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
        Return New RowCollection(Me)
    End Function

    ''' <summary>Rows whose Remove takes a bound row out of its data source, which removes it from the grid.</summary>
    Private Class RowCollection
        Inherits DataGridViewRowCollection

        Public Sub New(ByVal grid As DataGridView)
            MyBase.New(grid)
        End Sub

        Public Overrides Sub Remove(ByVal dataGridViewRow As DataGridViewRow)
            If DataGridView.DataSource Is Nothing Then
                MyBase.Remove(dataGridViewRow)
            Else
                ' Mono clears the selection as the source moves, so the other selected rows are selected again.
                Dim kept As List(Of DataGridViewRow) = DataGridView.SelectedRows.Cast(Of DataGridViewRow).Where(Function(r) r IsNot dataGridViewRow).ToList()
                CType(DataGridView.BindingContext(DataGridView.DataSource, DataGridView.DataMember), CurrencyManager).RemoveAt(dataGridViewRow.Index)
                kept.ForEach(Sub(r) r.Selected = True)
                ' Mono raises CurrentCellChanged while the grid's rows and the source are out of step, so the
                ' handlers hear of the row that is now current once more.
                CType(DataGridView, DeleteKeyDataGridView).OnCurrentCellChanged(EventArgs.Empty)
            End If
        End Sub
    End Class

End Class
