Namespace APS.Windows.Forms

    ''' <summary>
    ''' The posting grid: a DataGridView that raises ComboBoxItemNotInList when the text typed into a
    ''' combo-box cell is not one of its column's items, so the form can add it or refuse it.
    ''' </summary>
    Public Class APSDataGridView
        Inherits DataGridView

        Public Event ComboBoxItemNotInList(ByVal dgv As DataGridView, ByVal cbo As ComboBox, ByVal cboColumn As DataGridViewComboBoxColumn,
                                           ByVal e As DataGridViewCellValidatingEventArgs)

        Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
            Dim cboColumn As DataGridViewComboBoxColumn = TryCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
            Dim cbo As ComboBox = TryCast(EditingControl, ComboBox)
            If cboColumn IsNot Nothing AndAlso cbo IsNot Nothing AndAlso CStr(e.FormattedValue) <> "" AndAlso Not cboColumn.Items.Contains(e.FormattedValue) Then
                RaiseEvent ComboBoxItemNotInList(Me, cbo, cboColumn, e)
            End If
            MyBase.OnCellValidating(e)
        End Sub

    End Class

End Namespace

Namespace GARMENIX.Windows.Forms

    ''' <summary>The same grid under the name the Post Results page uses.</summary>
    Public Class GARMENIXDataGridView
        Inherits Global.GarraRo.APS.Windows.Forms.APSDataGridView
    End Class

End Namespace
