Imports System.Windows.Forms.DataGridViewContentAlignment

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

    Private Sub frmVersaTab_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmVersaTab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' The form stays hidden while the events grid and browser reload and is shown again once
        ' they are done. DoEvents lets the hide take effect before that work starts.
        Me.Visible = False
        System.Windows.Forms.Application.DoEvents()
        ButtonRemoveMember.Enabled = False
        ButtonAddMember.Enabled = False
        ' Nothing is reloaded until the form has finished loading. Before then, the form is only
        ' hidden, shown and, if needed, laid out for the case where future events are not used.
        If bFormLoaded = True Then
            If bCoursesChanged = True Then
                ResetEventsGrid()
            End If
            ' With tee times generated but not posted, sCurrentDocument keeps the "TeeTimes" value
            ' set when they were generated. Otherwise it follows the title of whatever the browser
            ' is showing.
            If bTeeTimesGeneratedButNotPosted = False Then
                sCurrentDocument = WebBrowser1.DocumentTitle
            End If
            ' Each branch below that navigates clears this flag again. If none of them does, the
            ' block near the end reloads the last viewed document instead.
            bViewerNeedsRefreshed = True
            cboFlights.Text = myFlights.qty
            If WebBrowser1 IsNot Nothing And bIsHolderLoaded = True Then WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
            ' The events grid is rebuilt on every entry unless the user has created their own
            ' pairings.
            If bCreatedOwnPairings = False Then FillEventsGrid()
            If bLocalVersion = True Then
                ' The local sheet path drops spaces from the league name. For example, "Oak Glen"
                ' gives sWriteToPath & "OakGlen\Datafiles\TeeTimes.html".
                WebBrowser1.Navigate(sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\TeeTimes.html")
                sCurrentDocument = "TeeTimes"
                bViewerNeedsRefreshed = False
            Else
                ' The random number is appended as a query string, so each visit uses a different
                ' URL, for example "TeeTimes.html?417".
                Dim iNo As Integer = GetRandomNumber(1, 1000)
                ' Pending HTML is shown once and then cleared, so the next Enter falls through to
                ' the tee sheet or last-document paths.
                If sMyHTMLString <> "" Then
                    WebBrowser1.DocumentText = sMyHTMLString
                    sMyHTMLString = ""
                    bViewerNeedsRefreshed = False
                    If bTeeTimesGeneratedButNotPosted = True Then ToolStripButton1.FlashStart()
                Else
                    If bTeeSheetNeedsRefreshed = True Then
                        ' The URL is stored without the query string, so the fallback below can
                        ' rebuild it with a new random number.
                        My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"
                        WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html" & "?" & iNo)
                        sCurrentDocument = "TeeTimes"
                        bViewerNeedsRefreshed = False
                    End If
                    If bTeeTimesGeneratedButNotPosted = True Then ToolStripButton1.FlashStart()
                    ' The tee sheet flag is cleared whether or not a refresh happened, so the next
                    ' Enter does not navigate again until something sets it.
                    bTeeSheetNeedsRefreshed = False
                End If
            End If
            ' Fallback when no branch above navigated: the last document saved in settings is
            ' reloaded.
            If bViewerNeedsRefreshed Then
                Dim iNo As Integer = GetRandomNumber(1, 1000)
                WebBrowser1.Navigate(My.Settings.frmViewerLastDoc & "?" & iNo)
                bViewerNeedsRefreshed = False
            End If
        End If
        Me.Visible = True
        System.Windows.Forms.Application.DoEvents()
        ' Without future events, the splitter is placed just past DataGridView4, and the label is
        ' aligned with DataGridView5.
        If myEventData.UseFutureEvents = False Then
            SplitContainer1.SplitterDistance = DataGridView4.Width + 10
            Label10.Left = DataGridView5.Left
            Dim popup As New PopupMessage("Pro Note", "This Tab is for Handling Scheduled Events. Please Read about them in the GALVOVIO Help File.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
        End If
    End Sub

    ''' <summary>
    ''' Opens the compiled help file at the versatab.htm topic. Marking the event handled stops
    ''' further default help processing.
    ''' </summary>
    Private Sub frmVersaTab_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim strChmPath As String = Application.StartupPath & "\GALVOVIO.chm"
        Dim strChmTopic As String = "versatab.htm"
        Help.ShowHelp(Me, strChmPath, HelpNavigator.Topic, "GALVOVIO.chm::/" & strChmTopic)
        hlpevent.Handled = True
    End Sub

    Private Sub frmVersaTab_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' The future event list is reloaded and the three splitter positions are saved on every
        ' exit from the form.
        GetFutureEvents(myFutureEventList)
        My.Settings.VersaSplitter1Distance = SplitContainer1.SplitterDistance
        My.Settings.VersaSplitter2Distance = SplitContainer2.SplitterDistance
        My.Settings.VersaSplitter3Distance = SplitContainer3.SplitterDistance
        If bTeeTimesGeneratedButNotPosted = True Then
            ' Style 4 is a Yes/No box, and 6 is the Yes result.
            Dim iAns As Integer = MB("Update new Tee Times to the Web Site before leaving?", 4, "Update Web Site?")
            ' Yes posts the tee times by clicking the post button. No drops the unposted state and
            ' stops the flashing, so the question is not asked again for these tee times.
            If iAns = 6 Then
                ToolStripButton1.PerformClick()
            Else
                bTeeTimesGeneratedButNotPosted = False
                ToolStripButton1.FlashStop()
            End If
        End If
        ' Yes saves both grids as "|"-delimited strings and marks the event data as saved. Either
        ' answer clears bDataHasChanged, so the prompt appears once per round of changes.
        If bDataHasChanged = True Then
            Dim iAns As Integer = MB("Do you want to Save the Posting Data in your Grids?", 4, "Save Data")
            Select Case iAns
                Case 6
                    sSavedPostingData = (SaveDGVToString(DataGridView4, "|"))
                    sSavedPoolData = (SaveDGVToString(DataGridView5, "|"))
                    myEventData.DataIsSaved = True
                    bDataHasChanged = False
                Case Else
                    bDataHasChanged = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView1 from myFutureEventList. Columns are added in record-field order,
    ''' because CreateCells maps each array element to the column at the same position. The
    ''' selection is then restored to iIndex.
    ''' </summary>
    Public Sub FillEventsGrid()
        Dim myVisible As Boolean = frmMain.PictureBox2.Visible
        myVisible = frmMain.PictureBox2.Visible
        ' When photos are enabled, PictureBox2 is shown for the duration of the fill and hidden
        ' again at the end if it started hidden.
        If bShowPhotos = True And myVisible = False Then frmMain.PictureBox2.Visible = True
        GetFutureEvents(myFutureEventList)

        ' bFillingGrid is set for the whole rebuild and cleared once every row has been added.
        bFillingGrid = True
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()

        With DataGridView1
            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Dim t As New DataGridViewTextBoxColumn
            t.HeaderText = "ID" : t.Name = "ID" : t.Width = 50 : t.Visible = False : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleCenter
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Date" : t.Name = "EventDate" : t.Width = 150 : t.Visible = True : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleLeft
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Event Data" : t.Name = "EventData" : t.Width = 80 : t.Visible = False : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleLeft
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Course" : t.Name = "EventCourse" : t.Width = 220 : t.Visible = True : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleLeft
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Time" : t.Name = "EventTime" : t.Width = 60 : t.Visible = True : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleLeft
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Tee Times" : t.Name = "TeeTimes" : t.Visible = False : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleLeft
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Note" : t.Name = "Note" : t.Width = 50 : t.Visible = False : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleCenter
            DataGridView1.Columns.Add(t)

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            t = New DataGridViewTextBoxColumn
            t.HeaderText = "Flight" : t.Name = "Flight" : t.Width = 50 : t.Visible = False : t.ReadOnly = True
            t.DefaultCellStyle.Alignment = MiddleCenter
            DataGridView1.Columns.Add(t)

            DataGridView1.Columns("EventCourse").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Dim mya() As String
            Dim c As CourseInfo
            ' Each record is split on "|". A six-field record gets an empty seventh (Note) field,
            ' and the list item is updated too. For example, "12|date|NoData|3|time|18" becomes
            ' "12|date|NoData|3|time|18|". Records with a blank date or fewer than seven fields
            ' get no row.
            For iRow As Integer = 0 To myFutureEventList.Count - 1
                mya = Split(myFutureEventList.Item(iRow), "|")
                If mya.Length = 6 Then myFutureEventList.Item(iRow) = myFutureEventList.Item(iRow) & "|"
                mya = Split(myFutureEventList.Item(iRow), "|")
                If mya(1) <> "" And mya.Length >= 7 Then
                    ' The date is shown as a long date and the time as a short time.
                    ' SelectionChanged parses both back into the pickers.
                    mya(1) = Convert.ToDateTime(mya(1)).ToLongDateString()
                    mya(4) = Convert.ToDateTime(mya(4)).ToShortTimeString()
                    ' The course ID is replaced with "ID, Name", for example "3, Pine Hills".
                    ' SelectionChanged reads the ID back with Val, which stops at the comma and
                    ' gives 3. If no course matches, the bare ID stays.
                    For zz As Integer = 0 To cmbCourses.Items.Count - 1
                        c = cmbCourses.Items(zz)
                        If c.ID = mya(3) Then
                            mya(3) = c.ID & ", " & c.Name
                            Exit For
                        End If
                    Next
                    Dim myRow As New DataGridViewRow      ' values set before the add: Mono's Rows.Add(values) selects the row while still empty
                    myRow.CreateCells(DataGridView1, mya)
                    DataGridView1.Rows.Add(myRow)
                End If
            Next
            ' EventTime is added after Course but is displayed as the fourth column, ahead of
            ' Course.
            DataGridView1.Columns("EventTime").DisplayIndex = 3
        End With
        bFillingGrid = False
        System.Windows.Forms.Application.DoEvents()
        ' With no remembered row, or one past the last row, the first row's Course cell becomes
        ' current. Otherwise the grid scrolls to and selects the remembered row.
        If iIndex = -1 Or iIndex > DataGridView1.RowCount - 1 Then
            If bFormLoaded = True And DataGridView1.CurrentRow IsNot Nothing And DataGridView1.RowCount > 0 Then DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells("EventCourse")
        Else
            If bFormLoaded = True And DataGridView1.CurrentRow IsNot Nothing And DataGridView1.RowCount > 0 Then
                DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows(iIndex).Index
                DataGridView1.Refresh()
                DataGridView1.CurrentCell = DataGridView1.Rows(iIndex).Cells("EventCourse")
                SelectRowInGrid(DataGridView1, iIndex)
            End If
        End If
        If myVisible = False Then frmMain.PictureBox2.Visible = False

    End Sub

    ''' <summary>
    ''' Adds an event for the picked date, course, time and tee time count. It checks for events
    ''' already on that date, inserts through SendSQL, refills the grid and optionally emails
    ''' members. The status label is restored whether or not an error occurs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim currentText As String = frmMain.ToolStripStatusLabel5.Text
        Try
            frmMain.ToolStripStatusLabel5.Text = "Adding New Event. Please Wait..."
            System.Windows.Forms.Application.DoEvents()
            Dim sEventDate As String
            Dim sTime, sNote, sTeeTimes As String
            sEventDate = DateTimePicker2.Value.Date.ToShortDateString
            sTime = DateTimePicker1.Text
            ' Apostrophes in the note become backticks, so the note can sit inside the
            ' single-quoted SQL value.
            sNote = tbNote.Text.Trim.Replace("'", "`")
            sTeeTimes = CBOTimes.Text
            ' The date is normalised to yyyy-MM-dd for the query, the insert and the comparison
            ' against grid dates.
            sEventDate = Convert.ToDateTime(sEventDate).ToString("yyyy-MM-dd")
            Dim c As CourseInfo = cmbCourses.SelectedItem

            Dim listIDs As New ArrayList
            Dim strMembers As String = ""

            ' Active member numbers, ordered by last name, are joined as "<<101>><<57>>". Only the
            ' first insert for a date stores them, in the Undecided column.
            Dim mysql As String = "SELECT MemberNumber FROM PersonalData Where Status = True Order By LastName"
            LoadArrayFromTable(mysql, listIDs)
            If listIDs.Count > 0 Then
                For iRow As Integer = 0 To listIDs.Count - 1
                    strMembers &= "<<" & listIDs.Item(iRow) & ">>"
                Next
            End If

            mysql = "Select * From FutureEvents Where EventDate = '" & sEventDate & "'"
            Dim listEvents As New ArrayList
            Dim bSaveToDatabase As Boolean = False
            Dim sFlightMarker As String = ""
            Dim sSaveOrder As String = ""

            listEvents.Clear()
            LoadArrayFromTable(mysql, listEvents)
            If listEvents.Count > 0 Then
                ' A first item of "NoData" is treated as meaning no event exists on that date yet.
                If listEvents.Item(0) = "NoData" Then
                    ' With more than one flight, the first event of the date gets a "Flight A:"
                    ' prefix. A note that already starts with "flight " and contains a colon is
                    ' kept as typed.
                    If myFlights.qty > 1 Then
                        sFlightMarker = "Flight A:"
                        If sNote.Contains(":") And sNote.Trim.ToLower.StartsWith("flight ") Then sNote = sNote Else sNote = sFlightMarker & sNote
                    End If
                    mysql = "Insert Into FutureEvents (EventDate, EventData, EventCourse, EventTime, TeeTimes, Note, SavedOrder, Creator, Undecided) " & _
                            "Values ('" & sEventDate & "', 'NoData', " & c.ID & ", '" & _
                            sTime.Replace("'", "''") & "', " & Val(sTeeTimes) & ", '" & sNote & "', '" & _
                            sSaveOrder & "', '" & System.Environment.UserName.Replace("'", "''") & "', '" & strMembers.Replace("'", "''") & "')"
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, mysql)
                    bSaveToDatabase = True
                    FillEventsGrid()
                Else
                    ' Every existing row with the same date is made current in turn, so the last
                    ' match is left highlighted while the user is asked.
                    For iRow As Integer = 0 To DataGridView1.Rows.Count - 1
                        Dim dt As Date = Convert.ToDateTime(DataGridView1.Rows(iRow).Cells("EventDate").Value)
                        If dt.ToString("yyyy-MM-dd") = sEventDate Then
                            DataGridView1.CurrentCell = DataGridView1.Rows(iRow).Cells(1)
                        End If
                    Next
                    ' The flag is set before the question and set back to False only on No, so No
                    ' skips the email offer.
                    bSaveToDatabase = True
                    If MB("An Event for that Date Already Exists! Do you want to Continue?", 4, "Continue?") = 6 Then
                        If myFlights.qty > 1 Then
                            ' Chr(65 + count) picks the next flight letter. One existing event
                            ' gives "Flight B:", and two give "Flight C:".
                            sFlightMarker = "Flight " & Chr(65 + listEvents.Count) & ":"
                            If sNote.Contains(":") And sNote.Trim.ToLower.StartsWith("flight ") Then sNote = sNote Else sNote = sFlightMarker & sNote
                        End If
                        mysql = "Insert Into FutureEvents (EventDate, EventData, EventCourse, EventTime, TeeTimes, Note, SavedOrder, Creator) " & _
                                "Values ('" & sEventDate & "', 'NoData', " & c.ID & ", '" & _
                                sTime.Replace("'", "''") & "', " & Val(sTeeTimes) & ", '" & sNote & "', '" & _
                                sSaveOrder & "', '" & System.Environment.UserName.Replace("'", "''") & "')"
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, mysql)
                        bSaveToDatabase = True
                        FillEventsGrid()
                    Else
                        bSaveToDatabase = False
                    End If
                End If
                If bSaveToDatabase = True Then
                    If MB("Would you like GALVOVIO to Send your Members an Email Informing them of this New Event?", 4, "Email?") = 6 Then
                        Dim listEmails As New ArrayList
                        Dim currentStatusLabelText As String = frmMain.ToolStripStatusLabel4.Text
                        frmMain.ToolStripStatusLabel4.Text = "Sending eMail, Pease Wait..."
                        System.Windows.Forms.Application.DoEvents()
                        LoadArrayFromPage("/GetAllPersonalData.asp?", listEmails, False)
                        Dim sList As String = ""
                        Dim sMessage As String = ""
                        Dim myFields() As String
                        Dim iCount As Integer = 0
                        For iRow As Integer = 0 To listEmails.Count - 1
                            myFields = Split(listEmails.Item(iRow), "|")
                            If IsValidEmail(myFields(15)) Then
                                If iCount = 0 Then sList = myFields(15).Trim Else sList &= ";" & myFields(15).Trim
                                iCount += 1
                            End If
                        Next
                        sMessage = "There was a New Event at " & c.Name & " on " & sEventDate & " at " & sTime & _
                                        " Added to your " & myEventData.LeagueName & " Web Site. There were " & sTeeTimes & _
                                        " Tee Times procured by your GarraRo Administrator."
                        ' With a note, the note and the website path travel in sNote. Without one,
                        ' the path is appended to the message body instead.
                        If sNote <> "" Then
                            sNote = "The Following Note was also Added: " & sNote & ControlChars.NewLine & ControlChars.NewLine & sWebsitePath
                        Else
                            sMessage &= ControlChars.NewLine & ControlChars.NewLine & sWebsitePath
                        End If
                        If SendNewEventEmail(sMessage, sList, sNote) = False Then
                            MB("Error: Could be a 500 Server Error...No Email Sent - Email List = " & sList & sMessage, False, 0)
                        End If
                        frmMain.ToolStripStatusLabel4.Text = currentStatusLabelText
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure is logged with its stack trace and reported. The status label text is
            ' then restored below.
            Dim l1 As New ErrorLogger()
            l1.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            MB("Error Adding New Event: " & ex.Message, False, 0)
        End Try
        frmMain.ToolStripStatusLabel5.Text = currentText
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

    End Sub

    ''' <summary>
    ''' Copies the current event row into the editing controls. Only when exactly one row is
    ''' selected does it also import the event into DataGridView4. CreateMultipleEvents relies on
    ''' this: it selects one row at a time and then waits for DataGridView4 to fill.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If bFormLoaded = True And DataGridView1.CurrentRow IsNot Nothing Then
            ' Val reads the leading ID from the "ID, Name" text built by FillEventsGrid.
            Dim iCourseID As Integer = Val(DataGridView1.CurrentRow.Cells("EventCourse").Value)
            Dim c As CourseInfo = cmbCourses.SelectedItem
            ' The loop has no Exit For, so if two combo items share the ID, the later one ends up
            ' selected.
            For zz As Integer = 0 To cmbCourses.Items.Count - 1
                If CType(cmbCourses.Items.Item(zz), CourseInfo).ID = iCourseID Then
                    cmbCourses.SelectedIndex = zz
                End If
            Next
            GetTeeList(listCurrentTees, iCourseID)

            DateTimePicker2.Value = DataGridView1.CurrentRow.Cells("EventDate").Value

            BuildMemberList(DataGridView1.CurrentRow.Cells("EventData").Value.ToString)

            ' Zero or non-numeric tee-time values select the "0" entry.
            If Val(DataGridView1.CurrentRow.Cells("TeeTimes").Value) > 0 Then
                CBOTimes.SelectedItem = DataGridView1.CurrentRow.Cells("TeeTimes").Value.ToString
            Else
                CBOTimes.SelectedItem = "0"
            End If

            tbNote.Text = DataGridView1.CurrentRow.Cells("Note").Value.ToString
            ' The cell holds the short time string written by FillEventsGrid, which is parsed back
            ' into a DateTime.
            DateTimePicker1.Value = DateTime.Parse(DataGridView1.CurrentRow.Cells("EventTime").Value.ToString)

            If DataGridView1.SelectedRows.Count = 1 Then
                ImportFutureEvent(DataGridView1.CurrentRow.Cells("ID").Value)
            End If

            UpdateGuestList()

        End If
        ' Cleared on every selection change, so the next tee-time generation shows frmSelectGame
        ' again.
        bGameSelected = False
    End Sub
End Class
