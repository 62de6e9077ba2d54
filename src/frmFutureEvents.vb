Imports System.ComponentModel

Public Class frmFutureEvents
    ''' <summary>
    ''' Active member rows, loaded once in Load as comma-separated text. BuildMemberList splits each
    ''' row: field 0 is the member number, and fields 1 and 2 fill the Last and First columns. Every
    ''' event's roster is matched against this same list.
    ''' </summary>
    Dim myMemberList As New ArrayList
    Public iCallingTab As Integer
    Public bUpdateOK As Integer
    ''' <summary>
    ''' Set to True while a member add or removal, an event update or a delete is being written, and
    ''' set back to False when it finishes.
    ''' </summary>
    Dim bEditing As Boolean
    ''' <summary>
    ''' Row of DataGridView1 to reselect after FillEventsGrid rebuilds it. A value of -1 means no
    ''' row is remembered, and the first row is selected instead. The member buttons and Button3 set
    ''' it from the current row before they refill the grid.
    ''' </summary>
    Dim iIndex As Integer
    ''' <summary>
    ''' True only while FillEventsGrid is adding rows. DataGridView1_SelectionChanged then ignores
    ''' the selection events that Rows.Clear and Rows.Add raise, so it does not load the edit
    ''' controls from a half-built grid.
    ''' </summary>
    Dim bFillingGrid As Boolean
    ''' <summary>
    ''' Gates CheckForChanges and the restoring of a remembered row. It is False until Load
    ''' finishes. SelectionChanged sets it to False again while it copies a row into the edit
    ''' controls, so the change events those assignments raise do not enable Button3.
    ''' </summary>
    Dim bFormLoaded As Boolean
    Private Sub frmFutureEvents_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' The form is hidden and pending messages are pumped before the grid is rebuilt. The user
        ' then sees the refreshed list, not rows being cleared and added one by one.
        Visible = False
        Application.DoEvents()
        FillEventsGrid()
        Visible = True
    End Sub
    Private Sub frmFutureEvents_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close of the form, whether by the user or by code, runs UpdateEventData first.
        UpdateEventData()
    End Sub

    Private Sub frmFutureEvents_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' The help file is expected in the application's startup folder, and the topic argument
        ' opens the scheduled events page inside it. HelpToolStripButton reaches this handler by
        ' sending F1.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/scheduledevents.htm")
        ' Marking the request handled stops it from bubbling up to the parent control, so only
        ' this topic opens.
        hlpevent.Handled = True
    End Sub

    Private Sub frmFutureEvents_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' Reloads the shared myFutureEventList through GetFutureEvents whenever focus leaves this
        ' form. The list then reflects the adds, edits and deletes made here, not the state at the
        ' last grid fill.
        GetFutureEvents(myFutureEventList)
    End Sub

    Private Sub frmFutureEvents_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Visible = False
        Application.DoEvents()
        Me.AutoSize = True
        ' Fixed background colour given as red 255, green 224, blue 192.
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))

        ' bFormLoaded stays False until the end of Load. The SelectedIndexChanged and TextChanged
        ' events raised while the combos and pickers are filled below therefore cannot run
        ' CheckForChanges against a grid that is not built yet.
        bFormLoaded = False
        ' Starting at -1 makes the first FillEventsGrid select row 0.
        iIndex = -1

        DataGridView1.ClearSelection()

        DateTimePicker1.Format = DateTimePickerFormat.Custom
        ' The time picker shows only hour, minutes and AM/PM. Its Text in this format is what
        ' Button1_Click and Button3_Click write to EventTime, and what CheckForChanges compares
        ' with the stored time.
        DateTimePicker1.CustomFormat = "h:mm tt"

        'Fill Tee Times Combo
        For X As Integer = 0 To 100 Step 1
            ' The tee-time choices are the strings "0" to "100". SelectionChanged selects by
            ' string, so a stored count is only selected when it is one of these strings.
            CBOTimes.Items.Add(X.ToString)
        Next
        CBOTimes.Text = CStr(0)

        bUpdateOK = 0

        'Fill Each Combo
        Dim sCourses() As String
        Dim myCourseList As New ArrayList
        ' The course page returns one text line per entry; these lines are turned into CourseInfo
        ' items below.
        LoadArrayFromPage("/GetCourses.asp?", myCourseList, False)
        sCourses = CType(myCourseList.ToArray(GetType(String)), String())

        cmbCourses.Items.Clear()
        Dim iCount As Integer = 0
        Dim mySplitCourse() As String
        Dim myCourse As CourseInfo
        For Each sCourse As String In sCourses
            mySplitCourse = sCourse.Split(","c)
            ' The first two returned lines are skipped (iCount > 1). Only lines with two or three
            ' comma-separated fields become courses, with field 0 parsed as the ID and field 1 as
            ' the name; a third field is ignored. For example, "12,North" becomes ID 12, Name
            ' "North", and a line with four fields is dropped. CInt throws if field 0 is not
            ' numeric.
            If UBound(mySplitCourse) = 1 And iCount > 1 Then
                myCourse = New CourseInfo
                myCourse.ID = CInt(mySplitCourse(0))
                myCourse.Name = mySplitCourse(1)
                cmbCourses.Items.Add(myCourse)
            ElseIf UBound(mySplitCourse) = 2 And iCount > 1 Then
                myCourse = New CourseInfo
                myCourse.ID = CInt(mySplitCourse(0))
                myCourse.Name = mySplitCourse(1)
                cmbCourses.Items.Add(myCourse)
            End If
            iCount = iCount + 1
        Next

        DataGridView1.RowHeadersWidth = 25
        DataGridView2.RowHeadersWidth = 25
        DataGridView3.RowHeadersWidth = 25

        'Get Member List
        LoadArrayFromPage("/GetActiveMembers.asp?", myMemberList, False)

        ' FillEventsGrid must run after cmbCourses is filled. It turns each event's course ID into
        ' "ID, Name" by looking the ID up in the combo's items.
        FillEventsGrid()

        Application.DoEvents()
        Visible = True

        Application.DoEvents()

        ' Only from here on are change checks and remembered-row selection allowed.
        bFormLoaded = True
    End Sub


    Public Sub FillEventsGrid()
        ' Refreshes the shared myFutureEventList first, so each fill shows a freshly loaded list
        ' rather than the copy from the previous fill.
        GetFutureEvents(myFutureEventList)
        '
        bFillingGrid = True
        '
        DataGridView1.Rows.Clear()
        ' The columns are recreated on every fill. Their order (ID, EventDate, EventData,
        ' EventCourse, EventTime, TeeTimes, Note) matches the order of the pipe-separated fields
        ' of an event record, which lets a split record go straight into Rows.Add.
        DataGridView1.Columns.Clear()
        '
        DataGridView2.Rows.Clear()
        ' DataGridView2 is emptied here as well, so the participant roster never shows a previous
        ' event's data. BuildMemberList refills it when a row is selected.
        DataGridView2.Columns.Clear()
        '
        Dim myColumn As DataGridViewTextBoxColumn
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "ID"
        myColumn.Name = "ID"
        myColumn.Width = 50
        ' Hidden, but read as the event's database key by the delete, add, remove, update and
        ' guest-list code.
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Date"
        myColumn.Name = "EventDate"
        myColumn.Width = 80
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Event Data"
        myColumn.Name = "EventData"
        myColumn.Width = 80
        ' Hidden column holding the "~"-separated roster string that BuildMemberList and the
        ' member buttons parse.
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Course"
        myColumn.Name = "EventCourse"
        myColumn.Width = 220
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Time"
        myColumn.Name = "EventTime"
        myColumn.Width = 50
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Tee Times"
        myColumn.Name = "TeeTimes"
        ' Hidden; SelectionChanged copies it into CBOTimes, and CheckForChanges compares CBOTimes
        ' with it.
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Note"
        myColumn.Name = "Note"
        myColumn.Width = 50
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(myColumn)
        '
        DataGridView1.Columns("EventDate").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        '
        Dim sTheEvent() As String
        For iCtr As Integer = 0 To myFutureEventList.Count - 1
            sTheEvent = Split(CStr(myFutureEventList(iCtr)), "|")
            'Update for Tee Time Note.
            If sTheEvent.Length = 6 Then
                ' A record with six fields has no Note. An empty Note field is appended to the
                ' entry in myFutureEventList itself, and the record is split again. For example,
                ' "5|date|NoData|12|time|8" becomes seven fields ending in an empty Note.
                myFutureEventList(iCtr) = myFutureEventList(iCtr) & "|"
            End If
            sTheEvent = Split(CStr(myFutureEventList(iCtr)), "|")
            ' Caps the array at indexes 0 to 6 to fit the seven columns; a record with fewer
            ' fields is left as it is.
            ReDim Preserve sTheEvent(Math.Min(6, UBound(sTheEvent)))   ' SavedOrder (8th) has no column
            ' Records with an empty date, or fewer than seven fields after padding, are not shown.
            ' The stored date becomes a long date string and the time a short time string. The
            ' grid cells therefore hold display text, which later code converts back with CDate,
            ' DateTime.Parse or Convert.ToDateTime.
            If (sTheEvent(1) <> "" And sTheEvent.Length >= 7) Then
                sTheEvent(1) = Convert.ToDateTime(sTheEvent(1)).ToLongDateString
                sTheEvent(4) = Convert.ToDateTime(sTheEvent(4)).ToShortTimeString

                ' The course ID in field 3 is replaced by "ID, Name" when a course with that ID is
                ' in cmbCourses; for example, 12 becomes "12, North". SelectionChanged and
                ' CheckForChanges recover the ID with Val, which reads only the leading number. If
                ' no course matches, the bare ID is shown.
                For i = 0 To cmbCourses.Items.Count - 1
                    Dim item As CourseInfo = DirectCast(cmbCourses.Items(i), CourseInfo)
                    If item.ID = sTheEvent(3) Then
                        sTheEvent(3) = item.ID & ", " & item.Name
                        Exit For
                    End If
                Next i

                DataGridView1.Rows.Add(sTheEvent)
            Else
                If (sTheEvent(1) <> "" And sTheEvent.Length >= 7) Then
                    sTheEvent(1) = Convert.ToDateTime(sTheEvent(1)).ToLongDateString
                    sTheEvent(4) = Convert.ToDateTime(sTheEvent(4)).ToShortTimeString

                    For i = 0 To cmbCourses.Items.Count - 1
                        Dim item As CourseInfo = DirectCast(cmbCourses.Items(i), CourseInfo)
                        If item.ID = sTheEvent(3) Then
                            sTheEvent(3) = item.ID & ", " & item.Name
                            Exit For
                        End If
                    Next i

                    DataGridView1.Rows.Add(sTheEvent)
                End If
            End If
        Next

        ' From here on, selection events are handled normally again.
        bFillingGrid = False

        Application.DoEvents()

        ' After a fill, a missing or out-of-range remembered index selects row 0; for example,
        ' iIndex 4 with only three rows left falls back to row 0. Otherwise the remembered row is
        ' restored, but only once the form has finished loading. In both cases the grid must
        ' already have a current row.
        If iIndex = -1 Or iIndex > DataGridView1.RowCount - 1 Then
            If Not DataGridView1.CurrentRow Is Nothing And DataGridView1.RowCount > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells("EventCourse")
                SelectRowInGrid(DataGridView1, 0)
            End If
        Else
            If bFormLoaded And Not DataGridView1.CurrentRow Is Nothing And DataGridView1.RowCount > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Rows(iIndex).Cells("EventCourse")
                SelectRowInGrid(DataGridView1, iIndex)
            End If
        End If

        ' Moves Time to display position 3 so it appears before Course on screen. Column indexes
        ' and the names used elsewhere are unchanged.
        DataGridView1.Columns("EventTime").DisplayIndex = 3

    End Sub

    ''' <summary>
    ''' Adds a new event from the edit controls. It checks for an existing event on the chosen date,
    ''' inserts a row with an empty roster, refills the grid and optionally emails the members. The
    ''' status bar text is replaced while this runs and restored at the end, also after an error.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sCurStat As String = frmMain.ToolStripStatusLabel5.Text
        Try
            frmMain.ToolStripStatusLabel5.Text = "Adding New Event. Please Wait..."
            Application.DoEvents()

            Dim bOK As Boolean = True
            ' The note is prepared twice: apostrophes become backticks for the email text, and are
            ' doubled for the SQL string literal.
            Dim sNote As String = tbNote.Text.Trim.Replace("'", "`")
            Dim sNewDate As String = DateTimePicker2.Value.Date.ToShortDateString
            Dim sTime As String = DateTimePicker1.Text
            Dim sTeeTimes As String = CBOTimes.Text
            Dim sTypedNote As String = tbNote.Text.Trim.Replace("'", "''")
            Dim sOrder As String = ""
            Dim TheDate As Date
            ' The picker date is converted to yyyy-MM-dd, so the lookup and the insert compare and
            ' store it in one format whatever the regional short-date setting.
            TheDate = Convert.ToDateTime(sNewDate)
            sNewDate = TheDate.ToString("yyyy-MM-dd")
            ' cmbCourses must have a selection, because myCourse.ID is read for the insert.
            Dim myCourse As CourseInfo = DirectCast(cmbCourses.SelectedItem, CourseInfo)
            Dim SQL As String = "Select * From FutureEvents Where EventDate = '" & sNewDate & "'"
            Dim al As New ArrayList
            al.Clear()
            LoadArrayFromTable(SQL, al)
            ' A first item of "NoData" is treated as no event on that date, and the event is
            ' inserted without asking. Any other result asks before adding a second event on the
            ' same date. If the lookup returns no items at all, nothing is inserted and no email
            ' is offered.
            If al.Count > 0 Then
                If al.Item(0) = "NoData" Then
                    ' The new row starts with EventData "NoData" (no participants) and an empty
                    ' SavedOrder. Tee times go through Val, so non-numeric text becomes 0.
                    SQL = "Insert Into FutureEvents (EventDate, EventData, EventCourse, EventTime, TeeTimes, Note, SavedOrder) Values ('" &
                       sNewDate & "', 'NoData', " & myCourse.ID & ", '" & sTime & "', " & CInt(Val(CBOTimes.Text)) & ", '" & tbNote.Text.Trim.Replace("'", "''") & "', '" & sOrder & "')"
                    ' The database name passed to SendSQL is the league name lowercased with
                    ' spaces removed; for example, "Sunday League" gives "sundayleague". Every
                    ' write in this form uses the same rule.
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                    bOK = True
                    FillEventsGrid()
                Else
                    ' Moves the current cell to the grid row whose date matches the new one, so
                    ' the user can see the existing event; with several matches the last one wins.
                    ' The display date is parsed back from its long date text.
                    For i As Integer = 0 To DataGridView1.Rows.Count - 1
                        TheDate = Convert.ToDateTime(DataGridView1.Rows(i).Cells("EventDate").Value)
                        If TheDate.ToString("yyyy-MM-dd") = sNewDate Then
                            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
                        End If
                    Next
                    bOK = False
                    ' MB is called with 4, and a result of 6 is taken as confirmation, the same
                    ' pattern as the other prompts in this form.
                    If MB("An Event for that Date Already Exists! Do you want to Continue?", 4, "Continue?") = 6 Then
                        SQL = "Insert Into FutureEvents (EventDate, EventData, EventCourse, EventTime, TeeTimes, Note, SavedOrder) Values ('" & _
                       sNewDate & "', 'NoData', " & myCourse.ID & ", '" & sTime & "', " & CInt(Val(sTeeTimes)) & ", '" & sTypedNote & "', '" & sOrder & "')"
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                        bOK = True
                        FillEventsGrid()
                    End If
                End If
                ' bOK is True here only after an insert, so declining the duplicate prompt also
                ' skips the email offer.
                If bOK Then
                    frmMain.ToolStripStatusLabel5.Text = "Sending Email. Please Wait..."
                    If MB("Would you like GALVOVIO to Send your Members an Email Informing them of this New Event?", 4, "Email?") = 6 Then
                        Dim alMemberList As New ArrayList
                        ' The personal data rows are pipe-separated, with the email address in
                        ' field 15, so every row needs at least sixteen fields. Only addresses
                        ' that pass IsValidEmail are trimmed and joined with ";" into one
                        ' recipient list.
                        LoadArrayFromPage("/GetAllPersonalData.asp?", alMemberList, False)
                        Dim strMessage As String = ""
                        Dim sMemberList As String = ""
                        Dim sa() As String
                        Dim iEmailCt As Integer = 0
                        For i As Integer = 0 To alMemberList.Count - 1
                            sa = Split(CType(alMemberList.Item(i), String), "|")
                            If IsValidEmail(sa(15)) Then
                                If iEmailCt = 0 Then
                                    sMemberList = sa(15).Trim
                                Else
                                    sMemberList = sMemberList & ";" & sa(15).Trim
                                End If
                                iEmailCt = iEmailCt + 1
                            End If
                        Next
                        ' The message uses the yyyy-MM-dd date and the picker's time text. The
                        ' note goes as a separate argument and gets its prefix only when it is not
                        ' empty.
                        strMessage = "There was a New Event at " & myCourse.Name & " on " & sNewDate & _
                                    " at " & sTime & " Added to your " & myEventData.LeagueName & " Web Site. There were " & _
                                    sTeeTimes & " Tee Times procured by your GarraRo Administrator."
                        If sNote <> "" Then
                            sNote = "The Following Note was also Added: " & sNote
                        End If
                        ' A failed send is logged with the recipient list and the message, but the
                        ' user is not told.
                        If Not SendNewEventEmail(strMessage, sMemberList, sNote) Then
                            Dim myErrorLogger As New ErrorLogger
                            myErrorLogger.WriteToErrorLog("No Email Sent - Email List = " & sMemberList, "No Email Sent - Mseeage - " & strMessage, "Error")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as a missing course selection or a failed date conversion, is
            ' logged with its stack trace and reported. The status text is still restored below.
            Dim myErrorLogger As New ErrorLogger
            myErrorLogger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            MB("Unable to Complete the New Event: " & ex.Message, False, 0)
        End Try
        frmMain.ToolStripStatusLabel5.Text = sCurStat
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub

    ''' <summary>
    ''' Copies the newly selected event into the edit controls and rebuilds the member grids and the
    ''' guest list. It runs only when a row is current and FillEventsGrid is not adding rows.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If Not DataGridView1.CurrentRow Is Nothing And bFillingGrid = False Then
            bFormLoaded = False
            '
            'Set Course
            Dim iCourse As Integer = CInt(Val(DataGridView1.CurrentRow.Cells("EventCourse").Value))
            Dim myCourse As CourseInfo = DirectCast(cmbCourses.SelectedItem, CourseInfo)
            ' The course is matched by the number Val reads from the "ID, Name" text. Selecting it
            ' raises SelectedIndexChanged, which finds bFormLoaded False and does nothing.
            For i = 0 To cmbCourses.Items.Count - 1
                Dim item As CourseInfo = DirectCast(cmbCourses.Items(i), CourseInfo)
                If item.ID = iCourse Then
                    cmbCourses.SelectedIndex = i
                End If
            Next i
            ' The long date display text is parsed back into the date picker.
            DateTimePicker2.Value = CDate(DataGridView1.CurrentRow.Cells("EventDate").Value)
            '
            'Fill Member List
            BuildMemberList(DataGridView1.CurrentRow.Cells("EventData").Value.ToString)
            '
            If Val(DataGridView1.CurrentRow.Cells("TeeTimes").Value) > 0 Then
                ' A tee count above zero selects the matching string among "0" to "100". Zero,
                ' empty or non-numeric values select "0".
                CBOTimes.SelectedItem = DataGridView1.CurrentRow.Cells("TeeTimes").Value.ToString
            Else
                CBOTimes.SelectedItem = "0"
            End If
            tbNote.Text = DataGridView1.CurrentRow.Cells("Note").Value.ToString
            ' The short time text is parsed back into the time picker, so the cell must hold a
            ' parsable time.
            DateTimePicker1.Value = DateTime.Parse(DataGridView1.CurrentRow.Cells("EventTime").Value.ToString)
            '
            UpdateGuestList()
            '
            bFormLoaded = True

        End If
    End Sub

    ''' <summary>
    ''' Refills the Guest List drop-down for the current event. With UseFutureEvents the guests are
    ''' requested by event ID, otherwise by the round date of myFutureEvent. The count is shown in
    ''' the drop-down's text.
    ''' </summary>
    Public Sub UpdateGuestList()
        Dim alGuests As New ArrayList
        If myEventData.UseFutureEvents Then
            LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & DataGridView1.CurrentRow.Cells("ID").Value.ToString, alGuests, False)
        Else
            LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), alGuests, False)
        End If

        Dim iGuests As Integer = 0

        tsGuestList.DropDownItems.Clear()
        Dim sb() As String
        For j As Integer = 0 To alGuests.Count - 1
            ' Each guest record is pipe-split, and its menu entry shows field 2, a comma, then
            ' field 1.
            sb = Split(CStr(alGuests(j)), "|")
            ' In event-ID mode a guest is counted only when field 8 equals the current event ID,
            ' so records for other events are skipped. When the ID is below 0, or in date mode,
            ' every returned guest is counted.
            If myEventData.UseFutureEvents And (Int(DataGridView1.CurrentRow.Cells("ID").Value.ToString) > -1) Then
                If Trim(sb(8)) = DataGridView1.CurrentRow.Cells("ID").Value.ToString Then
                    Dim tItem As New ToolStripMenuItem(sb(2) & ", " & sb(1), Nothing)
                    tsGuestList.DropDownItems.Add(tItem)
                    iGuests = iGuests + 1
                End If
            Else
                iGuests = iGuests + 1
                Dim tItem As New ToolStripMenuItem(sb(2) & ", " & sb(1), Nothing)
                tsGuestList.DropDownItems.Add(tItem)
            End If
        Next
        ' With no guests, a disabled "No Guests" item keeps the drop-down from being empty.
        If iGuests = 0 Then
            Dim tItem As New ToolStripMenuItem("No Guests", Nothing)
            tItem.Enabled = False
            tsGuestList.DropDownItems.Add(tItem)
        End If
        tsGuestList.Text = "Guest List (" & iGuests & ")"
    End Sub


    ''' <summary>
    ''' Splits the active members into participants of the given event (DataGridView2, with status
    ''' and tee) and everyone else (DataGridView3), then updates the two count labels. sData is the
    ''' event's "~"-separated roster.
    ''' </summary>
    Public Sub BuildMemberList(ByVal sData As String)
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()
        DataGridView3.Rows.Clear()
        DataGridView3.Columns.Clear()
        Dim myColumn As DataGridViewTextBoxColumn
        Dim iParticipatingMembers As Integer = 0
        Dim iNonParticipatingMembers As Integer = 0
        '
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "MemberNumber"
        myColumn.Name = "MemberNumber"
        myColumn.Width = 80
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myColumn)
        '
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Last"
        myColumn.Name = "Last"
        myColumn.Width = 80
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView2.Columns.Add(myColumn)
        '
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "First"
        myColumn.Name = "First"
        myColumn.Width = 80
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView2.Columns.Add(myColumn)
        '
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Status"
        myColumn.Name = "Status"
        myColumn.Width = 60
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myColumn)
        '
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Tee"
        myColumn.Name = "Tee"
        myColumn.Width = 60
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myColumn)
        '
        DataGridView2.Columns("Tee").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        '
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Member Number"
        myColumn.Name = "MemberNumber"
        myColumn.Width = 80
        myColumn.Visible = False
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.Columns.Add(myColumn)
        '
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "Last"
        myColumn.Name = "Last"
        myColumn.Width = 80
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(myColumn)
        '
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        myColumn = New DataGridViewTextBoxColumn
        myColumn.HeaderText = "First"
        myColumn.Name = "First"
        myColumn.Width = 80
        myColumn.Visible = True
        myColumn.ReadOnly = True
        myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(myColumn)
        '
        DataGridView3.Columns("First").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        '
        Dim sArray() As String
        Dim sMember() As String
        Dim sEventData() As String
        Dim bFoundMember As Boolean
        '
        Dim iNewMem As Integer = 10000
        Dim alZ As New ArrayList
        Dim alHcap As New ArrayList
        Dim myMemNum As Double
        '
        'Find Max Number of Members
        LoadArrayFromPage("/GetLastMemberNumber.asp?", alZ, False)
        ' The handicap table size comes from the last member number when that page returns exactly
        ' one line; otherwise the default of 10000 stays.
        If alZ.Count = 1 Then iNewMem = CInt(alZ(0))
        alZ.Clear()
        ' A fresh active-member list used only for handicaps, separate from myMemberList.
        LoadArrayFromPage("/GetActiveMembers.asp?", alZ, False)
        '
        'Set HCaps to 0
        For X As Integer = 0 To iNewMem
            ' alHcap gets iNewMem + 1 empty entries, so member numbers 0 through iNewMem can be
            ' used directly as indexes.
            alHcap.Add("")
        Next
        '
        'Get Current Handicaps
        For i As Integer = 2 To alZ.Count - 1
            ' As with the course list, the first two lines are skipped. Field 0 is the member
            ' number, and the handicap is field 6 when UsePersonalHdcp is set, otherwise field 5.
            ' Numbers of 0 or below, including non-numeric text, are ignored.
            sArray = Split(CStr(alZ(i)), ",")
            myMemNum = Val(sArray(0))
            If myMemNum > 0 Then
                If myEventData.UsePersonalHdcp Then
                    alHcap(CInt(myMemNum)) = sArray(6)
                Else
                    alHcap(CInt(myMemNum)) = sArray(5)
                End If
            End If
        Next

        ' Roster entries have the form "member_tee_status"; for example,
        ' "104_White_Yes~57_Red_Late" splits into two entries. An sData of "NoData" yields one
        ' entry that matches no member.
        sEventData = Split(sData, "~")
        '
        For iRowNumber As Integer = 0 To myMemberList.Count - 1
            bFoundMember = False
            ' Every member is checked against every roster entry. An entry counts only if it has
            ' exactly three parts and its first part equals the member's field 0 as text. A member
            ' listed twice gets two rows and is counted twice.
            sArray = Split(CStr(myMemberList.Item(iRowNumber)), ",")
            For j As Integer = 0 To sEventData.Length() - 1
                sMember = Split(sEventData(j), "_")
                If sMember(0) = sArray(0) And sMember.Length = 3 Then
                    ' Status goes into field 3 and tee into field 4, so the first five fields line
                    ' up with the columns MemberNumber, Last, First, Status, Tee. Field 5 is also
                    ' written, so a matched member row must have at least six comma fields.
                    sArray(3) = sMember(2)
                    sArray(4) = sMember(1)
                    myMemNum = Val(sArray(0))
                    If myMemNum > 0 Then
                        sArray(5) = CStr(alHcap(CInt(myMemNum)))
                    End If
                    DataGridView2.Rows.Add(sArray.Take(5).ToArray())     ' Mono refuses values past the last column
                    bFoundMember = True
                    iParticipatingMembers = iParticipatingMembers + 1
                End If
            Next
            If bFoundMember = False Then
                ' Non-participants get only the member number, last name and first name.
                DataGridView3.Rows.Add(sArray.Take(3).ToArray())
                iNonParticipatingMembers = iNonParticipatingMembers + 1
            End If
        Next
        Label1.Text = "Participating Members = " & iParticipatingMembers
        Label8.Text = "Non-Participating Members = " & iNonParticipatingMembers
    End Sub
    Private Sub DeleteEventToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteEventToolStripMenuItem.Click
        DeleteEvent()
    End Sub
    ''' <summary>
    ''' Deletes each selected event by ID after a single confirmation, then clears the member grids
    ''' and refills the event grid. A final reminder appears when any deleted event was dated after
    ''' today.
    ''' </summary>
    Public Sub DeleteEvent()
        bEditing = True
        If Not DataGridView1.CurrentRow Is Nothing Then
            Dim bWarnUser As Boolean = False
            ' The confirmation is asked only when at least one full row is selected. A current row
            ' without a row selection gets the "must select" message instead.
            If DataGridView1.SelectedRows.Count > 0 Then
                If MB("Are you sure you want to Delete the Selected Event(s)?", 4, "Delete?") = 6 Then
                    For Each selectedRow As DataGridViewRow In DataGridView1.SelectedRows
                        ' The display date is parsed back to midnight of that day and compared
                        ' with Today, so an event dated today does not trigger the reminder.
                        If Convert.ToDateTime(selectedRow.Cells("EventDate").Value) > Today Then
                            bWarnUser = True
                        End If
                        Dim ID As String = selectedRow.Cells("ID").Value.ToString.Trim
                        Dim SQL As String = "Delete From FutureEvents Where ID = " & ID
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                    Next
                    ' Emptied before the refill, because FillEventsGrid clears only DataGridView2.
                    ' Without this, a deleted event's non-participant list would stay in
                    ' DataGridView3.
                    If DataGridView2.RowCount > 0 Then
                        DataGridView2.Rows.Clear()
                        Application.DoEvents()
                    End If
                    If DataGridView3.RowCount > 0 Then
                        DataGridView3.Rows.Clear()
                        Application.DoEvents()
                    End If
                    FillEventsGrid()
                End If
            ElseIf DataGridView1.SelectedRows.Count > 1 Then
                MB("You can only Delete 1 Event at a Time.", False, 0)
            Else
                MB("You Must Select 1 Event to Delete.", False, 0)
            End If
            If bWarnUser Then
                MB("Be sure to Notify your Members of this Change!", False, 0)
            End If
        End If
        bEditing = False
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The delete items are enabled only when exactly one row is selected. With no current row,
        ' their state is left unchanged.
        If Not DataGridView1.CurrentRow Is Nothing Then
            If DataGridView1.SelectedRows.Count = 1 Then
                DeleteTheSelectedEventToolStripMenuItem.Enabled = True
                DeleteEventToolStripMenuItem.Enabled = True
            Else
                DeleteTheSelectedEventToolStripMenuItem.Enabled = False
                DeleteEventToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub DeleteTheSelectedEventToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTheSelectedEventToolStripMenuItem.Click
        DeleteEvent()
    End Sub

    ''' <summary>
    ''' For each selected non-participant, asks frmAddTeeAndStatus for a tee and a status and
    ''' rewrites the current event's roster string in the database. It then refills the grid and
    ''' reselects the same event row through iIndex.
    ''' </summary>
    Private Sub ButtonAddMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMember.Click
        If Not DataGridView1.CurrentRow Is Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
            Exit Sub
        End If
        ' The event ID is read once, before the loop, so every selected member is written to the
        ' same event.
        Dim ID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString
        Dim myCourse As CourseInfo = DirectCast(cmbCourses.SelectedItem, CourseInfo)
        ' The dialog gets the ID of the course currently picked in cmbCourses. This may differ
        ' from the saved course if the combo was changed but not updated.
        frmAddTeeAndStatus.iCourseNum = myCourse.ID
        For Each selectedRow As DataGridViewRow In DataGridView3.SelectedRows
            Dim iMemberNumber As String = selectedRow.Cells("MemberNumber").Value.ToString.Trim
            frmAddTeeAndStatus.Text = selectedRow.Cells("First").Value.ToString & " " & selectedRow.Cells("Last").Value.ToString
            ' Member numbers of 0 or below are skipped, and non-numeric text makes CInt throw.
            If CInt(iMemberNumber) > 0 Then
                If frmAddTeeAndStatus.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    bEditing = True
                    Dim sTee As String = frmAddTeeAndStatus.sTee.Trim
                    Dim sStatus As String = frmAddTeeAndStatus.sStatus.Trim
                    ' The roster is re-read from the database for each member rather than taken
                    ' from the grid. Each member's change therefore builds on the one written just
                    ' before it in this loop.
                    Dim SQL As String = "Select EventData From FutureEvents Where ID = " & ID
                    Dim al As New ArrayList
                    LoadArrayFromTable(SQL, al)
                    If al.Count = 1 Then
                        Dim EventData As String = CStr(al.Item(0))
                        Dim sEvent() As String
                        Dim sParticipant() As String
                        Dim sNewEvent As String = ""
                        ' Only Yes, Early and Late count as attending statuses. Any other status
                        ' removes the member's entry without adding a new one.
                        If EventData = "NoData" And CInt(iMemberNumber) > 0 And (sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late") Then
                            sNewEvent = iMemberNumber & "_" & sTee & "_" & sStatus
                        Else
                            sEvent = Split(EventData, "~")
                            '
                            'Remove old data
                            For j As Integer = 0 To UBound(sEvent)
                                ' Trace: for the roster "104_White_Yes~57_Red_Late", adding 57
                                ' with Blue and Yes blanks entry 57 and rejoins the rest as
                                ' "104_White_Yes". Then "~57_Blue_Yes" is appended. A stored
                                ' "NoData" with a non-attending status passes through unchanged,
                                ' because "NoData" never equals a member number.
                                sParticipant = Split(sEvent(j), "_")
                                If iMemberNumber = sParticipant(0) Then
                                    sEvent(j) = ""
                                End If
                            Next
                            '
                            For j As Integer = 0 To UBound(sEvent)
                                If sEvent(j) <> "" Then
                                    sNewEvent = sNewEvent & sEvent(j) & "~"
                                End If
                            Next
                            '
                            If sNewEvent.Length > 0 AndAlso sNewEvent.Substring(sNewEvent.Length - 1) = "~" Then
                                ' Drops the trailing "~" left by the join loop.
                                sNewEvent = Mid(sNewEvent, 1, Len(sNewEvent) - 1)
                            End If
                            '
                            'Add new data:
                            If sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late" Then
                                If sNewEvent = "" And CInt(iMemberNumber) > 0 Then
                                    sNewEvent = iMemberNumber & "_" & sTee & "_" & sStatus
                                ElseIf CInt(iMemberNumber) > 0 Then
                                    sNewEvent = sNewEvent & "~" & iMemberNumber & "_" & sTee & "_" & sStatus
                                End If
                            End If
                            '
                            If sNewEvent = "" Then sNewEvent = "NoData"
                        End If
                        '
                        SQL = "Update FutureEvents Set EventData = '" & sNewEvent.Replace("'", "''") & "' Where ID = " & ID
                        ' The roster is written back with apostrophes doubled. An emptied roster
                        ' is stored as "NoData", the same empty marker the insert uses, which
                        ' FillEventsGrid and BuildMemberList also see.
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                        Me.Focus()
                    End If
                End If
            End If
        Next
        ' The grid is refilled once, after all members are processed, and FillEventsGrid restores
        ' the row at iIndex.
        FillEventsGrid()
        Application.DoEvents()
        bEditing = False
    End Sub

    Private Sub DataGridView2_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        ' The remove button is enabled only while a participant row is selected.
        If DataGridView2.SelectedRows.Count > 0 Then
            ButtonRemoveMember.Enabled = True
        Else
            ButtonRemoveMember.Enabled = False
        End If
    End Sub

    Private Sub DataGridView3_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView3.SelectionChanged
        ' The add button is enabled only while a non-participant row is selected.
        If DataGridView3.SelectedRows.Count > 0 Then
            ButtonAddMember.Enabled = True
        Else
            ButtonAddMember.Enabled = False
        End If
    End Sub

    Private Sub DataGridView3_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    ''' <summary>
    ''' Removes each selected participant from the current event's roster. It uses the same read,
    ''' strip and rejoin steps as ButtonAddMember but adds no new entry.
    ''' </summary>
    Private Sub ButtonRemoveMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveMember.Click
        If Not DataGridView1.CurrentRow Is Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
            Exit Sub
        End If
        Dim ID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString
        For Each selectedRow As DataGridViewRow In DataGridView2.SelectedRows
            Dim iMemberNumber As String = selectedRow.Cells("MemberNumber").Value.ToString.Trim
            If CInt(iMemberNumber) > 0 Then
                bEditing = True
                Dim sTee As String = "White"
                Dim sStatus As String = "No"
                Dim SQL As String = "Select EventData From FutureEvents Where ID = " & ID
                Dim al As New ArrayList
                LoadArrayFromTable(SQL, al)
                If al.Count = 1 Then
                    Dim EventData As String = CStr(al.Item(0))
                    Dim sEvent() As String
                    Dim sParticipant() As String
                    Dim sNewEvent As String = ""
                    ' When the stored roster is "NoData", the member is written as an entry with
                    ' tee White and status No. BuildMemberList then lists that member as a
                    ' participant with status No.
                    If EventData = "NoData" And CInt(iMemberNumber) > 0 Then
                        sNewEvent = iMemberNumber & "_" & sTee & "_" & sStatus
                    Else
                        sEvent = Split(EventData, "~")
                        '
                        'Remove old data
                        For j As Integer = 0 To UBound(sEvent)
                            ' Trace: removing 104 from "104_White_Yes~57_Red_Late" leaves
                            ' "57_Red_Late". Removing the only entry leaves "", which becomes
                            ' "NoData".
                            sParticipant = Split(sEvent(j), "_")
                            If iMemberNumber = sParticipant(0) Then
                                sEvent(j) = ""
                            End If
                        Next
                        '
                        For j As Integer = 0 To UBound(sEvent)
                            If sEvent(j) <> "" Then
                                sNewEvent = sNewEvent & sEvent(j) & "~"
                            End If
                        Next
                        '
                        If sNewEvent.Length > 0 AndAlso sNewEvent.Substring(sNewEvent.Length - 1) = "~" Then
                            sNewEvent = Mid(sNewEvent, 1, Len(sNewEvent) - 1)
                        End If
                        '
                        If sNewEvent = "" Then sNewEvent = "NoData"
                    End If
                    '
                    SQL = "Update FutureEvents Set EventData = '" & sNewEvent.Replace("'", "''") & "' Where ID = " & ID
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                    Me.Focus()
                End If
            End If
        Next
        FillEventsGrid()
        Application.DoEvents()
        bEditing = False
    End Sub

    Private Sub MenuStrip1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStrip1.Click
        ' Same rule as the context menu: the delete items are enabled only for a single selected
        ' row.
        If Not DataGridView1.CurrentRow Is Nothing Then
            If DataGridView1.SelectedRows.Count = 1 Then
                DeleteTheSelectedEventToolStripMenuItem.Enabled = True
                DeleteEventToolStripMenuItem.Enabled = True
            Else
                DeleteTheSelectedEventToolStripMenuItem.Enabled = False
                DeleteEventToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sends F1 to the focused control, so the form's HelpRequested handler opens the help
        ' topic.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DeleteEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteEditToolStripMenuItem.Click

    End Sub

    Private Sub cmbCourses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCourses.SelectedIndexChanged
        ' Every edit control routes through CheckForChanges, so Button3 reflects whether any field
        ' differs from the selected row.
        CheckForChanges()
    End Sub

    Private Sub DateTimePicker1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.TextChanged
        CheckForChanges()
    End Sub


    Private Sub CBOTimes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOTimes.SelectedIndexChanged
        CheckForChanges()
    End Sub

    Private Sub tbNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNote.TextChanged
        CheckForChanges()
    End Sub

    ''' <summary>
    ''' Enables Button3 as soon as one field differs from the stored row, checking in the order
    ''' note, tee times, time, course, date. It disables Button3 when all fields match. Nothing
    ''' changes while loading, or unless exactly one row is selected.
    ''' </summary>
    Private Sub CheckForChanges()
        Dim myCourse As CourseInfo = DirectCast(cmbCourses.SelectedItem, CourseInfo)

        If bFormLoaded And Not DataGridView1.CurrentRow Is Nothing AndAlso DataGridView1.SelectedRows.Count = 1 Then
            'Check for Changes
            Dim iCourse As Integer = CInt(Val(DataGridView1.CurrentRow.Cells("EventCourse").Value))
            If tbNote.Text <> DataGridView1.CurrentRow.Cells("Note").Value.ToString Then
                Button3.Enabled = True
            ElseIf CBOTimes.Text <> DataGridView1.CurrentRow.Cells("TeeTimes").Value.ToString Then
                Button3.Enabled = True
            ElseIf DateTimePicker1.Text <> (Convert.ToDateTime(DataGridView1.CurrentRow.Cells("EventTime").Value)).ToShortTimeString Then
                Button3.Enabled = True
            ElseIf myCourse.ID <> iCourse Then
                Button3.Enabled = True
            ElseIf (DateTimePicker2.Value.Date.ToShortDateString <> Convert.ToDateTime(DataGridView1.CurrentRow.Cells("EventDate").Value).ToShortDateString) Then
                Button3.Enabled = True
            Else
                Button3.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, writes the edited note, tee times, course, date and time to the selected
    ''' event, refills the grid, and disables Button3. The saved row is reselected whether or not
    ''' the user confirmed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If bFormLoaded And Not DataGridView1.CurrentRow Is Nothing AndAlso DataGridView1.SelectedRows.Count = 1 Then
            iIndex = DataGridView1.CurrentRow.Index
            Dim myCourse As CourseInfo = DirectCast(cmbCourses.SelectedItem, CourseInfo)
            Dim ID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString.Trim
            ' Uses the yyyy-MM-dd format, as Button1_Click does.
            Dim sNewDate As String = (Convert.ToDateTime(DateTimePicker2.Value.Date)).ToString("yyyy-MM-dd")
            bEditing = True
            If MB("Update the Selected Event?", 4, "Update?") = 6 Then
                ' The course ID is sent quoted and the tee times unquoted; CInt throws on
                ' non-numeric tee time text.
                Dim SQL As String = "Update FutureEvents Set Note = '" & tbNote.Text.Trim.Replace("'", "''") & "', TeeTimes = " & CInt(CBOTimes.Text) & ", EventCourse = '" & _
                myCourse.ID & "', EventDate = '" & sNewDate & "', EventTime = '" & DateTimePicker1.Text & "' Where ID = " & ID
                SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, SQL)
                ' The reminder is shown only when the event has participants in DataGridView2.
                If DataGridView2.Rows.Count > 0 Then
                    MB("Be sure to Notify your Members of this Change!", False, 0)
                End If
                FillEventsGrid()
                Button3.Enabled = False
            End If
            bEditing = False
            ' Reselects the row at the index saved before the prompt, also when the update was
            ' declined.
            DataGridView1.CurrentCell = DataGridView1.Rows(iIndex).Cells("EventCourse")
            SelectRowInGrid(DataGridView1, iIndex)
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        CheckForChanges()
    End Sub
End Class
