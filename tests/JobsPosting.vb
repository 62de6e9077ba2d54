''' <summary>Jobs 19-23: posting a round, saved posting data, score corrections, match play, site pages.</summary>
Public Class JobsPosting

    ''' <summary>The members the posting jobs need, added through Add Member (tee White), and a second course with the tees Red and Yellow.</summary>
    Private Shared ReadOnly Names As String() = {"Palmer,Arnold", "Player,Gary", "Snead,Sam", "Hogan,Ben"}

    ' Adds the members that are not there yet, as the user does from the menu.
    Private Shared Sub AddMembers(ByVal f As frmMain)
        SendSQL("demoleague", "UPDATE PersonalData SET PlayingStatus = 'No'")    ' nobody signed up: the tests add who posts
        Dim have As ArrayList = Rows("SELECT LastName FROM PersonalData")
        Dim todo = Names.Where(Function(n) Not have.Contains(n.Split(","c)(0))).ToList()
        If todo.Count = 0 Then Exit Sub
        OnModal(Of frmAddMember)(Sub(m)
                                     For Each n As String In todo
                                         m.txtLast.Text = n.Split(","c)(0)
                                         m.txtFirst.Text = n.Split(","c)(1)
                                         m.cmbTee.SelectedItem = "White"
                                         m.txtHdcp.Text = "10"
                                         m.btnAdd.PerformClick()
                                     Next
                                     m.Close()
                                 End Sub)
        For Each n As String In todo
            AnswerMB("OK")
        Next
        f.AddMemberToolStripMenuItem.PerformClick()
        If Not Rows("SELECT CourseName FROM Courses").Contains("Lake Course") Then
            SendSQL("demoleague", "INSERT INTO Courses (CourseName) VALUES ('Lake Course')")
            SendSQL("demoleague", "INSERT INTO TeesToCourses (CourseRating, SlopeRating, Tee, CourseID) SELECT 120, 70.5, 'Red', ID FROM Courses WHERE CourseName = 'Lake Course' UNION SELECT 126, 72.1, 'Yellow', ID FROM Courses WHERE CourseName = 'Lake Course'")
        End If
    End Sub

    ' Types a pool's size into its red box in the accounting grid, as the user does.
    Private Shared Sub TypePoolSize(ByVal pp As frmPostingPage, ByVal iPool As Integer, ByVal sSize As String)
        ClickCell(pp.DataGridView2, pp.DataGridView2.Rows(iPool).Cells("PoolSize"), sSize)
    End Sub

    ' The Post Results page with the pools Skins and CTP, on the Lake Course, for the date.
    Private Shared Function PostingPage(ByVal f As frmMain, ByVal dDate As Date) As frmPostingPage
        AddMembers(f)
        myPools.P(0).used = True : myPools.P(0).name = "Skins"
        myPools.P(1).used = True : myPools.P(1).name = "CTP"
        SavePools(myPools)
        bPostingsNeedsRefreshed = True
        f.TabControl1.SelectTab("PostResults")
        Pump(300)
        Dim pp As frmPostingPage = MyProject.Forms.frmPostingPage
        pp.cmbCourses.SelectedItem = pp.cmbCourses.Items.Cast(Of CourseInfo).First(Function(c) c.Name = "Lake Course")
        pp.DateTimePicker1.Value = dDate
        Return pp
    End Function

    ' Adds the members of those last names with the "+" button in one go.
    Private Shared Sub AddParticipants(ByVal pp As frmPostingPage, ByVal sLast As String())
        OnModal(Of frmAddParticipant)(Sub(a)
                                          For i As Integer = 0 To a.ListBox1.Items.Count - 1
                                              a.ListBox1.SetSelected(i, sLast.Contains(CStr(a.ListBox1.Items(i)).Split(","c)(0)))
                                          Next
                                          a.btnOK.PerformClick()
                                      End Sub)
        pp.ToolStripButton3.PerformClick()
    End Sub

    ' Adds every member with the "+" button, picks or types the majority tee, and types each one's score and Skins winnings.
    Private Shared Sub FillGrid(ByVal pp As frmPostingPage, ByVal sScores As String(), ByVal sTee As String)
        OnModal(Of frmGetMajorityTee)(Sub(t)           ' no member's tee is at the Lake Course
                                          t.cmbTees.Text = sTee
                                          t.Button1.PerformClick()
                                      End Sub)
        AddParticipants(pp, Names.Select(Function(n) n.Split(","c)(0)).ToArray())
        For Each r As DataGridViewRow In pp.DataGridView1.Rows
            Dim v As String() = sScores(Array.IndexOf(Names, r.Cells("LastName").Value & "," & r.Cells("FirstName").Value)).Split("/"c)
            ClickCell(pp.DataGridView1, r.Cells("Score"), v(0))     ' typed over the 0 a cell shows
            If v(1) <> "0" Then ClickCell(pp.DataGridView1, r.Cells(7), v(1))
        Next
    End Sub

    <Fact>
    Public Sub Job19_PostingStoresScoresAndUpdatesThePages()
        Dim dDay As Date = Today.AddDays(-1)
        Dim pools As New List(Of String), tees As String = "", dPot As Double, sTab As String = "", sNext As String = "", sPosted As String = "", sEvent As String = ""
        Dim sDay As String = dDay.ToString("yyyy-MM-dd"), sRounds As String = "SELECT COUNT(*) FROM RoundData WHERE RoundDate = '" & sDay & "'", bad As String = "", blank As String = "", zero As String = ""
        Ui(Sub()
               Dim f As frmMain = Main()
               Dim pp As frmPostingPage = PostingPage(f, dDay)
               dPot = myEventData.Pot
               AnswerMB("OK")                  ' a tee must be set
               FillGrid(pp, {"85/10", "90/5", "102/0", "88/0"}, " ")    ' four members added with "+" in one go, a space typed for the tee
               Dim g As DataGridView = pp.DataGridView1
               Dim sBefore As String = Rows(sRounds)(0)
               AnswerMB("OK")
               pp.ToolStripButton4.PerformClick()                      ' no tee: nothing is posted, the last blank row is shown
               blank = String.Join("|", Rows(sRounds)(0) = sBefore, Messages.Where(Function(m) m.StartsWith("Tee not set")).Count(), String.Join(",", g.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index)))
               pp.ToolStripDropDownButton1.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Set all Tees to Red").PerformClick()
               tees = String.Join(",", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Tee").Value))
               TypePoolSize(pp, 0, "20")       ' Skins: 20 in the pool, 17 won, 3 to the pot
               TypePoolSize(pp, 1, "9")        ' CTP: 9 in the pool, 3 won, 6 to the pot
               ClickCell(g, g.Rows(g.RowCount - 1).Cells(8), "3")      ' CTP 3 on the last row (the edit ended by Enter)
               sPosted = CStr(pp.DataGridView2.Rows(1).Cells("Posted").Value)
               ClickCell(g, g.Rows(0).Cells(7), "2", False)     ' Skins 2 on the first (ended by a click elsewhere)
               ClickCell(g, g.Rows(1).Cells("LastName"))
               For Each r As DataGridViewRow In pp.DataGridView2.Rows
                   If r.Visible Then pools.Add(String.Join(";", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
               Next
               ClickCell(g, g.Rows(0).Cells("Score"), "200")       ' a bad score in the first row: nothing is posted
               AnswerMB("OK")
               pp.ToolStripButton4.PerformClick()
               bad = String.Join("|", Rows(sRounds)(0) = sBefore, Messages.Where(Function(m) m.StartsWith("Bad score")).Count())
               ClickCell(g, g.Rows(0).Cells("Score"), "88")
               AnswerMB("Yes")                 ' compute and update the site pages
               pp.ToolStripButton4.PerformClick()
               sTab = f.TabControl1.SelectedTab.Name
               dPot = myEventData.Pot - dPot
               f.TabControl1.SelectTab("PostResults")
               AddParticipants(pp, {"Player", "Snead"})     ' the next round: only these two, none of the posted four
               sNext = String.Join(",", pp.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("LastName").Value))
               pp.ToolStripDropDownButton1.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith("Set all Tees to")).PerformClick()
               TypePoolSize(pp, 0, "20")       ' their scores left at 0: nothing is posted, and the pot keeps its total
               Dim dZero As Double = myEventData.Pot
               AnswerMB("Yes")                 ' post for the next event's date, a future one,
               AnswerMB("Yes")                 ' and although the scores are zero
               AnswerMB("OK")
               pp.ToolStripButton4.PerformClick()
               zero = String.Join("|", myEventData.Pot - dZero, Messages.Where(Function(m) m.StartsWith("No Scores to Post")).Count())
               pp.ToolStripButton6.PerformClick()
               ' With scheduled events the next event's one is attached as the page opens; the round is posted for a date that has none.
               SendSQL("demoleague", "INSERT INTO FutureEvents (EventDate, EventCourse) SELECT NextEventDate, NextEventCourse FROM EventData")
               SendSQL("demoleague", "UPDATE PersonalData SET Tee = 'Red' WHERE LastName = 'Snead'")    ' Player's White is not at the Lake Course
               Try
                   f = ScheduledEvents(True, False)
                   pp = PostingPage(f, dDay.AddDays(-3))
                   AnswerMB("OK")              ' a tee must be set
                   AddParticipants(pp, {"Player", "Snead"})
                   pp.ToolStripDropDownButton1.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Set Blank Tees to Yellow").PerformClick()
                   ClickCell(pp.DataGridView1, pp.DataGridView1.Rows(0).Cells("Score"), "90")
                   ClickCell(pp.DataGridView1, pp.DataGridView1.Rows(1).Cells("Score"), "102")
                   Messages.Clear()
                   AnswerMB("Yes")             ' compute and update the site pages
                   pp.ToolStripButton4.PerformClick()
                   sEvent = String.Join("|", Rows("SELECT COUNT(*) FROM FutureEvents WHERE EventDate = (SELECT NextEventDate FROM EventData)")(0), String.Join(" / ", Messages))
               Finally
                   SendSQL("demoleague", "UPDATE PersonalData SET Tee = 'White' WHERE LastName = 'Snead'")
                   ScheduledEvents(False, False)
               End Try
           End Sub)
        Assert.Equal("True|1|3", blank)         ' RoundData as it was, the message, and the last row selected
        Assert.Equal("Red,Red,Red,Red", tees)    ' the tee set for all
        Assert.Equal("3", sPosted)               ' the pools grid follows each amount as its edit ends
        Assert.Equal({"Skins;20;17;3", "CTP;9;3;6", "Totals;$29.00;$20.00;$9.00"}, pools.ToArray())
        Assert.True(dPot = 9, String.Join(" / ", Messages))
        Assert.Equal("NextEvent", sTab)
        Assert.Equal("True|1", bad)             ' RoundData as it was, and the message
        Assert.Equal({"Hogan|88|20|2", "Palmer|85|23|10", "Player|90|18|5", "Snead|102|6|0"},
                     Rows("SELECT p.LastName, r.Score, r.Points, r.P1 FROM RoundData r JOIN PersonalData p ON p.MemberNumber = r.MemberNumber JOIN Courses c ON c.ID = r.CourseID WHERE c.CourseName = 'Lake Course' AND r.RoundDate = '" & sDay & "' ORDER BY p.LastName").ToArray())
        Assert.Equal("Player,Snead", sNext)
        Assert.Equal("0|1", zero)
        Assert.Equal(Today.AddDays(6), CDate(Rows("SELECT NextEventDate FROM EventData")(0)))
        Assert.Contains("Snead", ReadPageHTMLToString("/Datafiles/Handicaps.html"))
        Assert.Equal({"Player|90|Yellow", "Snead|102|Red"},      ' the blank tee set from the menu, the other kept
                     Rows("SELECT p.LastName, r.Score, t.Tee FROM RoundData r JOIN PersonalData p ON p.MemberNumber = r.MemberNumber JOIN TeesToCourses t ON t.CourseID = r.CourseID AND t.CourseRating = r.CourseRating JOIN Courses c ON c.ID = r.CourseID WHERE c.CourseName = 'Lake Course' AND r.RoundDate = '" & dDay.AddDays(-3).ToString("yyyy-MM-dd") & "' ORDER BY p.LastName").ToArray())
        Assert.StartsWith("1|", sEvent)                         ' the next event's scheduled event kept,
        Assert.DoesNotContain("Error", sEvent)                  ' no error,
        Assert.DoesNotContain("Scheduled Event", sEvent)        ' and no question about deleting it
    End Sub

    <Fact>
    Public Sub Job19_VersaTabPostsTheScheduledEventsScoresAndWinnings()
        Dim sVersa As String = "", dPot As Double, sID As String = "", pools As New List(Of String), bad As String = "", blank As String = ""
        Ui(Sub()
               Dim f As frmMain = Main()
               AddMembers(f)
               myPools.P(0).used = True : myPools.P(0).name = "Skins"
               myPools.P(1).used = True : myPools.P(1).name = "CTP"
               SavePools(myPools)
               SendSQL("demoleague", "INSERT INTO FutureEvents (EventDate, EventCourse, EventData) SELECT CURDATE() - INTERVAL 3 DAY, 1, GROUP_CONCAT(CONCAT(MemberNumber, IF(LastName = 'Snead', '_ _Yes', '_White_Yes')) SEPARATOR '~') FROM PersonalData WHERE LastName IN ('Palmer', 'Player', 'Snead')")
               sID = Rows("SELECT MAX(ID) FROM FutureEvents")(0)
               Dim bFuture As Boolean = myEventData.UseFutureEvents
               sVersa = GetIniSetting("False", sIniFileName, "Settings", "UseVersaTab")
               Try
                   f = ScheduledEvents(True, True)
                   f.TabControl1.SelectTab("VersaTab") : Pump(300)
                   Dim vt As frmVersaTab = MyProject.Forms.frmVersaTab
                   Dim ev As DataGridViewRow = vt.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("ID").Value) = sID)
                   ClickRowHeader(vt.DataGridView1, ev)     ' the event, picked by its row's header
                   Pump(300)
                   Dim g As DataGridView = vt.DataGridView5              ' Skins: 20 in the pool, 15 won, 5 to the pot; CTP: 10, 3, 7
                   For i As Integer = 0 To 1
                       g.CurrentCell = g.Rows(i).Cells("PoolSize")
                       g.BeginEdit(True)
                       g.EditingControl.Text = {"20", "10"}(i)
                       g.EndEdit()
                   Next
                   Dim sc As New Dictionary(Of String, String()) From {{"Palmer", {"85", "10"}}, {"Player", {"90", "5"}}, {"Snead", {"102", "0"}}}
                   Dim g4 As DataGridView = vt.DataGridView4
                   For Each r As DataGridViewRow In g4.Rows
                       Dim v As String() = sc(CStr(r.Cells("LastName").Value))
                       ClickCell(g4, r.Cells("Score"), v(0))         ' typed over the 0 a cell shows
                       If v(1) <> "0" Then ClickCell(g4, r.Cells(7), v(1))
                   Next
                   ClickCell(g4, g4.Rows(1).Cells(8), "3", False)     ' Player's CTP, ended by a click in another column
                   ClickCell(g4, g4.Rows(0).Cells(7))
                   For Each r As DataGridViewRow In g.Rows
                       If r.Visible Then pools.Add(String.Join(";", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
                   Next
                   Dim sRounds As String = "SELECT COUNT(*) FROM RoundData WHERE RoundDate = CURDATE() - INTERVAL 3 DAY"
                   Dim sBefore As String = Rows(sRounds)(0)
                   AnswerMB("OK")
                   vt.ToolStripButton15.PerformClick()              ' Snead's saved tee is blank: nothing is posted, his row is shown
                   blank = String.Join("|", Rows(sRounds)(0) = sBefore, Messages.Where(Function(m) m.StartsWith("Tee not set")).Count(), String.Join(",", g4.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("LastName").Value)))
                   ClickCell(g4, g4.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("LastName").Value) = "Snead").Cells("Tee"), "White")
                   ClickCell(g4, g4.Rows(0).Cells("Score"), "200")     ' a bad score in the first row: nothing is posted
                   AnswerMB("OK")
                   vt.ToolStripButton15.PerformClick()
                   bad = String.Join("|", Rows(sRounds)(0) = sBefore, Messages.Where(Function(m) m.StartsWith("Bad score")).Count(), Rows("SELECT COUNT(*) FROM FutureEvents WHERE ID = " & sID)(0))
                   ClickCell(g4, g4.Rows(0).Cells("Score"), "85")
                   dPot = myEventData.Pot
                   AnswerMB("Yes")                 ' compute and update the site pages
                   AnswerMB("Yes")                 ' delete the scheduled event posted for
                   vt.ToolStripButton15.PerformClick()
                   dPot = myEventData.Pot - dPot
               Finally
                   myEventData.UseFutureEvents = bFuture : UpdateEventData()
                   WriteIniSetting(sVersa, sIniFileName, "Settings", "UseVersaTab")
                   f.Close() : Pump(300)
               End Try
           End Sub)
        Assert.Equal({"Skins;20;15;5", "CTP;10;3;7", "Totals;$30.00;$18.00;$12.00"}, pools.ToArray())
        Assert.True(dPot = 12, String.Join(" / ", Messages))
        Assert.Equal("True|1|Snead", blank)     ' RoundData as it was, the message, and his row selected
        Assert.Equal("True|1|1", bad)           ' RoundData as it was, the message, and the event kept
        Assert.Equal({"Palmer|85|10|White", "Player|90|5|White", "Snead|102|0|White"},
                     Rows("SELECT p.LastName, r.Score, r.P1, t.Tee FROM RoundData r JOIN PersonalData p ON p.MemberNumber = r.MemberNumber JOIN TeesToCourses t ON t.CourseID = r.CourseID AND t.CourseRating = r.CourseRating WHERE r.CourseID = 1 AND r.RoundDate = CURDATE() - INTERVAL 3 DAY ORDER BY p.LastName").ToArray())
        Assert.Equal({"NoData"}, Rows("SELECT ID FROM FutureEvents WHERE ID = " & sID).ToArray())     ' the event posted for is deleted
        Assert.Contains("Snead", ReadPageHTMLToString("/Datafiles/Handicaps.html"))
    End Sub

    <Fact>
    Public Sub Job19_MiscellaneousPostingStoresTheRoundAndZeroesTheGridForMore()
        Dim dDay As Date = Today.AddDays(-6), sAfter As String = "", sReloaded As String = ""
        Ui(Sub()
               Dim f As frmMain = Main()
               Dim pp As frmPostingPage = PostingPage(f, dDay)
               AnswerMB("OK")                  ' select the date and course for posting
               OnModal(Of frmAddParticipant)(Sub(a)
                                                 For i As Integer = 0 To a.ListBox1.Items.Count - 1
                                                     a.ListBox1.SetSelected(i, {"Palmer", "Player"}.Contains(CStr(a.ListBox1.Items(i)).Split(","c)(0)))
                                                 Next
                                                 a.btnOK.PerformClick()
                                             End Sub)
               pp.MiscellaneousPostingToolStripMenuItem.PerformClick()
               pp.DateTimePicker1.Value = dDay
               pp.ToolStripDropDownButton1.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Set all Tees to Red").PerformClick()
               Dim g As DataGridView = pp.DataGridView1
               ClickCell(g, g.Rows(0).Cells("Score"), "87")
               ClickCell(g, g.Rows(1).Cells("Score"), "91")
               Messages.Clear()
               AnswerMB("Yes")                 ' compute and update the site pages
               pp.ToolStripButton4.PerformClick()
               sAfter = String.Join("|", String.Join(" / ", Messages), GridText(g))
               ' The playing-order box rebuilds the grid from the active members, every score and winnings at 0.
               ClickAt(pp.chkPlayingOrder, New Drawing.Point(6, pp.chkPlayingOrder.Height \ 2))
               sReloaded = String.Join(",", g.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Skip(6)).Select(Function(c) CStr(c.Value)).Distinct())
               ClickAt(pp.chkPlayingOrder, New Drawing.Point(6, pp.chkPlayingOrder.Height \ 2))
               pp.ToolStripMenuItem1.PerformClick()
           End Sub)
        Assert.Equal({"Palmer|87", "Player|91"}, Rows("SELECT p.LastName, r.Score FROM RoundData r JOIN PersonalData p ON p.MemberNumber = r.MemberNumber WHERE r.RoundDate = '" & dDay.ToString("yyyy-MM-dd") & "' ORDER BY p.LastName").ToArray())
        Assert.Contains("Complete. You may continue to post other scores.", sAfter)
        Assert.EndsWith("|Red|0|0|", sAfter)
        Assert.Equal("0", sReloaded)
    End Sub

    <Fact>
    Public Sub Job20_SavedPostingGridIsRestoredAfterARestart()
        Dim saved As String = "", restored As String = "", sPool As String = "", logs As String() = Nothing, sSixth As String = ""
        Ui(Sub()
               Dim f As frmMain = Main()
               Dim pp As frmPostingPage = PostingPage(f, Today.AddDays(-2))
               FillGrid(pp, {"81/4", "82/0", "83/0", "84/0"}, "Red")
               TypePoolSize(pp, 0, "12")
               saved = GridText(pp.DataGridView1)
               AnswerMB("Yes")                 ' leaving the page: save the posting data
               f.TabControl1.SelectTab("DataEditor")
               f.Close()                       ' the saved data goes to the site with the event data
               Pump(300)
               Dim sLog As String = sWriteToPath & "\Errors\errlog.txt"
               Dim sText As String = If(IO.File.Exists(sLog), IO.File.ReadAllText(sLog), "")
               AnswerMB("Yes")                 ' the posting page offers the saved data as it loads: import it
               f = Main()
               f.TabControl1.SelectTab("PostResults")
               logs = {sText, If(IO.File.Exists(sLog), IO.File.ReadAllText(sLog), "")}
               pp = MyProject.Forms.frmPostingPage
               restored = GridText(pp.DataGridView1)
               sPool = CStr(pp.DataGridView2.Rows(0).Cells("PoolSize").Value)
               ' Started again with a sixth pool and without the saved data: its total follows its amounts too.
               myPools.P(5).used = True : myPools.P(5).name = "Birdies"
               SavePools(myPools)
               f.Close() : Pump(300)
               AnswerMB("No")
               f = Main()
               f.TabControl1.SelectTab("PostResults")
               pp = MyProject.Forms.frmPostingPage
               FillGrid(pp, {"81/0", "82/0", "83/0", "84/0"}, "Red")
               ClickCell(pp.DataGridView1, pp.DataGridView1.Rows(0).Cells(12), "2")
               sSixth = CStr(pp.DataGridView2.Rows(5).Cells("Posted").Value)
               myPools.P(5).used = False
               SavePools(myPools)
           End Sub)
        Assert.Equal("2", sSixth)               ' the sixth pool's total follows it too
        Assert.Contains(Messages, Function(m) m.Contains("You have Saved Data"))
        Assert.Contains("|81|4|", saved)
        Assert.Equal(saved, restored)
        Assert.Equal("12", sPool)
        Assert.Equal(logs(0), logs(1))          ' the import logs no error
    End Sub

    ' Each row's member, tee, score and winnings.
    Private Shared Function GridText(ByVal g As DataGridView) As String
        Return String.Join(";", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells(0).Value, r.Cells("Tee").Value, r.Cells("Score").Value, r.Cells(7).Value, "")))
    End Function

    <Fact>
    Public Sub Job23_UpdateDocumentsUploadsHandicapsRosterResultsAndStandings()
        Dim pages As New Dictionary(Of String, String)
        Ui(Sub()
               Dim f As frmMain = Main()
               AddMembers(f)
               Dim sDay As String = myEventData.LastDate.ToString("yyyy-MM-dd")
               SendSQL("demoleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, Points, SlopeRating, CourseRating, CourseID, P1) SELECT MemberNumber, '" & sDay & "', 77, 31, 69.8, 118, 1, 12.5 FROM PersonalData WHERE LastName = 'Snead'")
               SendSQL("demoleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, Points, SlopeRating, CourseRating, CourseID, P1) SELECT MemberNumber, '" & sDay & "', 79, 29, 60, 100, 1, 0 FROM PersonalData WHERE LastName = 'Palmer'")   ' from no known tee
               For Each pg In {"Handicaps", "Roster", "Results", "Standings"}
                   BufferUploadTextToFile("DataFiles/" & pg & ".html", "old", False)
               Next
               f.UpdateDocumentsToolStripMenuItem.PerformClick()
               SendSQL("demoleague", "DELETE FROM RoundData WHERE Score = 79 AND CourseRating = 100")
           End Sub)
        For Each pg In {"Handicaps", "Roster", "Results", "Standings"}
            pages(pg) = ReadPageHTMLToString("/Datafiles/" & pg & ".html")
            Assert.True(pages(pg).Contains("Snead"), pg & " not uploaded: " & String.Join(" / ", Messages))
        Next
        Assert.Contains("Palmer", pages("Roster"))
        Assert.Contains("77", pages("Results"))
        Assert.Single(Split(pages("Results"), "White").Skip(1))     ' Snead's tee, not Palmer's too
        Assert.Contains("12.5", pages("Standings"))
    End Sub

    <Fact>
    Public Sub Job21_CorrectingAndDeletingScoresRecomputesTheHandicap()
        Dim sDel As String = "Delete From RoundData Where MemberNumber In (Select MemberNumber From PersonalData Where LastName = 'Player')"
        Dim sIndex As String = "SELECT SlopeIndex FROM PersonalData WHERE LastName = 'Player'"
        Dim after As String = "", gridIDs As String = "", iKept As Integer, members As String = ""
        Ui(Sub()
               Dim f As frmMain = Main()
               AddMembers(f)
               SendSQL("demoleague", sDel)
               For d As Integer = 1 To 5
                   SendSQL("demoleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, Points, SlopeRating, CourseRating, CourseID) SELECT MemberNumber, '2026-0" & d & "-01', 90, 18, 69.8, 118, 1 FROM PersonalData WHERE LastName = 'Player'")
               Next
               SendSQL("demoleague", "UPDATE PersonalData SET SlopeIndex = 0 WHERE LastName = 'Player'")
               bDataEditorNeedsRefreshed = True
               f.TabControl1.SelectTab("DataEditor")
               Dim de As frmDataEditor = MyProject.Forms.frmDataEditor
               Dim m As DataGridViewRow = de.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("LastName").Value) = "Player")
               ClickRowHeader(de.DataGridView1, de.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r IsNot m))
               CtrlClickRowHeader(de.DataGridView1, m)     ' the member's row, picked by its header with Ctrl in a one-row grid
               members = String.Join(";", de.DataGridView1.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("LastName").Value))
               Dim g As DataGridView = de.DataGridView2
               g.CurrentCell = g.Rows(0).Cells("Score")        ' correct the first score: 90 -> 70
               g.BeginEdit(True)
               g.EditingControl.Text = "70"
               g.EndEdit()
               after = Rows(sIndex)(0)
               ClickRowHeader(g, g.Rows(1))                   ' the second score: No
               AnswerMB("No")
               PressKey(g, Keys.Delete)
               iKept = g.Rows.Count
               ClickRowHeader(g, g.Rows(1))
               CtrlClickRowHeader(g, g.Rows(3))               ' then the second and fourth together: Yes
               AnswerMB("Yes")
               PressKey(g, Keys.Delete)
               gridIDs = String.Join(",", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ID").Value).OrderBy(Function(x) CInt(x)))
           End Sub)
        Dim scores As ArrayList = Rows("SELECT Score FROM RoundData WHERE MemberNumber In (Select MemberNumber From PersonalData Where LastName = 'Player') ORDER BY Score")
        Assert.Equal("Player", members)
        Assert.Equal(5, iKept)
        Assert.Equal({"70", "90", "90"}, scores.ToArray())
        Assert.Equal(String.Join(",", Col("SELECT ID FROM RoundData WHERE MemberNumber In (Select MemberNumber From PersonalData Where LastName = 'Player') ORDER BY ID")), gridIDs)     ' the grid lost that row only
        ' Five 90s from 69.8/118 give differentials of 19.3; with one 70 (0.2) the index falls well below.
        Assert.InRange(CDbl(after), 0.1, 15.0)
        Assert.Contains(Messages, Function(m) m.Contains("Delete these Scores"))
    End Sub

    <Fact>
    Public Sub Job22_MatchPlayResultsArePostedEditedDeletedAndReported()
        Dim reports As New List(Of String), gridIDs As String = "", sNarrow As String = Nothing
        Ui(Sub()
               Dim f As frmMain = Main()
               AddMembers(f)
               SendSQL("demoleague", "DELETE FROM TournamentData")
               f.TabControl1.SelectTab("MatchPlay")
               Dim mp As frmMatchPlay = MyProject.Forms.frmMatchPlay
               Dim m = Function(c As ComboBox, sLast As String) c.Items.OfType(Of MemberNumName).First(Function(x) x.LastName = sLast)
               mp.cmbEvent.Text = "Club Match"
               mp.DateTimePicker1.Value = Today
               mp.cmbFormat.SelectedItem = "Individual Match Play"
               mp.cmbEventResult.SelectedItem = "Won"
               For Each match In {"Palmer,Player,3&2", "Snead,Hogan,2&1"}     ' two individual matches in a row
                   mp.cmbP1T1.SelectedItem = m(mp.cmbP1T1, match.Split(","c)(0))
                   mp.cmbP1T2.SelectedItem = m(mp.cmbP1T2, match.Split(","c)(1))
                   mp.cmbScore.SelectedItem = match.Split(","c)(2)
                   mp.cmbMatchResult.SelectedItem = "Won"
                   mp.btnPost.PerformClick()
               Next
               Dim g As DataGridView = mp.DataGridView1
               sNarrow = Narrow(g)                              ' the posted matches can be read
               g.CurrentCell = g.Rows(0).Cells("Score")         ' Palmer's record: 3&2 -> 4&3
               g.BeginEdit(True)
               g.EditingControl.Text = "4&3"
               g.EndEdit()
               AnswerMB("Yes")                 ' leaving: update the match play reports
               f.TabControl1.SelectTab("DataEditor")
               reports.Add(ReadPageHTMLToString("/Datafiles/MatchPlayLongReport.html"))
               f.TabControl1.SelectTab("MatchPlay")
               g.ClearSelection()
               g.Rows(1).Selected = True                        ' Player's record, as a click on its row header selects it
               AnswerMB("Yes")
               PressKey(g, Keys.Delete)
               gridIDs = String.Join(",", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ID").Value))
               AnswerMB("Yes")
               f.TabControl1.SelectTab("DataEditor")
               reports.Add(ReadPageHTMLToString("/Datafiles/MatchPlayLongReport.html"))
               reports.Add(ReadPageHTMLToString("/Datafiles/MatchPlayShortReport.html"))
           End Sub)
        Assert.Equal("", sNarrow)
        Assert.Equal(2, Messages.Where(Function(x) x.StartsWith("Do you want to update the Match Play Reports")).Count())
        Assert.Contains("Are you sure you want to Delete this Record?", Messages)
        Assert.Equal({"Palmer|4&3|Won", "Snead|2&1|Won", "Hogan|2&1|Lost"}, Rows("SELECT p.LastName, t.Score, t.RoundResult FROM TournamentData t JOIN PersonalData p ON p.MemberNumber = t.Member ORDER BY t.ID").ToArray())
        Assert.Equal(String.Join(",", Col("SELECT ID FROM TournamentData ORDER BY ID")), gridIDs)
        Assert.Contains(">4&3<", reports(0))
        Assert.Contains("Player, Gary", reports(0))
        Assert.DoesNotContain(">3&2<", reports(1))             ' the deleted record leaves both reports
        Assert.DoesNotContain("Player, Gary", reports(1))
        Assert.DoesNotContain("Player, Gary", reports(2))
        Assert.Contains("Hogan, Ben", reports(2))
    End Sub

End Class
