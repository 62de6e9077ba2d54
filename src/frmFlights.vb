''' <summary>
''' Lets the user set how many flights an event has (1 to 26) and, for each flight, its letter name,
''' course and first start time in a grid, then stores them as one string of flights separated by
''' "|" with fields separated by ",". Load fills the count combo and calls FillGrid, which builds
''' the grid from myFlights.qty and myFlights.data. Picking a new count reads the FlightData stored
''' under that count, updates myFlights and rebuilds the grid. OK validates every row, serializes
''' the grid into myFlights.data, and writes both the count row (FlightNumber 0) and the row for the
''' chosen count to the Flights table. bFormIsLoaded keeps the combo handler idle until Load has
''' finished.
''' </summary>
Public Class frmFlights
    ''' <summary>
    ''' Set True only as the last step of Load and cleared on closing, so
    ''' cboFlights_SelectedIndexChanged does nothing while Load and its FillGrid call are still
    ''' setting the combo text.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False

    Private Sub frmFlights_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        bFormIsLoaded = False
    End Sub

    Private Sub frmFlights_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the flights topic of the help file in the application's startup folder; setting
        ' Handled stops the request from passing to a parent control.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/flights.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmFlights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting both limits to the current size keeps the user from resizing the form.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True
        Dim nn As Integer
        ' The 26 choices line up with the letters A to Z that FillGrid builds from the row number.
        For nn = 1 To 26
            cboFlights.Items.Add(nn)
        Next
        ' This is only a starting value, because FillGrid overwrites the combo text with
        ' myFlights.qty.
        cboFlights.Text = "1"
        FillGrid()
        bFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the grid on every call. Columns always come in the same order: 0 hidden
    ''' number, 1 name, 2 course combo, 3 first time. The index-based lookups here and in OK_Click
    ''' depend on that order.
    ''' </summary>
    Private Sub FillGrid()
        Dim Courses() As String
        Dim CourseData() As String
        Dim CourseArray As New ArrayList
        Dim CourseCnt As Integer = 0
        ' Goes between a course's name and its id in each combo item, so the id trails far behind
        ' the name and OK_Click can recover it by searching for a run of spaces.
        Dim sPad As String = "                                                                              "
        ' Each returned entry is comma-separated, with the course id in field 0 and the name in
        ' field 1.
        LoadArrayFromPage("/GetCourses.asp?", CourseArray, False)
        Courses = CourseArray.ToArray(GetType(String))
        Dim dgvstyle As New DataGridViewCellStyle
        dgvstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.ColumnHeadersDefaultCellStyle = dgvstyle
        Dim iRow As Integer
        Dim iCell As Integer
        Dim dgvtextboxcolumn As DataGridViewTextBoxColumn
        Dim dgvcomboboxcolumn As DataGridViewComboBoxColumn
        If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns.Clear()
        If DataGridView1.Rows.Count > 0 Then DataGridView1.Rows.Clear()
        dgvtextboxcolumn = New DataGridViewTextBoxColumn()
        dgvtextboxcolumn.HeaderText = "Number"
        dgvtextboxcolumn.Name = "FlightNumber"
        dgvtextboxcolumn.Width = 50
        dgvtextboxcolumn.Visible = False
        dgvtextboxcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(dgvtextboxcolumn)
        dgvtextboxcolumn = New DataGridViewTextBoxColumn()
        dgvtextboxcolumn.HeaderText = "Name"
        dgvtextboxcolumn.Name = "FlightName"
        dgvtextboxcolumn.Width = 75
        dgvtextboxcolumn.Visible = True
        dgvtextboxcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(dgvtextboxcolumn)
        dgvcomboboxcolumn = New DataGridViewComboBoxColumn()
        dgvcomboboxcolumn.HeaderText = "Course"
        dgvcomboboxcolumn.Name = "Course"
        dgvcomboboxcolumn.Width = 225
        dgvcomboboxcolumn.Visible = True
        dgvcomboboxcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        For Each Course As String In Courses
            CourseData = Course.Split(CType(",", Char))
            ' The first two entries (CourseCnt 0 and 1) are skipped. Only entries with two or
            ' three fields are added, e.g. "12, Oak Hills" becomes "Oak Hills" + padding + "12".
            If UBound(CourseData) = 1 And CourseCnt > 1 Then
                dgvcomboboxcolumn.Items.Add(Trim(CourseData(1)) & sPad & Trim(CourseData(0)))
            ElseIf UBound(CourseData) = 2 And CourseCnt > 1 Then
                dgvcomboboxcolumn.Items.Add(Trim(CourseData(1)) & sPad & Trim(CourseData(0)))
            End If
            CourseCnt += 1
        Next
        DataGridView1.Columns.Add(dgvcomboboxcolumn)

        dgvtextboxcolumn = New DataGridViewTextBoxColumn()
        dgvtextboxcolumn.HeaderText = "First Time"
        dgvtextboxcolumn.Name = "FirstTime"
        dgvtextboxcolumn.Visible = True
        dgvtextboxcolumn.Width = 80
        dgvtextboxcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(dgvtextboxcolumn)

        ' Row count comes from myFlights.qty; the combo handler sets qty before calling here so
        ' the user's choice survives.
        cboFlights.Text = myFlights.qty
        ' Template row with an empty course and an 8:00 AM default time. Each row overwrites the
        ' number and letter, so row 3 becomes "3","C".
        Dim arrRowData() As String = Split("1|A||8:00 AM", "|")
        For iRow = 1 To CInt(cboFlights.Text)
            arrRowData(0) = iRow
            arrRowData(1) = Chr(64 + iRow)
            DataGridView1.Rows.Add(arrRowData)
        Next
        Dim arrFlightData() As String
        Dim arrTempData() As String
        iRow = 0
        arrFlightData = Split(myFlights.data, "|")
        ' Saved values are applied only when the number of "|" pieces equals the flight count and
        ' the data is not "NoData"; otherwise the defaults stay. Each piece is
        ' "number,name,courseId,time".
        If arrFlightData.Length = myFlights.qty AndAlso myFlights.data <> "NoData" Then
            For iRow = 0 To arrFlightData.Length - 1
                iCell = 0
                arrTempData = Split(arrFlightData(iRow), ",")
                ' Uses the same skipping and formatting as the combo list, so the assigned value
                ' matches an item text exactly. If no course id matches, the course cell stays
                ' empty.
                For Each Course As String In Courses
                    CourseData = Course.Split(CType(",", Char))
                    If UBound(CourseData) = 1 And iCell > 1 Then
                        If CourseData(0) = arrTempData(2) Then
                            DataGridView1(2, iRow).Value = Trim(CourseData(1)) & sPad & Trim(CourseData(0))
                            Exit For
                        End If
                    ElseIf UBound(CourseData) = 2 And iCell > 1 Then
                        If CourseData(0) = arrTempData(2) Then
                            DataGridView1(2, iRow).Value = Trim(CourseData(1)) & sPad & Trim(CourseData(0))
                            Exit For
                        End If
                    End If
                    iCell += 1
                Next
                ' Name and time are taken from saved fields 1 and 3 whether or not a course
                ' matched.
                DataGridView1(1, iRow).Value = arrTempData(1)
                DataGridView1(3, iRow).Value = arrTempData(3)
            Next
        End If
    End Sub

    Private Sub cboFlights_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFlights.SelectedIndexChanged
        If bFormIsLoaded = False Then Exit Sub
        Dim rtnData As New System.Collections.ArrayList
        ' Reads the stored flight set whose FlightNumber equals the chosen count, and uses the
        ' first result.
        LoadArrayFromTable("SELECT FlightData FROM Flights WHERE FlightNumber = " & CInt(Me.cboFlights.Text.ToString()).ToString(), rtnData)
        myFlights.data = CType(rtnData(0), String)
        myFlights.qty = CInt(Me.cboFlights.Text.ToString)
        FillGrid()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        'send sql to update DB
        Dim theFlightNumber As String = ""
        Dim theResult As String = ""
        ' Cleared first because the loop below builds the string by appending.
        myFlights.data = ""
        Dim idx As Integer = 0
        Dim idx2 As Integer = 0
        Dim ctr1 As Integer = 0
        Dim ctr2 As Integer = 0
        Try
            Dim row1 As Object
            For Each row1 In DataGridView1.Rows
                ' ctr2 (name) and ctr1 (time) hold the 1-based number of the last bad row seen. A
                ' blank name, or one containing a separator, would break the stored format.
                If row1.Cells("FlightName").Value.ToString.Trim() = vbNullString OrElse row1.Cells("FlightName").Value.ToString.IndexOfAny(New Char() {","c, "|"c}) >= 0 Then ctr2 = idx + 1
                If Not IsDate(row1.Cells("FirstTime").Value.ToString.Trim()) Then
                    ctr1 = idx + 1
                Else
                    ' Valid times are rewritten in the short time format, so stored times share
                    ' one form.
                    row1.Cells("FirstTime").Value = CDate(row1.Cells("FirstTime").Value).ToShortTimeString
                End If
                idx = idx + 1
            Next
            idx = 0
            If ctr2 = 0 And ctr1 = 0 Then
                For Each row1 In DataGridView1.Rows
                    ' InStr is 1-based. A hit after position 1 means padding follows a name, and
                    ' trimming the rest gives the id, e.g. "Oak Hills" + padding + "12" gives
                    ' "12". A row with no course stores "1".
                    idx2 = InStr(row1.Cells(2).Value.ToString, "    ")
                    If idx2 > 1 Then
                        theResult = Mid(row1.Cells(2).Value.ToString, idx2).Trim
                    Else
                        theResult = CStr(1)
                    End If
                    ' The last row gets no trailing "|", so splitting yields exactly one piece per
                    ' flight, which FillGrid's length check expects.
                    If idx = DataGridView1.Rows.Count - 1 Then
                        myFlights.data &= row1.Cells("FlightNumber").Value.ToString & "," & row1.Cells("FlightName").Value.ToString & "," & theResult & "," & row1.Cells("FirstTime").Value.ToString
                    Else
                        myFlights.data &= row1.Cells("FlightNumber").Value.ToString & "," & row1.Cells("FlightName").Value.ToString & "," & theResult & "," & row1.Cells("FirstTime").Value.ToString & "|"
                    End If
                    idx = idx + 1
                Next
                Dim sFlights As String = CInt(Me.cboFlights.Text.Trim).ToString()
                ' Single quotes are doubled so the data fits inside the SQL string literal.
                Dim sData As String = myFlights.data.Replace("'", "''")
                Dim DBResults As New ArrayList
                ' Row 0 holds the current flight count; the other row holds the data for this
                ' count.
                theFlightNumber = "SELECT * FROM Flights WHERE FlightNumber = 0 Or FlightNumber = " & sFlights
                LoadArrayFromTable(theFlightNumber, DBResults)
                'update row 0 and update selected row
                If DBResults.Count = 2 Then
                    theFlightNumber = "UPDATE Flights Set FlightData = '" & sFlights & "' WHERE FlightNumber = 0"
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, theFlightNumber)
                    theFlightNumber = "UPDATE Flights Set FlightData = '" & sData & "' WHERE FlightNumber = " & sFlights
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, theFlightNumber)
                Else
                    'update row 0 and insert selected row
                    If DBResults.Count > 0 And DBResults(0) = "NoData" Then
                        theFlightNumber = "INSERT INTO Flights (FlightNumber, FlightData) VALUES (0,'" & sFlights & "')"
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, theFlightNumber)
                    End If
                    If DBResults.Count = 1 Then
                        theFlightNumber = "UPDATE Flights Set FlightData = '" & sFlights & "' WHERE FlightNumber = 0"
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, theFlightNumber)
                    End If
                    theFlightNumber = "INSERT INTO Flights (FlightNumber, FlightData) VALUES (" & sFlights & ",'" & sData & "')"
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, theFlightNumber)
                End If
                ' myFlights.qty changes only after the database writes were sent.
                myFlights.qty = CInt(Me.cboFlights.Text.Trim)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Dim sMsg As String = ""
                ' Only the last bad row of each kind is reported. The wording depends on whether
                ' the name was blank or held a forbidden character.
                If ctr2 > 0 Then sMsg = "Row " & ctr2 & " has a bad Value. It cannot be blank" & If(DataGridView1.Rows(ctr2 - 1).Cells("FlightName").Value.ToString.Trim() = vbNullString, ".", " or contain a comma or a | character.")
                If ctr1 > 0 Then
                    If ctr2 > 0 Then
                        sMsg &= vbNewLine & vbNewLine & "Row " & ctr1 & " has a bad Value. It must follow this convention - 8:00 AM"
                    Else
                        sMsg = "Row " & ctr1 & " has a bad Value. It must follow this convention - 8:00 AM"
                    End If
                End If
                MB(sMsg, False, 0)
            End If
        Catch ex As Exception
            ' Any exception during validation or saving is shown and logged, and the form stays
            ' open.
            MB(ex.ToString & "Bad Value", False, 0)
            Dim ErrorHandler As New ErrorLogger
            ErrorHandler.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, _
ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles DataGridView1.DataError
        ' Shows the error context first, then a message for each of the four contexts checked
        ' below.
        MessageBox.Show("Error happened " & e.Context.ToString())

        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            MessageBox.Show("Commit error")
        End If
        If (e.Context = DataGridViewDataErrorContexts.CurrentCellChange) Then
            MessageBox.Show("Cell change")
        End If
        If (e.Context = DataGridViewDataErrorContexts.Parsing) Then
            MessageBox.Show("parsing error")
        End If
        If (e.Context = DataGridViewDataErrorContexts.LeaveControl) Then
            MessageBox.Show("leave control error")
        End If

        ' For a ConstraintException the row and the cell are marked with error text and the
        ' exception is not rethrown. Other exceptions leave ThrowException unchanged.
        If (TypeOf (e.Exception) Is ConstraintException) Then
            Dim view As DataGridView = CType(sender, DataGridView)
            view.Rows(e.RowIndex).ErrorText = "an error"
            view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"

            e.ThrowException = False
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
