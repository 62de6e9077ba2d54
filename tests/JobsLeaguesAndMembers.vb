''' <summary>Jobs 2-8: league settings, members and guests, from the main window against the stand-in.</summary>
Public Class JobsLeaguesAndMembers

    ' Opens League Settings from the main menu; act answers it as the user would.
    Private Shared Sub LeagueSettings(ByVal act As Action(Of frmLeagueSettings))
        ' The handler is set up before the menu click that opens the settings dialog.
        OnModal(Of frmLeagueSettings)(act)
        Main().LeagueSettingsToolStripMenuItem.PerformClick()
    End Sub

    Private Shared Function MenuItem(ByVal s As frmLeagueSettings, ByVal sMenu As String, ByVal sItem As String) As ToolStripItem
        ' First throws when a menu or item with that text is missing, so a renamed menu fails the
        ' test.
        Dim m As ToolStripMenuItem = s.MenuStrip1.Items.OfType(Of ToolStripMenuItem).First(Function(x) x.Text = sMenu)
        Return m.DropDownItems.Cast(Of ToolStripItem).First(Function(x) x.Text = sItem)
    End Function

    <Fact>
    Public Sub Job2_LeagueSettingsAddSwitchEditAndDeleteLeagues()
        Dim leagues As New List(Of String), pages As New List(Of String)
        Ui(Sub()
               ' Add the Twilight League by its access code; it becomes current.
               LeagueSettings(Sub(s)
                                  ' Add New League shows frmLink and then frmSetup. The handlers
                                  ' take the access code and add the league, which then becomes
                                  ' current.
                                  OnModal(Of frmLink)(Sub(l) l.btnContinue.PerformClick())
                                  OnModal(Of frmSetup)(Sub(st)
                                                           st.txtLeagueNumber.Text = "TWI-2026"
                                                           st.btnAdd.PerformClick()
                                                       End Sub)
                                  MenuItem(s, "Add", "Add New League").PerformClick()
                                  s.Button1.PerformClick()
                              End Sub)
               ' The expected current league is Twilight, at its web address.
               leagues.Add(sCurrentLeague & " " & sWebsitePath)
               ' Edit and save its settings: scheduled events bring their tab.
               LeagueSettings(Sub(s)
                                  s.txtTeeSheetHeader.Text = "Twilight Tee Sheet"
                                  s.txtPot.Text = "125.5"
                                  s.txtMaxHdcp.Text = "30"
                                  ' Ticking chkFE adds the FutureEvents tab; switching to the Demo
                                  ' League removes it again.
                                  s.chkFE.Checked = True
                                  s.Button1.PerformClick()
                              End Sub)
               pages.Add(String.Join(",", Main().TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Name)))
               ' Switch to the Demo League (CheckAccess).
               LeagueSettings(Sub(s)
                                  MenuItem(s, "Leagues", "Demo League").PerformClick()
                                  s.Button1.PerformClick()
                              End Sub)
               leagues.Add(sCurrentLeague & " " & sWebsitePath)
               pages.Add(String.Join(",", Main().TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Name)))
               ' Switch back to Twilight, league 2 of 3, and delete it, answering No first (nothing changes), then Yes: the
               ' Demo League, league 1, becomes current, and the third moves up.
               WriteIniSetting("Spare League", sBaseIniFileName, "Leagues", "3")
               LeagueSettings(Sub(s)
                                  MenuItem(s, "Leagues", "Twilight League").PerformClick()
                                  ' The No answer is queued for the first Delete click.
                                  AnswerMB("No")
                                  MenuItem(s, "Delete", "Delete Current League").PerformClick()
                                  ' This is recorded after the No answer and is expected to still
                                  ' show Twilight and its address.
                                  leagues.Add(GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name") & " " & s.txtWebAddress.Text)
                                  AnswerMB("Yes")
                                  MenuItem(s, "Delete", "Delete Current League").PerformClick()
                                  s.Button1.PerformClick()
                              End Sub)
               leagues.Add(sCurrentLeague & " " & sWebsitePath)
           End Sub)
        Assert.Equal({"Twilight League http://www.leaguehost.example/sites/twilight", "Demo League " & DemoSite,
                      "Twilight League http://www.leaguehost.example/sites/twilight", "Demo League " & DemoSite}, leagues.ToArray())
        Assert.Contains(",FutureEvents,", pages(0))
        Assert.DoesNotContain("FutureEvents", pages(1))
        Assert.Equal({"Demo League", "Spare League", "NOT_FOUND"}, {1, 2, 3}.Select(Function(n) GetIniSettingNoCreate(sBaseIniFileName, "Leagues", n)).ToArray())
        ' Deleting a league also removes its ini file.
        Assert.False(File.Exists(sWriteToPath & "Twilight League.ini"))
        ' The site path points at Twilight only for these two reads and then goes back to the Demo
        ' site.
        sWebsitePath = "http://www.leaguehost.example/sites/twilight"
        Dim info As ArrayList = Rows("SELECT TeeSheetHeader, MaxHdcp, UseFutureEvents FROM LeagueInfo")
        Dim pot As ArrayList = Rows("SELECT Pot FROM EventData")
        sWebsitePath = DemoSite
        ' The saved header, the handicap limit and the scheduled-events flag read back as typed;
        ' the pot keeps its decimal 125.5.
        Assert.Equal({"Twilight Tee Sheet|30|True"}, info.Cast(Of String).ToArray())
        Assert.Equal({"125.5"}, pot.Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub Job3_AddMemberStoresTheMemberAndRefusesBlanksAndDuplicates()
        Ui(Sub()
               OnModal(Of frmAddMember)(Sub(f)
                                            AnswerMB("OK")       ' First Name, Last Name, ... Required
                                            f.btnAdd.PerformClick()
                                            For Each i As Integer In {1, 2}    ' the second time it already exists
                                                f.txtLast.Text = "Addison"
                                                f.txtFirst.Text = "Amy"
                                                f.txtHdcp.Text = "12.4"
                                                f.cmbTee.SelectedItem = "White"
                                                ' An answer is queued for each pass; the second pass
                                                ' gets the duplicate message.
                                                AnswerMB("OK")
                                                f.btnAdd.PerformClick()
                                            Next
                                            f.btnCancel.PerformClick()
                                        End Sub)
               Main().AddMemberToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Required"))
        Assert.Contains("That Member already Exists!", Messages)
        ' The member is stored only once. Status and PlayingStatus take the values True and No,
        ' which the form did not set.
        Assert.Equal({"Amy|White|12.4|True|No"}, Rows("SELECT FirstName, Tee, PersonalHandicap, Status, PlayingStatus FROM PersonalData WHERE LastName = 'Addison'").Cast(Of String).ToArray())
    End Sub

    ' A member stored as the program's own client stores it (a job's precondition).
    Private Shared Sub StoreMember(ByVal iNumber As Integer, ByVal sLast As String, ByVal sFirst As String, ByVal sEmail As String, Optional ByVal sPlaying As String = "No")
        Main()
        ' The database name is the league name with spaces removed, in lower case; for example,
        ' Demo League gives demoleague. Members are not playing unless sPlaying says otherwise.
        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, "INSERT INTO PersonalData (MemberNumber, LastName, FirstName, Tee, eMail1, PlayingStatus) VALUES (" &
                iNumber & ", '" & sLast & "', '" & sFirst & "', 'White', '" & sEmail & "', '" & sPlaying & "')")
    End Sub

    <Fact>
    Public Sub Job4_DataEditorEditsAndDeactivatesMembers()
        Dim shown As New List(Of String)
        Ui(Sub()
               StoreMember(401, "Abbot", "Ed", "")      ' first by name, so the tab shows his scores when it is entered
               ' One round for the member, so the scores grid beside him has one row.
               SendSQL(sCurrentLeague, "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating, CourseID) VALUES (401, '2026-05-01', 88, 71.6, 125, 1)")
               Main().TabControl1.SelectTab("DataEditor")
               Dim f As frmDataEditor = MyProject.Forms.frmDataEditor
               ' The caution shown on the Data Editor is answered before the refresh.
               AnswerMB("OK")     ' "Caution: All edits on this dialog are done in real time"
               f.ToolStripRefresh.PerformClick()
               bDataEditorNeedsRefreshed = True          ' as Add Member leaves it: entering the tab fills its grids again
               ' The test leaves the tab and enters it again so the flag makes it refill its
               ' grids.
               Main().TabControl1.SelectTab("NextEvent")
               Main().TabControl1.SelectTab("DataEditor")
               shown.Add(Narrow(f.DataGridView1) & ";" & Narrow(f.DataGridView2) & ";" & f.DataGridView2.RowCount)   ' the first member's scores beside him
               Dim g As DataGridView = f.DataGridView1
               Dim abbot As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("LastName").Value) = "Abbot")
               shown.Add(CStr(abbot.Cells("Status").FormattedValue))       ' his Active box ticked
               ' The City edit is expected to be saved at once, without any further step.
               ClickCell(g, abbot.Cells("City"), "Springfield")
               ' The grid is scrolled so the Status cell is on screen for the click.
               g.FirstDisplayedScrollingColumnIndex = g.Columns("Status").Index
               ClickCell(g, abbot.Cells("Status"))                    ' one click on the Active box deactivates him
               ' Each click at point (5, 5) toggles the Display Inactive Members box. The
               ' deactivated member is listed after the first click and gone after the second.
               ClickAt(f.CheckBox1, New Drawing.Point(5, 5))       ' Display Inactive Members
               shown.Add(String.Join(",", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("LastName").Value)))
               ClickAt(f.CheckBox1, New Drawing.Point(5, 5))
               shown.Add(String.Join(",", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("LastName").Value)))
               Main().TabControl1.SelectTab("NextEvent")
           End Sub)
        ' The database holds both edits: the new city and Status False.
        Assert.Equal({"Springfield|False"}, Rows("SELECT City, Status FROM PersonalData WHERE MemberNumber = 401").Cast(Of String).ToArray())
        Assert.Equal(";;1", shown(0))        ' every text column shows its cells' text in both grids
        Assert.Equal("True", shown(1))
        Assert.Contains("Abbot", shown(2))
        Assert.DoesNotContain("Abbot", shown(3))
    End Sub

    <Fact>
    Public Sub Job5_DataTransferImportsAMemberAndScoresFromAnotherLeague()
        Dim sBaseIni As String = ""
        Ui(Sub()
               Main()
               ' The base ini is read here and written back after the run.
               sBaseIni = File.ReadAllText(sBaseIniFileName)
               ' The Twilight League set up as frmSetup sets it up, with a member who has two scores.
               Const sTwilight As String = "http://www.leaguehost.example/sites/twilight"
               ' The access code, web address and league list entry are written the way frmSetup
               ' writes them, so the transfer dialog offers Twilight's members.
               WriteIniSetting("TWI-2026", sWriteToPath & "Twilight League.ini", "Settings", "AccessCode")
               WriteIniSetting(sTwilight, sWriteToPath & "Twilight League.ini", "Settings", "WebAddress")
               WriteIniSetting("Twilight League", sBaseIniFileName, "Leagues", "2")
               ' The site path points at Twilight only while its rows are written.
               sWebsitePath = sTwilight
               SendSQL("twilightleague", "INSERT INTO PersonalData (MemberNumber, LastName, FirstName, Tee, City) VALUES (7, 'Transfer', 'Tom', 'Blue', 'Dayton')")
               SendSQL("twilightleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating, CourseID) VALUES " &
                       "(7, '2026-05-01', 88, 71.6, 125, 1), (7, '2026-05-08', 84, 71.6, 125, 1)")
               ' This member's city contains a comma, and he has one score of 91.
               SendSQL("twilightleague", "INSERT INTO PersonalData (MemberNumber, LastName, FirstName, Tee, City) VALUES (8, 'Comma', 'Cal', 'Blue', 'Dayton, OH')")
               SendSQL("twilightleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating, CourseID) VALUES (8, '2026-05-01', 91, 71.6, 125, 1)")
               sWebsitePath = DemoSite
               Main().TabControl1.SelectTab("DataEditor")
               OnModal(Of frmDataTransfer)(Sub(f)
                                               ' Members are picked by last name among the combo's
                                               ' MemberNumName items.
                                               f.cmbOtherMembers.SelectedItem = f.cmbOtherMembers.Items.Cast(Of MemberNumName).First(Function(m) m.LastName = "Transfer")
                                               f.chkPersonal.Checked = True
                                               f.chkScores.Checked = True
                                               AnswerMB("Yes")      ' transfer the scores to the first course
                                               AnswerMB("OK")       ' Transfer Complete.
                                               f.Button1.PerformClick()
                                               ' A member whose record the site splits into too many fields is not added, nor are his scores.
                                               f.cmbOtherMembers.SelectedItem = f.cmbOtherMembers.Items.Cast(Of MemberNumName).First(Function(m) m.LastName = "Comma")
                                               f.chkPersonal.Checked = True
                                               f.chkScores.Checked = True
                                               f.Button1.PerformClick()
                                               f.btmClose.PerformClick()
                                           End Sub)
               MyProject.Forms.frmDataEditor.ToolStripButton2.PerformClick()
               Main().TabControl1.SelectTab("NextEvent")
           End Sub)
        File.WriteAllText(sBaseIniFileName, sBaseIni)
        File.Delete(sWriteToPath & "Twilight League.ini")
        Dim member As ArrayList = Rows("SELECT MemberNumber, FirstName, Tee, City FROM PersonalData WHERE LastName = 'Transfer'")
        Assert.Equal(1, member.Count)
        Assert.EndsWith("|Tom|Blue|Dayton", CStr(member(0)))
        ' The member's number in this league is read from the first field rather than assumed,
        ' because the transfer stores him under a number of this league.
        Dim sNumber As String = Split(CStr(member(0)), "|")(0)
        Assert.Equal({"2026-05-01|88|1", "2026-05-08|84|1"},
                     Rows("SELECT RoundDate, Score, CourseID FROM RoundData WHERE MemberNumber = " & sNumber & " ORDER BY RoundDate").Cast(Of String).ToArray())
        ' Exactly one message names Course '1', the question for the first transfer; the second
        ' member's scores never reach that question.
        Assert.Single(Messages, Function(m) m.Contains("Course '1'"))
        ' None of the second member's scores, with 91, were stored.
        Assert.Equal({"0"}, Col("SELECT COUNT(*) FROM RoundData WHERE Score = 91 AND RoundDate = '2026-05-01'"))
    End Sub

    <Fact>
    Public Sub Job6_EmailMembersCopiesTheChosenAddresses()
        Dim copied As New List(Of String)
        Ui(Sub()
               ' This member is playing and has a mixed-case address; the next two are a
               ' non-player with a valid address and a player with an invalid one.
               StoreMember(601, "Mailer", "Mary", "Mary@Example.com", "Yes")
               StoreMember(602, "Mailer", "Mo", "mo@example.com")
               StoreMember(603, "Mailer", "Max", "not-an-address", "Yes")
               OnModal(Of frmEmailText)(Sub(f)
                                            ' The playing list is copied first and then the active
                                            ' list. Each copy warns about the invalid address.
                                            f.btnPlaying.PerformClick()
                                            AnswerMB("OK")      ' one address is invalid
                                            f.btnCopy.PerformClick()
                                            copied.Add(Clipboard.GetText())
                                            f.btnActive.PerformClick()
                                            AnswerMB("OK")
                                            f.btnCopy.PerformClick()
                                            copied.Add(Clipboard.GetText())
                                            f.btnOK.PerformClick()
                                        End Sub)
               Main().EmailMembersToolStripMenuItem.PerformClick()
           End Sub)
        ' Addresses are copied in lower case, each followed by a comma. The non-player appears
        ' only in the active list.
        Assert.Contains("mary@example.com,", copied(0))
        Assert.DoesNotContain("mo@example.com", copied(0))
        Assert.Contains("mary@example.com,", copied(1))
        Assert.Contains("mo@example.com,", copied(1))
        Assert.DoesNotContain("not-an-address", copied(1))
        Assert.Contains(Messages, Function(m) m.Contains("email address is invalid"))
    End Sub

    <Fact>
    Public Sub Job7_SaveRosterAsWritesTheNamedFileAndRefusesABlankName()
        ' The roster file sits under the program folder, in Demo League/SavedRosters. Any old copy
        ' is deleted so the read below proves the file was new.
        Dim sFile As String = Path.Combine(Application.StartupPath, "Demo League", "SavedRosters", "Week 1.txt")
        If File.Exists(sFile) Then File.Delete(sFile)
        Ui(Sub()
               StoreMember(701, "Roster", "Rita", "rita@example.com")
               myEventData.RosterStatus = ""        ' no tee sheet sent yet
               OnModal(Of frmSaveRosterAs)(Sub(f)
                                               AnswerMB("OK")       ' The Name Cannot be Blank
                                               ' The first click, with no name typed, is refused.
                                               f.Button1.PerformClick()
                                               f.ComboBox1.Text = "Week 1"
                                               f.Button1.PerformClick()
                                           End Sub)
               Main().SaveRosterAsToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Contains("The Name Cannot be Blank", Messages)
        Dim sText As String = File.ReadAllText(sFile)
        ' The file starts with the roster heading dated today, in short-date form.
        Assert.Contains("Roster as of " & Today.ToShortDateString, sText)
        Assert.Contains("        Roster, Rita", sText)          ' the league's roster, a member a line
        File.Delete(sFile)
    End Sub

    ' Types in a guest of that host on the White tee and clicks Add; the site's answer is OK'd.
    Private Shared Sub AddGuest(ByVal f As frmAddGuest, ByVal sHost As String, ByVal sLast As String, ByVal sFirst As String, ByVal sHdcp As String)
        ' The host is picked by last name among the combo's MemberNumName items.
        f.ComboBox1.SelectedItem = f.ComboBox1.Items.Cast(Of MemberNumName).First(Function(m) m.LastName = sHost)
        f.txtLast.Text = sLast
        f.txtFirst.Text = sFirst
        f.cboTee.SelectedItem = "White"
        f.txtHdcp.Text = sHdcp
        AnswerMB("OK")
        f.btnAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub Job8_AddEditAndRemoveAGuestForTheNextEvent()
        Dim stored As New List(Of String)
        ' A guest for the next event is stored with EventID 0. The date is the next event's date
        ' in yyyy-MM-dd form.
        Const sGuestSql As String = "SELECT FirstName, MemberNumber, RoundDate, Handicap, Tee, EventID FROM Guests WHERE LastName = 'Guest'"
        Ui(Sub()
               StoreMember(801, "Host", "Hal", "")
               OnModal(Of frmAddGuest)(Sub(f)
                                           AnswerMB("OK")          ' Date, First Name, ... ar Required.
                                           f.btnAdd.PerformClick()
                                           AddGuest(f, "Host", "Guest", "Gus", "18")
                                           stored.Add(String.Join(";", Rows(sGuestSql).Cast(Of String)))
                                           ' Guest entries are listed as the last name followed by
                                           ' "_", so the prefix finds this guest.
                                           Dim pick As Action = Sub() f.tsGuestList.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith("Guest_")).PerformClick()
                                           pick()
                                           ' Only the handicap changes, from 18 to 15.5. Add then
                                           ' updates the same row instead of adding a second one.
                                           f.txtHdcp.Text = "15.5"
                                           AnswerMB("OK")
                                           f.btnAdd.PerformClick()  ' Update
                                           stored.Add(String.Join(";", Rows(sGuestSql).Cast(Of String)))
                                           pick()
                                           AnswerMB("Yes")         ' Are You Sure yo want to Remove this Guest?
                                           f.btnDelete.PerformClick()
                                           f.btnCancel.PerformClick()
                                       End Sub)
               Main().AddGuestsToolStripMenuItem.PerformClick()
           End Sub)
        Dim sDate As String = myEventData.NextDate.ToString("yyyy-MM-dd")
        Assert.Contains("Required", Messages(0))
        Assert.Equal("Gus|801|" & sDate & "|18|White|0", stored(0))
        Assert.Equal("Gus|801|" & sDate & "|15.5|White|0", stored(1))
        ' Once the guest is removed, no row is left, and Rows gives NoData.
        Assert.Equal({"NoData"}, Rows(sGuestSql).Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub Job8_AGuestForAChosenScheduledEventGoesToThatEventAndItsList()
        Dim listed As New List(Of String)
        Ui(Sub()
               StoreMember(802, "Sponsor", "Sue", "")
               ' Two scheduled events a week apart; the guest goes to the later one.
               SendSQL(sCurrentLeague, "INSERT INTO FutureEvents (EventDate, EventCourse) VALUES ('2030-01-08', 1), ('2030-01-15', 1)")
               ScheduledEvents(True, False)
               OnModal(Of frmAddGuest)(Sub(f)
                                           ' FindString matches the start of an item's text, so
                                           ' the long date string picks that event's entry.
                                           Dim pick As Action(Of Date) = Sub(d) f.ComboBox2.SelectedIndex = f.ComboBox2.FindString(d.ToLongDateString)   ' "Select a Future Event"
                                           pick(#1/15/2030#)
                                           AddGuest(f, "Sponsor", "Sand", "Sam", "9")
                                           ' The later event's list shows the guest; the earlier
                                           ' event's list is empty.
                                           For Each d As Date In {#1/15/2030#, #1/8/2030#}
                                               pick(d)
                                               listed.Add(String.Join(",", f.tsGuestList.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
                                           Next
                                           f.btnCancel.PerformClick()
                                       End Sub)
               Main().AddGuestsToolStripMenuItem.PerformClick()
               ScheduledEvents(False, False)
           End Sub)
        Dim sID As String = Col("SELECT ID FROM FutureEvents WHERE EventDate = '2030-01-15'").Single()
        ' The guest's RoundDate is the chosen event's date, and its EventID is that event's ID.
        Assert.Equal({"2030-01-15|" & sID}, Rows("SELECT RoundDate, EventID FROM Guests WHERE LastName = 'Sand'").Cast(Of String).ToArray())
        Assert.Equal({"Sand_ Sam", ""}, listed)
        ' The guest is deleted so later tests do not see it.
        SendSQL(sCurrentLeague, "DELETE FROM Guests WHERE LastName = 'Sand'")
    End Sub

End Class
