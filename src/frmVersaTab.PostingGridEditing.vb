' Runs the editing of DataGridView4, where every column from index 7 up holds amounts whose sums
' are copied into matching rows of DataGridView5. Those rows get a difference against their column
' 1 value, and the last row of DataGridView5 gets grand totals. Entering a combo or text cell
' starts editing at once, and combo editors are made typeable and wired to key filters, Enter
' navigation and a handler that writes the choice into the cell and recolours rows.
' Commit-on-dirty makes each change raise CellValueChanged, which re-totals through
' UpdateCellWithColumnTotal, as do CurrentCellChanged and the combo selection handler.
Imports GarraRo.APS.Windows.Forms

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "DataGridView4 CellEnter, CellLeave, CellValueChanged"
    '***CellEnter
    Private Sub DataGridView4_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellEnter
        ' Header cells report -1 for their row or column, so only real cells are considered.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            If (DataGridView4(e.ColumnIndex, e.RowIndex).EditType) IsNot Nothing Then
                ' EditType is a Type, so its full name tells combo editors from text editors; both
                ' branches do the same thing.
                If DataGridView4(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then
                    ' pWhichHasFocus is set in CellMouseClick. A click raises CellEnter before
                    ' CellMouseClick, so a newly clicked cell starts editing. Re-entering the cell
                    ' last clicked does not start editing again on its own.
                    If Not pWhichHasFocus.X = e.ColumnIndex Or Not pWhichHasFocus.Y = e.RowIndex Then
                        If DataGridView4.EditMode <> DataGridViewEditMode.EditProgrammatically Then
                            ' Passing True selects the cell's whole content, so typing replaces
                            ' the old value.
                            DataGridView4.BeginEdit(True)
                        End If
                    End If
                End If

                If DataGridView4(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewTextBoxEditingControl" Then
                    If Not pWhichHasFocus.X = e.ColumnIndex Or Not pWhichHasFocus.Y = e.RowIndex Then
                        If DataGridView4.EditMode <> DataGridViewEditMode.EditProgrammatically Then
                            DataGridView4.BeginEdit(True)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    '***CellLeave
    Private Sub DataGridView4_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellLeave
        ' When the cell being left is on the grid's last row, that same cell is assigned back as
        ' the current cell.
        If DataGridView4.CurrentCell IsNot Nothing AndAlso e.RowIndex = (DataGridView4.RowCount - 1) Then
            DataGridView4.CurrentCell = DataGridView4(e.ColumnIndex, e.RowIndex)
        End If
        If DataGridView4.CurrentCell.ColumnIndex > 6 Then
            ' Column 1 of the last DataGridView5 row holds the grand total written by
            ' UpdateCellWithColumnTotal. The notice is built only while that total reads "$0.00"
            ' and the flag is still clear, and setting the flag stops it from repeating.
            If DataGridView5.Rows(DataGridView5.Rows.Count - 1).Cells(1).Value.ToString = "$0.00" And Not bHasPotDlgBeenDisplayed Then
                Dim dlg As New PopupMessage("Pro Note", "If you fill in the Red boxes in the Accounting Grid, it can help check to be sure you have posted correctly", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                bHasPotDlgBeenDisplayed = True
            End If
        End If
    End Sub

    '***CellMouseClick
    Private Sub DataGridView4_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.CellMouseClick
        ' Only combo cells are recorded, so pWhichHasFocus always names the last clicked combo
        ' cell that CellEnter compares against.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            If (DataGridView4(e.ColumnIndex, e.RowIndex).EditType) IsNot Nothing Then

                If (DataGridView4(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl") Then

                    If Not pWhichHasFocus.X = e.ColumnIndex Or Not pWhichHasFocus.Y = e.RowIndex Then
                        pWhichHasFocus.X = e.ColumnIndex
                        pWhichHasFocus.Y = e.RowIndex
                    End If
                End If
            End If
        End If
    End Sub

    '***CellValueChanged
    Private Sub DataGridView4_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged
        ' The committed cell's own pool column is re-totalled, wherever the current cell has gone.
        If e.ColumnIndex > 6 Then UpdateCellWithColumnTotal(e.ColumnIndex)
    End Sub

#End Region

#Region "DataGridView1 and DataGridView4 CellEnter cmbEditing_CellEnter "

    ''' <summary>
    ''' Moving the current cell re-totals the amount column it lands in, so DataGridView5 matches
    ''' whatever column the user is now working in.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.CurrentCellChanged
        If DataGridView4.CurrentCell IsNot Nothing Then
            If DataGridView4.CurrentCell.ColumnIndex > 6 Then
                UpdateCellWithColumnTotal(DataGridView4.CurrentCell.ColumnIndex)
            End If
        End If
    End Sub

    '***CurrentCellDirtyStateChanged Raised up so the combobox will always open dropped down upon selection
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        ' Combo cells do not raise CellValueChanged until their edit is committed. Committing on
        ' every dirty change makes each pick or keystroke reach CellValueChanged and the column
        ' totals at once.
        DataGridView4.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    '***DataBindingComplete, When loading is all done then we're ok to use entries in the Accounting grid
    Private Sub DataGridView4_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView4.DataBindingComplete
        'the bool was used as a way to lessen total recalculation by limiting it to bindingcomplete, but not enough 12-14-15
        If bLoadingMultipleEvent Then
            ' One-shot handshake: the first binding completion after a multiple-event load clears
            ' the loading flag and allows the follow-on work gated by
            ' bOKToContinueWithCreatingTeTimes.
            bOKToContinueWithCreatingTeTimes = True
            bLoadingMultipleEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Handling DataError at all keeps the grid from showing its default error dialog for bad cell
    ''' values.
    ''' </summary>
    Private Sub DataGridView4_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView4.DataError
        'don't remove this. Used for concentrating on something besides DataError event
    End Sub

#End Region

#Region "DataGridView1 and DataGridView4 SelectEditControlEditing"

    Private Sub DataGridView4_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing

        If DataGridView4.CurrentCell IsNot Nothing Then
            ' Only cells whose style Tag is "editable" get a typeable combo or the key filters;
            ' other cells keep the grid's default editors.
            If e.CellStyle.Tag = "editable" Then

                'A combobox was selected from double clicking somewhere in the cell that starts off the editing mode
                Dim cbo As DataGridView = CType(sender, DataGridView)

                If TypeOf (e.Control) Is ComboBox Then
                    Dim comboBox As ComboBox = CType(e.Control, ComboBox)

                    If (comboBox IsNot Nothing) Then
                        '***Set this to mimic begin edit, this changes outcome drastically
                        comboBox.DropDownStyle = ComboBoxStyle.DropDown
                        ' Under Mono the text is no longer selected after the style changes, so typing
                        ' would go in front of the value shown instead of replacing it.
                        comboBox.SelectAll()

                        'Tell the DataGridView to notify the comboBox when selection has changed, that makes the DataGridViewComboBoxCell
                        ''     trigger the CurrentCellDirtyStateChanged event and thus you can catch and handle this event
                        '***You can change this choice by using the MODE
                        If MODE = CBO_MODE.EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY Then

                            ' Marking the cell dirty raises CurrentCellDirtyStateChanged, which
                            ' commits the edit and triggers CellValueChanged and re-totalling.
                            cbo.NotifyCurrentCellDirty(True)
                        End If
                    End If
                ElseIf TypeOf (e.Control) Is TextBox Then
                    Dim TextBox1 As TextBox = CType(e.Control, TextBox)
                    ' The grid reuses one editing control across cells, so the handler is removed
                    ' before being added to keep each keypress filtered once rather than once per
                    ' cell visited.
                    RemoveHandler TextBox1.KeyPress, AddressOf Me.EditingTextBox_KeyPress
                    AddHandler TextBox1.KeyPress, AddressOf Me.EditingTextBox_KeyPress
                End If

                If TypeOf (e.Control) Is ComboBox Then
                    Dim comboBox As ComboBox = CType(e.Control, ComboBox)
                    ' comboBox and cmbCtl are the same control under two names.
                    Dim cmbCtl As ComboBox = CType(e.Control, ComboBox)
                    If (comboBox IsNot Nothing) Then
                        'Remove an existing eventhandler, if present -- to avoid adding it multiple times
                        RemoveHandler comboBox.SelectionChangeCommitted, AddressOf EditingComboBox_SelectionChangeCommitted
                        RemoveHandler comboBox.SelectedIndexChanged, AddressOf EditingComboBox_SelectedIndexChanged
                        RemoveHandler cmbCtl.PreviewKeyDown, AddressOf MyComboBox_PreviewKeyDown
                        RemoveHandler comboBox.KeyPress, AddressOf EditingComboBox_KeyPress

                        'Add the event handler
                        AddHandler comboBox.SelectedIndexChanged, AddressOf EditingComboBox_SelectedIndexChanged
                        ' The same remove-then-add pairing as above keeps each handler attached
                        ' exactly once to the reused combo editor.
                        AddHandler cmbCtl.PreviewKeyDown, AddressOf MyComboBox_PreviewKeyDown
                        AddHandler comboBox.KeyPress, AddressOf EditingComboBox_KeyPress

                        AddHandler comboBox.SelectionChangeCommitted, AddressOf EditingComboBox_SelectionChangeCommitted
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "DataGridView4 Append a column and populate it with formulas, or raw data comparison values"

    ''' <summary>
    ''' Sums column iCol of DataGridView4 into row iCol - 7 of DataGridView5, then refreshes the
    ''' grand-total row. Errors are logged and swallowed, so the event handlers calling this never
    ''' fail on bad input.
    ''' </summary>
    Private Sub UpdateCellWithColumnTotal(ByVal iCol As Integer)
        'This function populates cell at bottom of each column in the Accounting grid with the column total
        Try
            ' Both grids need a current cell; otherwise nothing is recalculated.
            If DataGridView4.CurrentCell IsNot Nothing And DataGridView5.CurrentCell IsNot Nothing Then
                Dim column_sum As Double = 0
                Dim bHasData As Boolean = False
                For Each row As DataGridViewRow In DataGridView4.Rows
                    ' Empty cells are skipped. Any other value is converted to Double as it is
                    ' added, and text that does not convert throws and ends up in the Catch below.
                    If row.Cells(iCol).Value <> "" Then
                        column_sum += row.Cells(iCol).Value           'gets the sum of cell values of a specific column index
                        bHasData = True
                    End If
                Next
                ' Column 7 maps to row 0, column 8 to row 1, and so on, up to iColAdded. A column
                ' with no filled cells leaves its row as it was.
                If bHasData And (iCol - 7) <= iColAdded And iCol >= 7 Then
                    DataGridView5.Rows(iCol - 7).Cells(2).Value = CStr(column_sum)
                    ' For example, a column 1 value of "150" and a sum of 120 give "30". Val reads
                    ' only leading numeric text and yields 0 for text that does not start with a
                    ' number.
                    DataGridView5.Rows(iCol - 7).Cells(3).Value = CStr(Val(DataGridView5.Rows(iCol - 7).Cells(1).Value) - column_sum)
                    ' Columns 1 to 3 of the last DataGridView5 row receive the helper's totals of
                    ' those columns, so the grand totals track each change.
                    DataGridView5.Rows(DataGridView5.Rows.Count - 1).Cells(1).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView5, 1)
                    DataGridView5.Rows(DataGridView5.Rows.Count - 1).Cells(2).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView5, 2)
                    DataGridView5.Rows(DataGridView5.Rows.Count - 1).Cells(3).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView5, 3)
                End If
            End If
        Catch ex As Exception
            Using w As New WaitCursor
            End Using
            Dim el As New ErrorLogger
            ' Only the message and stack trace are logged; the user sees nothing and the totals
            ' keep their previous values.
            el.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

#End Region

#Region "DataGridView1 and DataGridView4 Combobox Handlers"

    Private Sub EditingComboBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ''***this is for editing a combobox
        If DataGridView4.CurrentCell IsNot Nothing Then

            ' Amount columns (index 6 and up) accept digits, a decimal point, Backspace and Enter.
            ' Replacing KeyChar with Chr(0) swallows any other key, so "a" never reaches the
            ' editor.
            If DataGridView4.CurrentCell.ColumnIndex > 5 Then
                If Not ("0123456789." & ControlChars.Back & ControlChars.Cr).Contains(e.KeyChar) Then
                    e.KeyChar = Chr(0)
                End If
            End If

            ' Column 5 takes whole numbers only, so unlike the amount columns a "." is swallowed
            ' here.
            If DataGridView4.CurrentCell.ColumnIndex = 5 Then
                If Not ("0123456789" & ControlChars.Back & ControlChars.Cr).Contains(e.KeyChar) Then
                    e.KeyChar = Chr(0)
                End If
            End If
        End If
    End Sub

    Private Sub EditingTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ''***this is for editing a textbox
        If DataGridView4.CurrentCell IsNot Nothing Then

            ' Text editors are filtered only from column 7 up; column 6 is filtered only when it
            ' edits as a combo.
            If DataGridView4.CurrentCell.ColumnIndex > 6 Then
                If Not ("0123456789." & ControlChars.Back & ControlChars.Cr).Contains(e.KeyChar) Then
                    e.KeyChar = Chr(0)
                End If
            End If
        End If
    End Sub

    Private Sub MyComboBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        'So you can keydown arrow to lower end of column even if you have another row below current selected

        If e.KeyCode = Keys.Enter Then

            If DataGridView4.CurrentCell IsNot Nothing Then
                ' Enter on the last row of an amount column moves the current cell up one row, or
                ' one column left when the grid has a single row.
                If DataGridView4.CurrentCell.ColumnIndex > 6 And DataGridView4.CurrentCell.RowIndex = DataGridView4.RowCount - 1 Then
                    If DataGridView4.RowCount > 1 Then
                        DataGridView4.CurrentCell = DataGridView4(DataGridView4.CurrentCell.ColumnIndex, DataGridView4.CurrentCell.RowIndex - 1)
                    Else
                        DataGridView4.CurrentCell = DataGridView4(DataGridView4.CurrentCell.ColumnIndex - 1, DataGridView4.CurrentCell.RowIndex)
                    End If

                ElseIf DataGridView4.CurrentCell.ColumnIndex > 5 And DataGridView4.CurrentCell.RowIndex = DataGridView4.RowCount - 1 AndAlso DataGridView4.Columns(DataGridView4.CurrentCell.ColumnIndex + 1).Visible Then
                    ' From column 6 on the last row, Enter jumps to the top row of the next column
                    ' when that column is visible.
                    DataGridView4.CurrentCell = DataGridView4(DataGridView4.CurrentCell.ColumnIndex + 1, 0)
                End If
            End If
        End If
    End Sub

    Private Sub EditingComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ''***this is for editing a combobox
        If DataGridView4.CurrentCell IsNot Nothing Then

            Dim cb As ComboBox = TryCast(sender, ComboBox)
            If cb IsNot Nothing Then
                ' The text is written into the cell straight away so the totals below see the new
                ' choice before the edit ends.
                DataGridView4.CurrentCell.Value = cb.Text

                ''***added 4-14-15
                If DataGridView4.CurrentCell.ColumnIndex > 6 Then
                    UpdateCellWithColumnTotal(DataGridView4.CurrentCell.ColumnIndex)
                End If

                ' Every row is repainted on each selection change, since any row's Tee value may
                ' have been the one edited.
                For i = 0 To DataGridView4.Rows.Count - 1
                    Dim strTeeColor As String = DataGridView4.Rows(i).Cells("Tee").Value
                    Dim clrBckgrnd As Color
                    Select Case strTeeColor
                        Case "Blue"
                            clrBckgrnd = Color.LightBlue
                        Case "White"
                            clrBckgrnd = Color.White
                        Case "Gold"
                            clrBckgrnd = Color.Gold
                        Case "Green"
                            clrBckgrnd = Color.LightGreen
                        Case "Red"
                            clrBckgrnd = Color.Salmon
                        Case "Silver"
                            clrBckgrnd = Color.Silver
                        Case Else
                            ' Empty or unlisted Tee values fall back to light gray, so each row
                            ' always gets a colour.
                            clrBckgrnd = Color.LightGray
                    End Select
                    DataGridView4.Rows(i).DefaultCellStyle.BackColor = clrBckgrnd
                Next
            End If
        End If
    End Sub


    Private Sub DataGridView4_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView4.CellValidating
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' A combo cell whose value is not in its column's list fails validation and raises
        ' DataError.
        If TypeOf (dgv.Columns((e.ColumnIndex))) Is DataGridViewComboBoxColumn Then
            Dim cbo As DataGridViewComboBoxColumn = CType(dgv.Columns((e.ColumnIndex)), DataGridViewComboBoxColumn)
            If Not cbo.Items.Contains(e.FormattedValue) Then
                ' Values typed into the DropDown-style editor are added to the column's list, so
                ' they pass validation. The value is added once, then offered in every cell of
                ' that column.
                cbo.Items.Add(e.FormattedValue)
            End If
        End If
    End Sub

#End Region

End Class
