''' <summary>Jobs 16-18: create, publish and edit the tee sheet and its score cards.</summary>
Public Class JobsTeeSheets

    ' Eight members with handicaps 2, 4 ... 16: the quarters of the handicap order are 1-2, 3-4, 5-6, 7-8.
    Private Shared ReadOnly sLast() As String = {"Ash", "Birch", "Cedar", "Dogwood", "Elm", "Fir", "Gum", "Hazel"}

    ''' <summary>Adds the eight members through the Add Member dialog (once), sets their handicaps and signs them all up.</summary>
    Private Shared Sub SignUpEight(ByVal m As frmMain)
        If Rows("Select MemberNumber From PersonalData Where LastName = 'Hazel'").Count = 0 OrElse Rows("Select MemberNumber From PersonalData Where LastName = 'Hazel'")(0) = "NoData" Then
            For i As Integer = 0 To 7
                AnswerMB("OK")
            Next
            OnModal(Of frmAddMember)(Sub(f)
                                         For i As Integer = 0 To 7
                                             f.txtLast.Text = sLast(i)
                                             f.txtFirst.Text = "Tom"
                                             f.txtHdcp.Text = CStr(2 * (i + 1))
                                             f.cmbTee.Text = "White"
                                             f.btnAdd.PerformClick()
                                         Next
                                         f.Close()
                                     End Sub)
            m.AddMemberToolStripMenuItem.PerformClick()
        End If
        Dim hdcps As New ArrayList, who(7) As Member
        For i As Integer = 0 To 7
            Dim sNum As String = Split(Rows("Select MemberNumber From PersonalData Where LastName = '" & sLast(i) & "'")(0), ",")(0)
            hdcps.Add(sNum & "," & (2 * (i + 1)) & ",0")
            who(i).membernumber = sNum : who(i).playingstatus = "Yes" : who(i).tee = "White"
        Next
        UpdateHandicaps(hdcps)
        SendSQL("demoleague", "UPDATE PersonalData SET PlayingStatus = 'No'")    ' only the eight play
        UpdatePlayingStatus(who, 8)
    End Sub

    ''' <summary>Creates a random ABCD tee sheet for the eight on the Create Tee Times page, as a four-man game.</summary>
    Private Shared Function CreateSheet(ByVal m As frmMain) As frmViewer
        SignUpEight(m)
        m.TabControl1.SelectTab("CreateTeeTimes")
        Pump(300)
        bGameSelected = False
        AnswerMB("OK")     ' "not yet Added any 4 Person Games"
        OnModal(Of frmSelectGame)(Sub(g)
                                      g.RadioButton4.Checked = True
                                      g.cmbGames.Text = "Four Man Scramble - 100% Handicaps"
                                      g.Button1.PerformClick()
                                  End Sub)
        Dim v As frmViewer = MyProject.Forms.frmViewer
        v.ToolStripButton4.PerformClick()
        Pump(300)
        Return v
    End Function

    ''' <summary>Sends the displayed sheet, keeping the sign-up and printing nothing.</summary>
    Private Shared Sub Send(ByVal v As frmViewer)
        AnswerMB("No")     ' set all players' playing status to No?
        AnswerMB("No")     ' print?
        v.ToolStripButton1.PerformClick()
        Pump(300)
    End Sub

    ''' <summary>Schedules an event 40 days ahead for each flight (its tee times, its note, then its players' last names); returns their IDs.</summary>
    Private Shared Function ScheduleFlights(ByVal flights() As String) As ArrayList
        For Each fl In flights
            Dim f() As String = fl.Split(New Char() {","c}, 3)
            SendSQL("demoleague", "INSERT INTO FutureEvents (EventDate, EventCourse, TeeTimes, Note, EventData) SELECT CURDATE() + INTERVAL 40 DAY, 1, " & f(0) & ", " & f(1) & ", GROUP_CONCAT(CONCAT(MemberNumber, '_White_Yes') SEPARATOR '~') FROM PersonalData WHERE LastName IN (" & f(2) & ")")
        Next
        Return Rows("SELECT ID FROM FutureEvents WHERE EventDate = CURDATE() + INTERVAL 40 DAY ORDER BY ID")
    End Function

    <Fact>
    Public Sub Job16_TeeSheetListsEverySignedUpPlayerInABCDGroupsAndByHandFromPairings()
        Dim sSheet As String = "", sCards As String = "", sHand As String = "", sHandCards As String = "", sGuests As String = "", sMatches As String = ""
        Ui(Sub()
               Dim m As frmMain = Main()
               Dim v As frmViewer = CreateSheet(m)
               sSheet = v.WebBrowser1.DocumentText
               sCards = sScoreCardText
               ' By hand: the sign-up into the pairings grid, each player placed in the next open slot.
               AnswerMB("No")   ' update the new tee times to the site before leaving?
               m.TabControl1.SelectTab("NextEvent")
               Pump(300)
               Dim p As FrmCreatePairings = MyProject.Forms.FrmCreatePairings
               p.ToolStripButton2.PerformClick()
               For i As Integer = 1 To 8     ' the last participant each time, with a double-click on its row's header
                   ClickRowHeader(p.DataGridView1, p.DataGridView1.Rows(p.DataGridView1.Rows.Count - 1), True)
               Next
               p.ToolStripButton1.PerformClick()
               Pump(300)
               sHand = v.WebBrowser1.DocumentText
               sHandCards = sScoreCardText
               ' Guests of Ash and of Birch, and between them one whose member does not play.
               Dim sDay As String = myFutureEvent.EventDate.ToString("yyyy-MM-dd")
               SendSQL("demoleague", "INSERT INTO Guests (MemberNumber, FirstName, LastName, RoundDate, FollowsMember) SELECT MemberNumber, 'Al', 'Aguest', '" & sDay & "', 1 FROM PersonalData WHERE LastName = 'Ash'")
               SendSQL("demoleague", "INSERT INTO Guests (MemberNumber, FirstName, LastName, RoundDate, FollowsMember) VALUES (99999, 'Bo', 'Bguest', '" & sDay & "', 1)")
               SendSQL("demoleague", "INSERT INTO Guests (MemberNumber, FirstName, LastName, RoundDate, FollowsMember) SELECT MemberNumber, 'Cy', 'Cguest', '" & sDay & "', 1 FROM PersonalData WHERE LastName = 'Birch'")
               m.TabControl1.SelectTab("CreateTeeTimes")
               Pump(300)
               v.ToolStripButton4.PerformClick()
               Pump(300)
               sGuests = v.WebBrowser1.DocumentText
               SendSQL("demoleague", "DELETE FROM Guests WHERE RoundDate = '" & sDay & "'")
               ' Matches ticked for the foursomes, then the page reloaded from its toolbar: the option stays and can be changed.
               m.TabControl1.SelectTab("NextEvent") : Pump(300)
               ClickAt(p.CheckBox1, New Drawing.Point(6, p.CheckBox1.Height \ 2))
               p.ToolStripButton2.PerformClick()
               sMatches = p.CheckBox1.Checked & "|" & p.CheckBox1.Enabled & "|" & GetIniSetting("", sIniFileName, "Settings", "Matches")
               p.CheckBox1.Checked = False
           End Sub)
        Assert.Equal("True|True|True", sMatches)
        Assert.Contains("Aguest, Al", sGuests)
        Assert.Contains("Cguest, Cy", sGuests)
        Dim groups() As String = Split(sSheet, ">Time ")
        Assert.Equal(3, groups.Length)                        ' two foursomes
        For Each g As String In groups.Skip(1)
            ' Each group takes one player from each quarter of the handicap order.
            For q As Integer = 0 To 3
                Assert.True(g.Contains(sLast(2 * q) & ", Tom") Xor g.Contains(sLast(2 * q + 1) & ", Tom"), "quarter " & q & " in " & g)
            Next
        Next
        Assert.Contains("Four Man Scramble - 100% Handicaps", sSheet)
        ' The pairings keep the order of placing: the first four at the first time.
        Assert.Matches("Time 1 [^<]*<.*Hazel, Tom.*Elm, Tom.*Time 2 .*Dogwood, Tom.*Ash, Tom", sHand)
        For Each s As String In sLast
            Assert.Contains(">" & s & ", Tom", sCards)
            Assert.Contains(">" & s & ", Tom", sHandCards)
        Next
    End Sub

    <Fact>
    Public Sub Job16_SetupEventsMakesOneSheetForTwoFlightsFromEventsOfOtherTeeTimeCounts()
        Dim sSheet As String = "", sAsked As String = "", sCount As String = ""
        Ui(Sub()
               Dim m As frmMain = Main()
               SignUpEight(m)
               Dim sFlights As String = CStr(myFlights.qty)
               Dim ids As ArrayList = ScheduleFlights({"2, '', 'Ash', 'Birch', 'Cedar', 'Dogwood'", "3, '', 'Elm', 'Fir', 'Gum', 'Hazel'"})
               Try
                   m = ScheduledEvents(True, False)
                   m.TabControl1.SelectTab("NextEvent") : Pump(300)
                   Dim p As FrmCreatePairings = MyProject.Forms.FrmCreatePairings
                   ' The first flight's event picked in the toolbar's box, then two flights.
                   p.ToolStripComboBox1.SelectedIndex = p.ToolStripComboBox1.Items.Cast(Of EventInfo).ToList().FindIndex(Function(x) CStr(x.ID) = ids(0))
                   SendSQL("demoleague", "DELETE FROM Flights WHERE FlightNumber = 0")     ' a league with no count row yet
                   p.cboFlights.SelectedIndex = p.cboFlights.FindStringExact("2")
                   sCount = String.Join(" ", Col("SELECT CONCAT(FlightNumber, '=', FlightData) FROM Flights ORDER BY FlightNumber"))
                   For Each sID As String In ids
                       ' The second flight's event picked by a click on its row's header; each player placed with a double-click.
                       If sID <> ids(0) Then ClickRowHeader(p.DataGridView3, p.DataGridView3.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ID").Value) = sID))
                       For i As Integer = 1 To 4
                           ClickRowHeader(p.DataGridView1, p.DataGridView1.Rows(p.DataGridView1.Rows.Count - 1), True)
                       Next
                       OnModal(Of frmSelectGame)(Sub(g) g.Button1.PerformClick())
                       AnswerMB(If(sID = ids(0), "OK", "Yes"))     ' first event complete; flights complete: send to the viewer?
                       If sID = ids(0) Then p.btnCreate1.PerformClick() Else p.btnAppend.PerformClick()
                       Pump(300)
                   Next
                   sSheet = MyProject.Forms.frmViewer.WebBrowser1.DocumentText
                   sAsked = String.Join(" / ", Messages)
               Finally
                   SendSQL("demoleague", "DELETE FROM FutureEvents WHERE EventDate = CURDATE() + INTERVAL 40 DAY")
                   SendSQL("demoleague", "UPDATE Flights SET FlightData = '" & sFlights & "' WHERE FlightNumber = 0")
                   GetFlights()
                   AnswerMB("No")     ' update the sheet to the web site?
                   ScheduledEvents(False, False)
               End Try
           End Sub)
        Assert.Equal("0=2 1=1,A,1,8:00 AM", sCount)    ' the count stored in the row for 0
        Assert.Contains("Flights Complete", sAsked)
        For Each s As String In sLast
            Assert.Contains(">" & s & ", Tom", sSheet)     ' both flights on the sheet
        Next
    End Sub

    <Fact>
    Public Sub Job17_SendPublishesTheSheetAndCardsAndSavedDataMakesThemAgain()
        Dim sSheet As String = "", sCards As String = "", sTeeTimes As String = "", sCardPage As String = "", sAgain As String = "", sPrevious As String = ""
        Ui(Sub()
               Dim v As frmViewer = CreateSheet(Main())
               sSheet = v.WebBrowser1.DocumentText
               sCards = sScoreCardText
               Send(v)
               sTeeTimes = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
               sCardPage = ReadPageHTMLToString("/Datafiles/ScoreCards.html")
               ' As after a restart: the event data is read again, and the sheet sent again remakes the cards from it.
               sScoreCardText = "" : GetEventData(myEventData)
               AnswerMB("Yes")   ' not generated a new sheet since the last: send anyway?
               v.ToolStripButton1.PerformClick()
               Pump(300)
               sAgain = ReadPageHTMLToString("/Datafiles/ScoreCards.html")
               ' The sign-up saved by the send makes a new sheet.
               v.ToolStripButton5.PerformClick()
               Pump(300)
               sPrevious = v.WebBrowser1.DocumentText
           End Sub)
        For Each s As String In sLast
            Assert.Contains(s & ", Tom", sTeeTimes)
            Assert.Contains(s & ", Tom", sCardPage)
            Assert.Contains(s & ", Tom", sPrevious)
        Next
        Assert.Equal(sCards, sCardPage)
        Assert.Equal(sCardPage, sAgain)
    End Sub

    <Fact>
    Public Sub Job18_NoteTimesAndGameEditedOnTheSentSheetReachTheSite()
        Dim sShown As String = "", sTeeTimes As String = "", sCardPage As String = "", sAgain As String = ""
        Ui(Sub()
               Dim v As frmViewer = CreateSheet(Main())
               Send(v)
               OnModal(Of frmAddNote)(Sub(f)
                                          f.TextBox1.Text = "Carts path only"
                                          f.Button1.PerformClick()
                                      End Sub)
               v.ToolStripButton9.PerformClick()
               Pump(300)
               OnModal(Of frmEditTeeTimes)(Sub(f)
                                               f.ComboBox1.SelectedItem = "10"
                                               ' A click on the first time opens the time editor; the time chosen is kept with Enter.
                                               Dim g As DataGridView = f.DataGridView1
                                               g.CurrentCell = g.Rows(0).Cells("Time")
                                               g.BeginEdit(True)
                                               CType(g.EditingControl, DateTimePicker).Value = Today.AddHours(7).AddMinutes(55)
                                               g.EndEdit()
                                               f.btnUpdate.PerformClick()
                                           End Sub)
               v.ToolStripButton11.PerformClick()
               Pump(300)
               sShown = v.WebBrowser1.DocumentText
               ChangeGame(v.btnChangeGame)
               sTeeTimes = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
               sCardPage = ReadPageHTMLToString("/Datafiles/ScoreCards.html")
               sAgain = SendAgain(v.ToolStripButton1)
           End Sub)
        Assert.Contains("Time 1 " & #7:55:00 AM#.ToShortTimeString & " <", sShown)   ' chosen in the time editor
        Assert.Contains("Time 2 " & #8:10:00 AM#.ToShortTimeString & " <", sShown)   ' the interval set to 10 minutes
        Assert.Contains("Carts path only", sTeeTimes)
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sTeeTimes)
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sCardPage)
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sAgain)     ' the cards made again from saved data
        Assert.DoesNotContain("Scramble", sAgain)
    End Sub

    ''' <summary>
    ''' Schedules an event for each flight (as ScheduleFlights) after an earlier one; with scheduled events and VersaTab
    ''' on, updates the earlier event, the first row, on the VersaTab page, then picks the flights' events by the first
    ''' one's row header (which asks nothing and leaves the site's sheet as it was), creates their sheet as a four-man
    ''' scramble, sends it (the site's next event is theirs) and runs act; then removes the events and puts the
    ''' settings back.
    ''' </summary>
    Private Shared Sub SendVersaTabSheet(ByVal flights() As String, ByVal act As Action(Of frmVersaTab, ArrayList))
        Dim m As frmMain = Main()
        SignUpEight(m)
        Dim sVersa As String = GetIniSetting("False", sIniFileName, "Settings", "UseVersaTab")
        Dim bFuture As Boolean = myEventData.UseFutureEvents
        SendSQL("demoleague", "INSERT INTO FutureEvents (EventDate, EventCourse, TeeTimes, Note) VALUES (CURDATE() + INTERVAL 20 DAY, 1, 2, 'Earlier')")
        Dim ids As ArrayList = ScheduleFlights(flights)
        Try
            BufferUploadTextToFile("DataFiles/TeeTimes.html", "<html><body>Last week's sheet</body></html>", False)
            For i As Integer = 1 To 3
                AnswerMB("No")     ' overwrite the site's sheet with the not-yet-created notice? (the earlier event, current as the page loads)
            Next
            m = ScheduledEvents(True, True)
            m.TabControl1.SelectTab("VersaTab") : Pump(300)
            Dim vt As frmVersaTab = MyProject.Forms.frmVersaTab
            vt.tbNote.Text = "Earlier, changed"
            AnswerMB("Yes")    ' update the selected event?
            AnswerMB("No") : AnswerMB("No")    ' overwrite? (the grid refilled at the earlier event)
            vt.Button3.PerformClick()
            Pump(300)
            Messages.Clear()
            Dim sSheet As String = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
            Dim g As DataGridView = vt.DataGridView1
            ClickRowHeader(g, g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ID").Value) = ids(0)))
            Assert.Empty(Messages)
            Assert.Equal(sSheet, ReadPageHTMLToString("/Datafiles/TeeTimes.html"))
            For Each r As DataGridViewRow In g.Rows     ' and each flight's event, as a ctrl-click selects them
                r.Selected = ids.Contains(CStr(r.Cells("ID").Value))
            Next
            For Each fl In flights
                OnModal(Of frmSelectGame)(Sub(sg)
                                              sg.RadioButton4.Checked = True
                                              sg.cmbGames.Text = "Four Man Scramble - 100% Handicaps"
                                              sg.Button1.PerformClick()
                                          End Sub)
            Next
            AnswerMB("OK")     ' "not yet Added any 4 Person Games"
            vt.ToolStripButton4.PerformClick()
            Pump(300)
            AnswerMB("No")     ' overwrite? (the earlier event, current while the send refills the grid)
            AnswerMB("No")     ' print?
            vt.ToolStripButton1.PerformClick()
            Pump(300)
            Assert.Equal(Col("SELECT CURDATE() + INTERVAL 40 DAY"), Col("SELECT NextEventDate FROM EventData"))
            act(vt, ids)
        Finally
            SendSQL("demoleague", "DELETE FROM FutureEvents WHERE EventDate IN (CURDATE() + INTERVAL 20 DAY, CURDATE() + INTERVAL 40 DAY)")
            myEventData.UseFutureEvents = bFuture : UpdateEventData()
            WriteIniSetting(sVersa, sIniFileName, "Settings", "UseVersaTab")
            m.Close() : Pump(300)
        End Try
    End Sub

    <Fact>
    Public Sub Job16_VersaTabMakesOneSheetForTwoFlightsFromTheirScheduledEvents()
        Dim sTeeTimes As String = "", sCards As String = "", orders As New ArrayList, ids As New ArrayList, sCount As String = ""
        Ui(Sub()
               Main()
               Dim sFlights As String = CStr(myFlights.qty)
               SendSQL("demoleague", "UPDATE Flights SET FlightData = '2' WHERE FlightNumber = 0")   ' two flights
               GetFlights()
               Try
                   SendVersaTabSheet({"2, 'Flight A: early', 'Ash', 'Birch', 'Cedar', 'Dogwood'", "2, 'Flight B: late', 'Elm', 'Fir', 'Gum', 'Hazel'"},
                                     Sub(vt, events)
                                         ids = events
                                         sTeeTimes = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
                                         sCards = ReadPageHTMLToString("/Datafiles/ScoreCards.html")
                                         orders = Rows("SELECT SavedOrder FROM FutureEvents WHERE EventDate = CURDATE() + INTERVAL 40 DAY ORDER BY ID")
                                         SendSQL("demoleague", "DELETE FROM Flights WHERE FlightNumber = 0")     ' a league with no count row yet
                                         vt.cboFlights.SelectedIndex = vt.cboFlights.FindStringExact("3")
                                         sCount = String.Join(" ", Col("SELECT CONCAT(FlightNumber, '=', FlightData) FROM Flights ORDER BY FlightNumber"))
                                     End Sub)
               Finally
                   SendSQL("demoleague", "UPDATE Flights SET FlightData = '" & sFlights & "' WHERE FlightNumber = 0")
                   GetFlights()
               End Try
           End Sub)
        Assert.Equal(2, ids.Count)
        Assert.Equal("0=3 1=1,A,1,8:00 AM", sCount)    ' the count chosen stored in the row for 0
        For Each s As String In sLast
            Assert.Contains(">" & s & ", Tom", sTeeTimes)  ' both flights on the sheet sent
            Assert.Contains(">" & s & ", Tom", sCards)     ' and their cards
        Next
        Assert.Equal(2, orders.Count)             ' each flight's playing order saved with its event
        For q As Integer = 0 To 7
            Assert.Contains(sLast(q), CStr(orders(q \ 4)))
            Assert.DoesNotContain(sLast(q), CStr(orders(1 - q \ 4)))
        Next
    End Sub

    ' Changes the sent sheet's game to Four Man Best Ball - 90% with the page's Change the Game button.
    Private Shared Sub ChangeGame(ByVal btn As ToolStripButton)
        OnModal(Of frmSelectGame)(Sub(g)
                                      g.RadioButton4.Checked = True
                                      g.cmbGames.Text = "Four Man Best Ball - 90% Handicaps"
                                      g.Button1.PerformClick()
                                  End Sub)
        btn.PerformClick()
        Pump(500)
    End Sub

    ' Sends the sheet already sent once more with the page's Send button: its cards are made again from saved data.
    Private Shared Function SendAgain(ByVal btn As ToolStripButton) As String
        AnswerMB("Yes")    ' not generated a new sheet since the last: send anyway?
        btn.PerformClick()
        Pump(300)
        Return ReadPageHTMLToString("/Datafiles/ScoreCards.html")
    End Function

    <Fact>
    Public Sub Job18_VersaTabChangesTheGameOnTheSentSheetAndItsCards()
        Dim sTeeTimes As String = "", sCards As String = "", sAgain As String = ""
        Ui(Sub()
               ' One event for the eight, on the one flight that a new league has.
               SendVersaTabSheet({"2, '', " & String.Join(", ", sLast.Select(Function(s) "'" & s & "'"))},
                                 Sub(vt, events)
                                     ChangeGame(vt.btnChangeGame)
                                     sTeeTimes = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
                                     sCards = ReadPageHTMLToString("/Datafiles/ScoreCards.html")
                                     sAgain = SendAgain(vt.ToolStripButton1)
                                 End Sub)
           End Sub)
        For Each s As String In sLast
            Assert.Contains(">" & s & ", Tom", sTeeTimes)
        Next
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sTeeTimes)
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sCards)
        Assert.DoesNotContain("Scramble", sCards)
        Assert.Contains("Four Man Best Ball - 90% Handicaps", sAgain)     ' the cards made again from saved data
        Assert.DoesNotContain("Scramble", sAgain)
    End Sub

    <Fact>
    Public Sub Job17_VersaTabReplacesTheSiteSheetWithTheNotYetCreatedNotice()
        Dim sPage As String = ""
        Ui(Sub()
               Dim m As frmMain = Main()
               WriteIniSetting("True", sIniFileName, "Settings", "UseVersaTab")
               Try
                   m.Close()
                   Pump(300)
                   m = Main()
                   m.TabControl1.SelectTab("VersaTab")
                   Pump(300)
                   AnswerMB("Yes")   ' overwrite the current tee sheet?
                   MyProject.Forms.frmVersaTab.ToolStripDeleteBtn.PerformClick()
                   Pump(300)
                   sPage = ReadPageHTMLToString("/Datafiles/TeeTimes.html")
               Finally
                   WriteIniSetting("False", sIniFileName, "Settings", "UseVersaTab")
                   m.Close()
                   Pump(300)
               End Try
           End Sub)
        Assert.Contains("Tee Sheet for " & myEventData.NextDate & " at Home Course not yet created", sPage)
    End Sub

End Class
