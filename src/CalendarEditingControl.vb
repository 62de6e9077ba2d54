''' <summary>
''' Time-of-day picker used as the editing control for grid cells; value and text move through the
''' IDataGridViewEditingControl members.
''' </summary>
Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl
    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()
        Format = DateTimePickerFormat.Time
        ShowUpDown = True
        ' CustomFormat only takes effect once Format is Custom, so this must follow the Time
        ' setting; ShowUpDown swaps the drop-down calendar for a spinner.
        Format = DateTimePickerFormat.Custom
        CustomFormat = "h:mm tt"
    End Sub

    Property EditingControlFormattedValue() As Object Implements _
         IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The grid receives the edited value as short time text, not as a DateTime.
            Return Value.ToShortTimeString()
        End Get
        Set(ByVal value As Object)
            Try
                ' This will throw an exception of the string is 
                ' null, empty, or not in the format of a time.
                Me.Value = DateTime.Parse(CStr(value))
            Catch
                ' In the case of an exception, just use the default
                ' value so we're not left with a null value.
                Me.Value = DateTime.Now
            End Try
        End Set
    End Property


    Public Function GetEditingControlFormattedValue( _
        ByVal context As DataGridViewDataErrorContexts) _
        As Object Implements _
        IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Value.ToShortTimeString()
    End Function


    ' Implements the 
    ' IDataGridViewEditingControl.ApplyCellStyleToEditingControl method.
    Public Sub ApplyCellStyleToEditingControl( _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle) _
        Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the font is taken from the cell style; colors and alignment stay as the picker's
        ' own.
        Me.Font = dataGridViewCellStyle.Font()
    End Sub


    Property EditingControlRowIndex() As Integer _
        Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property


    Public Function EditingControlWantsInputKey( _
        ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) _
        As Boolean Implements _
        IDataGridViewEditingControl.EditingControlWantsInputKey


        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            ' These navigation keys step through the time fields, so the picker keeps them even
            ' when the grid wants them.
            Case Keys.Left, Keys.Right, Keys.Down, Keys.Up, _
                Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                ' Any other key stays with the picker only when the grid does not claim it, so
                ' keys the grid wants still reach the grid.
                Return Not dataGridViewWantsInputKey
        End Select
    End Function


    ' Implements the IDataGridViewEditingControl.PrepareEditingControlForEdit 
    ' method.
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
        Implements IDataGridViewEditingControl.PrepareEditingControlForEdit


    End Sub


    ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
        Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' A new time never changes the control's size or place, so the grid need not
            ' reposition it.
            Return False
        End Get
    End Property


    Property EditingControlDataGridView() As DataGridView _
        Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property


    Property EditingControlValueChanged() As Boolean _
        Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property


    ReadOnly Property EditingPanelCursor() As Cursor _
        Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property


    Protected Overrides Sub OnValueChanged( _
        ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell have changed.
        valueIsChanged = True
        ' Without this call the grid does not treat the cell as edited, and the new time is not
        ' committed when editing ends.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class

''' <summary>
''' Grid column whose cells hold a time of day and are edited with CalendarEditingControl.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub

End Class

''' <summary>
''' A time-of-day cell: shows its Date value as short time and hands it to the editing control.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        Me.Style.Format = "t"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object,
                                                  ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' The grid has made the time editor from EditType. Mono's grid has already placed it, and its
        ' text-box cell would put a text box of its own in its place; Mono tells the editor its grid
        ' only after this call, and the time set below reports to the grid.
        If DataGridView.EditingControl.Parent Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim ctl As CalendarEditingControl = CType(DataGridView.EditingControl, CalendarEditingControl)
        ctl.EditingControlDataGridView = DataGridView
        If TypeOf Me.Value Is DateTime Then
            ctl.Value = CType(Me.Value, DateTime)
        ElseIf Me.Value IsNot Nothing AndAlso IsDate(Me.Value) Then
            ctl.Value = CDate(Me.Value)
        Else
            ctl.Value = CType(Me.DefaultNewRowValue, DateTime)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DateTime)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return DateTime.Now
        End Get
    End Property

End Class
