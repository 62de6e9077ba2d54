''' <summary>Jobs 13-15: scheduled events, setting up the next event, flights and pools.</summary>
Public Class JobsEventsAndSetup

    ' The grid row whose cell in that column holds the value.
    Private Shared Function RowOf(ByVal g As DataGridView, ByVal sColumn As String, ByVal sValue As String) As DataGridViewRow
        ' Convert.ToString turns an empty cell (Nothing or DBNull) into "", so such cells compare
        ' as blank. First throws if no row matches, which makes a missing row fail the test at
        ' once.
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(x) Convert.ToString(x.Cells(sColumn).Value).Trim() = sValue)
    End Function

    ' Selects the grid row whose cell in that column holds the value, as a click on it would (the member lists).
    Private Shared Sub Pick(ByVal g As DataGridView, ByVal sColumn As String, ByVal sValue As String)
        ' The match is by the trimmed cell text, so padded values from the database still match.
        Dim r As DataGridViewRow = RowOf(g, sColumn, sValue)
        ' The current cell is set to the row's first visible cell because a hidden cell cannot be
        ' made current.
        g.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        ' Setting the current cell selects that one cell. Clearing and then selecting the row
        ' leaves exactly that row selected, as a click on it would.
        g.ClearSelection()
        r.Selected = True
    End Sub

    ' The number of new-event e-mails in the stand-in's outbox, and the last one.
    Private Shared Function Outbox() As String()
        ' The data folder comes from LEAGUESITE_DATA when that variable is set; otherwise it is
        ' the .leaguesite folder under the user profile.
        Dim sData As String = If(Environment.GetEnvironmentVariable("LEAGUESITE_DATA"), IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".leaguesite"))
        Dim sDir As String = IO.Path.Combine(sData, "outbox")     ' where stubs/LeagueSite/start.sh keeps it
        ' A missing folder counts as zero files. The rest are sorted by path, so Last is the file
        ' whose name sorts last.
        Dim files As String() = If(IO.Directory.Exists(sDir), IO.Directory.GetFiles(sDir).OrderBy(Function(x) x).ToArray(), {})
        ' The count is returned as text so callers can compare it before and after a run; the
        ' second entry is "" when the folder is empty.
        Return {CStr(files.Length), If(files.Length = 0, "", IO.File.ReadAllText(files.Last()))}
    End Function

    ' Adds the event with 5 tee times on the scheduled-events page f (frmFutureEvents or frmVersaTab) with the e-mail,
    ' a week after one with none (the first row), and one with 3 on that one's date, gives it a guest, adds member 1302 with the Blue tee through
    ' frmAddTeeAndStatus, removes him from the participants grid, changes the note and deletes the event, the last of two, each picked by a click on its
    ' row's header after the other's; r gets what the site holds, and the events left on the page.
    Private Shared Sub RunEvent(ByVal f As Object, ByVal sDate As Date, ByVal participants As DataGridView, ByVal guests As Func(Of String), ByVal r As List(Of String))
        ' The search covers nested containers, and (0) throws when no control has that name. The
        ' result is Object, so the property calls on it below are late bound and work on either
        ' page type.
        Dim c As Func(Of String, Object) = Function(n) CType(f, Form).Controls.Find(n, True)(0)   ' the page's control of that name
        ' The Earlier event is written straight to the database, seven days before sDate and in
        ' yyyy-MM-dd form. Its ID is read right after as MAX(ID).
        SendSQL(sCurrentLeague, "INSERT INTO FutureEvents (EventDate, EventCourse, Note) VALUES ('" & sDate.AddDays(-7).ToString("yyyy-MM-dd") & "', 1, 'Earlier')")
        Dim sOther As String = Col("SELECT MAX(ID) FROM FutureEvents").Single()
        ' The page's fields are filled first; Button1 then adds the event. The queued Yes answers
        ' the e-mail question that the click asks.
        c("DateTimePicker2").Value = sDate
        c("cmbCourses").SelectedIndex = c("cmbCourses").FindStringExact("Home Course")
        c("CBOTimes").Text = "5"
        c("tbNote").Text = "Bring water"
        AnswerMB("Yes")                           ' e-mail the members
        c("Button1").PerformClick()
        ' Single fails unless exactly one event was stored on sDate, so a duplicate add also fails
        ' here.
        Dim sID As String = Col("SELECT ID FROM FutureEvents WHERE EventDate = '" & sDate.ToString("yyyy-MM-dd") & "'").Single()
        ' CONCAT_WS joins course, tee times, note and event data with "|". The assertion expects
        ' course 1, 5 tee times, the typed note and NoData, since nobody has been added yet.
        r.Add(Col("SELECT CONCAT_WS('|', EventCourse, TeeTimes, Note, EventData) FROM FutureEvents WHERE ID = " & sID).Single())
        ' The shared WHERE tail picks the second event on the Earlier date but leaves out the
        ' Earlier row itself. The same tail is used for both the read and the delete.
        Dim sSame As String = " FROM FutureEvents WHERE EventDate = '" & sDate.AddDays(-7).ToString("yyyy-MM-dd") & "' AND ID <> " & sOther
        c("DateTimePicker2").Value = sDate.AddDays(-7)      ' a second event on the Earlier one's date
        c("CBOTimes").Text = "3"
        c("tbNote").Text = "Second tee"
        AnswerMB("Yes")                           ' add it all the same
        AnswerMB("No")                            ' no e-mail
        ' The click uses the two answers in the order they were queued: first the same-date
        ' question, then No to e-mail. Each run therefore adds only one mail to the outbox.
        c("Button1").PerformClick()
        r.Add(Col("SELECT CONCAT_WS('|', TeeTimes, Note)" & sSame).Single())
        ' The second event is removed so that only the Earlier event and the new one remain in the
        ' grid.
        SendSQL(sCurrentLeague, "DELETE" & sSame)
        ' This guest's host is member 1302 and the guest is tied to the new event. The guest count
        ' only becomes visible once 1302 is in that event.
        SendSQL(sCurrentLeague, "INSERT INTO Guests (FirstName, LastName, MemberNumber, EventID) VALUES ('Gus', 'Guest', 1302, " & sID & ")")
        Dim g As DataGridView = c("DataGridView1")
        ' The Earlier row's header is clicked before the new event's header. This way the last
        ' click always moves the current row onto the new event.
        Dim PickEvent As Action = Sub()
                                      For Each s As String In {sOther, sID}
                                          ClickRowHeader(g, RowOf(g, "ID", s))
                                      Next
                                  End Sub
        ' The grid is refilled so it holds the rows written straight to the database. RowOf would
        ' not find them otherwise.
        f.FillEventsGrid()
        PickEvent()
        Pick(c("DataGridView3"), "MemberNumber", "1303")      ' not playing: he stays out of the empty event
        ' The dialog handler is set up before the Add click that brings the dialog. Status No is
        ' expected to leave the event data as NoData.
        OnModal(Of frmAddTeeAndStatus)(Sub(d)
                                           d.cmbTees.Text = "White"
                                           d.cmbStatus.Text = "No"
                                           d.btnOK.PerformClick()
                                       End Sub)
        c("ButtonAddMember").PerformClick()
        ' This is expected to be NoData, because the member marked not playing was not stored in
        ' the event.
        r.Add(Col("SELECT EventData FROM FutureEvents WHERE ID = " & sID).Single())
        PickEvent()
        Pick(c("DataGridView3"), "MemberNumber", "1302")
        ' Member 1302 goes in with the Blue tee and status Yes. His entry is stored as
        ' number_tee_status, which gives 1302_Blue_Yes.
        OnModal(Of frmAddTeeAndStatus)(Sub(d)
                                           d.cmbTees.Text = "Blue"
                                           d.cmbStatus.Text = "Yes"
                                           d.btnOK.PerformClick()
                                       End Sub)
        c("ButtonAddMember").PerformClick()
        r.Add(Col("SELECT EventData FROM FutureEvents WHERE ID = " & sID).Single())
        PickEvent()
        r.Add(guests())                           ' with his host in the event
        ' The participant grid differs by page, so it is passed in. Removing 1302 brings the event
        ' data back to NoData.
        Pick(participants, "MemberNumber", "1302")
        c("ButtonRemoveMember").PerformClick()
        r.Add(Col("SELECT EventData FROM FutureEvents WHERE ID = " & sID).Single())
        PickEvent()
        c("tbNote").Text = "Bring hats"
        AnswerMB("Yes")
        ' Button3 saves the changed note after the Yes answer.
        c("Button3").PerformClick()
        ' The notes are ordered by ID, and the Earlier row has the lower ID because it was
        ' inserted first. The expected result is Earlier;Bring hats: only the picked event's note
        ' changes.
        r.Add(String.Join(";", Col("SELECT Note FROM FutureEvents WHERE ID IN (" & sID & ", " & sOther & ") ORDER BY ID")))
        PickEvent()
        AnswerMB("Yes")
        AnswerMB("OK")                            ' tell the members
        ' DeleteEvent is called late bound on whichever page was passed in. The two queued answers
        ' confirm the delete and dismiss the notice to the members.
        f.DeleteEvent()
        ' With the row gone, Col is expected to give NoData.
        r.Add(Col("SELECT ID FROM FutureEvents WHERE ID = " & sID).Single())
        ' Each row left in the grid maps to "Earlier" if it is the other event and to "?" if it is
        ' anything else. The expected single "Earlier" proves the deleted event left the grid.
        r.Add(String.Join(";", g.Rows.Cast(Of DataGridViewRow).Select(Function(x) If(CStr(x.Cells("ID").Value).Trim() = sOther, "Earlier", "?"))))
        ' The guest and the Earlier event are removed so the second run, and later tests, start
        ' without them.
        SendSQL(sCurrentLeague, "DELETE FROM Guests WHERE EventID = " & sID)
        SendSQL(sCurrentLeague, "DELETE FROM FutureEvents WHERE ID = " & sOther)
    End Sub

    <Fact>
    Public Sub Job13_ScheduledEventIsAddedMailedFilledUpdatedAndDeleted()
        Dim r As New List(Of String), v As New List(Of String), sMail As String = ""
        ' The outbox count is taken before the runs; the test expects it to rise by exactly two.
        Dim iMails As Integer = CInt(Outbox()(0))
        Ui(Sub()
               Main()
               AddMembers(1301)                          ' before the page reads its member list
               ' Each RunEvent pass runs under a different ScheduledEvents setting, with that
               ' setting's page selected. The last call, with both flags False, puts the setting
               ' back.
               ScheduledEvents(True, False)
               Main().TabControl1.SelectTab("FutureEvents")
               Dim f As frmFutureEvents = MyProject.Forms.frmFutureEvents
               ' The guests function reads the guest-list text that this page shows.
               RunEvent(f, #7/4/2030#, f.DataGridView2, Function() f.tsGuestList.Text, r)
               ' This is read between the two runs, so it holds the mail from the first run.
               sMail = Outbox()(1)
               ScheduledEvents(True, True)
               Main().TabControl1.SelectTab("VersaTab")
               Dim t As frmVersaTab = MyProject.Forms.frmVersaTab
               RunEvent(t, #8/1/2030#, t.DataGridView4, Function() t.tsGuestCbo.Text, v)
               ScheduledEvents(False, False)
           End Sub)
        ' Both pages must record the same nine results in the same order.
        Assert.Equal({"1|5|Bring water|NoData", "3|Second tee", "NoData", "1302_Blue_Yes", "Guest List (1)", "NoData", "Earlier;Bring hats", "NoData", "Earlier"}, r)
        Assert.Equal({"1|5|Bring water|NoData", "3|Second tee", "NoData", "1302_Blue_Yes", "Guest List (1)", "NoData", "Earlier;Bring hats", "NoData", "Earlier"}, v)
        Assert.Equal(CStr(iMails + 2), Outbox()(0))
        Assert.Matches("on 2030-07-04 .* There were 5 Tee Times", sMail)      ' not the first row's count
        Assert.Contains("There was a New Event at Home Course on 2030-08-01", Outbox()(1))
        Assert.Contains("m@example.com", Outbox()(1))
    End Sub

    <Fact>
    Public Sub Job14_NextEventIsSetUpWithAGameAddedAndAnotherDeleted()
        Dim r As New List(Of String)
        Ui(Sub()
               Main()
               AddMembers(1301)
               UpdateCourseData("0,Job14 Links")
               UpdateTeeData("0,119,70.5,Gold," & Col("SELECT ID FROM Courses WHERE CourseName = 'Job14 Links'").Single())
               ' The old game exists so that the game dialog can cut it.
               SendSQL(sCurrentLeague, "INSERT INTO Games (Format, TeamSize) VALUES ('Job14 Old Game', 2)")
               SendSQL(sCurrentLeague, "UPDATE PersonalData SET PlayingStatus = 'Yes' WHERE MemberNumber IN (1301, 1302)")   ' signed up
               ' The next event's course, date, first time and count, and the selected game, are
               ' saved and written back at the end. This test changes them for the whole league.
               Dim saved As String() = {myEventData.NextCourseName, myEventData.NextDate, myEventData.FirstTime, myEventData.Times, GetIniSetting("", sIniFileName, "Settings", "SelectedGame")}
               ' The window is closed and its messages are pumped before reopening. The pairings
               ' page is then built after the course, tee and game rows written above.
               Main().Close()
               Pump(300)
               Main().TabControl1.SelectTab("NextEvent")
               Dim p As FrmCreatePairings = MyProject.Forms.FrmCreatePairings
               p.cmbCourses.SelectedIndex = p.cmbCourses.FindStringExact("Job14 Links")
               p.DateTimePicker1.Value = #9/5/2030#
               p.DateTimePicker2.Value = #9/5/2030 7:30:00 AM#
               p.cmbNumOfTimes.Text = "6"
               p.btnAdd.PerformClick()
               p.btnAdd.PerformClick()
               ' In the game dialog, the old game is cut after a Yes answer. A new game is then
               ' given allowances of 90% and 85%.
               OnModal(Of frmSelectGame)(Sub(g)
                                             g.RadioButton2.Checked = True
                                             g.cmbGames.Text = "Job14 Old Game"
                                             AnswerMB("Yes")
                                             g.tsBtnCut.PerformClick()
                                             g.cmbGames.Text = "Job14 Scramble"
                                             g.cmbA.Text = "90%"
                                             g.cmbB.Text = "85%"
                                             g.Button1.PerformClick()
                                         End Sub)
               p.ToolStripButton1.PerformClick()
               Pump(300)
               ' The expected result is the chosen date, the new course's ID, a first time of 7:30
               ' AM and 6 tee times.
               r.Add(Col("SELECT CONCAT_WS('|', NextEventDate, NextEventCourse, FirstTeeTime, NumberOfTeeTimes) FROM EventData").Single())
               ' Only the new game with team size 2 may remain among the Job14 games, which shows
               ' the old one was cut.
               r.Add(String.Join(";", Col("SELECT CONCAT_WS('|', Format, TeamSize) FROM Games WHERE Format LIKE 'Job14%'")))
               ' The allowances read back as 0.9 and 0.85, next to the game saved in the ini file.
               r.Add(Hdcps.A & " " & Hdcps.B & " " & GetIniSetting("", sIniFileName, "Settings", "SelectedGame"))
               ' What follows undoes the sign-up, the next event and the selected game so other
               ' tests see the earlier state.
               SendSQL(sCurrentLeague, "UPDATE PersonalData SET PlayingStatus = 'No' WHERE MemberNumber IN (1301, 1302)")
               Main().TabControl1.SelectTab("NextEvent")
               p.cmbCourses.SelectedIndex = p.cmbCourses.FindStringExact(saved(0))
               myEventData.NextDate = saved(1) : myEventData.FirstTime = saved(2) : myEventData.Times = saved(3)
               UpdateEventData()
               WriteIniSetting(saved(4), sIniFileName, "Settings", "SelectedGame")
           End Sub)
        Assert.Equal({"2030-09-05|" & Col("SELECT ID FROM Courses WHERE CourseName = 'Job14 Links'").Single() & "|7:30 AM|6", "Job14 Scramble|2", "0.9 0.85 Job14 Scramble"}, r)
    End Sub

    <Fact>
    Public Sub Job15_FlightsAndPoolsAreSaved()
        Dim r As New List(Of String)
        ' The six pool columns are read as one "|"-joined row.
        Dim sPools As String = "SELECT CONCAT_WS('|', p1used, p1name, p2used, p2name, p3name, p6name) FROM Pools"
        Ui(Sub()
               Main()
               ' The pools row, the flight count and SortBy (default "1") are saved so they can be
               ' restored at the end.
               Dim saved As String() = {Col(sPools).Single(), CStr(myFlights.qty), GetIniSetting("1", sIniFileName, "Settings", "SortBy")}
               OnModal(Of frmFlights)(Sub(f)
                                          Dim g As DataGridView = f.DataGridView1
                                          ' Choosing 2 and then 1 makes sure the selection
                                          ' changes, so the grid is reloaded for one flight. A new
                                          ' league's one flight is named A.
                                          f.cboFlights.SelectedItem = 2
                                          f.cboFlights.SelectedItem = 1       ' back to the new league's one flight
                                          r.Add(String.Join(";", g.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells("FlightName").Value)))
                                          SendSQL(sCurrentLeague, "UPDATE Flights SET FlightNumber = 9 WHERE FlightNumber = 1")   ' one flight with no saved layout
                                          ' The flight is still named A after the renumbering,
                                          ' which shows the default layout is used when no layout
                                          ' is saved.
                                          f.cboFlights.SelectedItem = 2
                                          f.cboFlights.SelectedItem = 1
                                          r.Add(String.Join(";", g.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells("FlightName").Value)))
                                          SendSQL(sCurrentLeague, "UPDATE Flights SET FlightNumber = 1 WHERE FlightNumber = 9")
                                          f.cboFlights.SelectedItem = 2
                                          ' The second row is left blank so OK is refused. The
                                          ' message names it Row 2, counting from 1.
                                          g.Rows(0).Cells("FlightName").Value = "North"
                                          g.Rows(1).Cells("FlightName").Value = ""
                                          f.OK.PerformClick()         ' refused: a blank name
                                          g.Rows(1).Cells("FlightName").Value = "South"
                                          ' The South flight takes the first course in the combo
                                          ' column.
                                          g.Rows(1).Cells("Course").Value = CType(g.Columns("Course"), DataGridViewComboBoxColumn).Items(0)
                                          g.Rows(1).Cells("FirstTime").Value = "9:10 AM"
                                          f.OK.PerformClick()
                                      End Sub)
               Main().FlightsToolStripMenuItem.PerformClick()
               ' FlightNumber 0 holds the flight count, which is 2 after the save. Times come back
               ' through ToShortTimeString, so the expected text follows the current culture.
               r.Add(String.Join(";", Col("SELECT CONCAT_WS('#', FlightNumber, FlightData) FROM Flights ORDER BY FlightNumber")) & " " & myFlights.qty)
               OnModal(Of frmPools)(Sub(f)
                                        ' The pool results are expected as follows. The Display
                                        ' tick makes p1used 1, and p2used stays 0. The blank third
                                        ' name comes back as Pool3, and p6name keeps Pool 6.
                                        ' ComboBox1's "2" is read back as SortBy.
                                        f.DataGridView1.Rows(0).Cells("PoolName").Value = "Skins"
                                        f.DataGridView1.Rows(0).Cells("Display").Value = True
                                        f.DataGridView1.Rows(1).Cells("PoolName").Value = "Closest"
                                        f.DataGridView1.Rows(2).Cells("PoolName").Value = ""
                                        f.ComboBox1.Text = "2"
                                        f.Button1.PerformClick()
                                    End Sub)
               Main().PoolsToolStripMenuItem.PerformClick()
               r.Add(Col(sPools).Single() & " " & myPools.qty & " " & myPools.P(0).name & " " & GetIniSetting("1", sIniFileName, "Settings", "SortBy"))
               ' The only expected message is the refusal of the blank flight name.
               r.Add(String.Join(" / ", Messages))
               ' The Demo League's flights and pools as they were.
               SendSQL(sCurrentLeague, "UPDATE Flights SET FlightData = '" & saved(1) & "' WHERE FlightNumber = 0")
               ' The saved pools row is split on "|" into its first five columns, which are
               ' written back.
               Dim p As String() = saved(0).Split("|"c)
               SendSQL(sCurrentLeague, "UPDATE Pools SET p1used = " & p(0) & ", p1name = '" & p(1) & "', p2used = " & p(2) & ", p2name = '" & p(3) & "', p3name = '" & p(4) & "'")
               ' Flights and pools are reloaded so that myFlights and myPools match the restored
               ' rows.
               GetFlights()
               GetPools(myPools)
               WriteIniSetting(saved(2), sIniFileName, "Settings", "SortBy")
           End Sub)
        Assert.Equal({"A", "A", "0#2;1#1,A,1,8:00 AM;2#1,North,1," & #8:00:00 AM#.ToShortTimeString() & "|2,South,1," & #9:10:00 AM#.ToShortTimeString() & " 2",
                      "1|Skins|0|Closest|Pool3|Pool 6 1 Skins 2", "Row 2 has a bad Value. It cannot be blank."}, r)
    End Sub

End Class
