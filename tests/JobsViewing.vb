''' <summary>Jobs 24-28: view, print and auto-print the league's documents, the admin message, the score graph and the photo.</summary>
Public Class JobsViewing

    ' A member of the Demo League with a round, sent through the program's own client as the site holds them.
    Private Shared Function AddMemberWithRound(ByVal sFirst As String, ByVal sLast As String, ByVal iScore As Integer, Optional ByVal iMember As Integer = 0) As Integer
        ' Main() brings up the main window on the Demo League first, so the league's connection is
        ' set up before any query below goes out through the program's client.
        Main()
        ' When PersonalData has no rows the list holds only "NoData", which matches no number, so
        ' the search below finds 100 free.
        Dim members As List(Of String) = Rows("SELECT MemberNumber FROM PersonalData").Cast(Of String).ToList()
        If iMember = 0 Then
            ' With no number given, the first free one from 100 up is taken: if 100 and 101 are
            ' members, the loop stops at 102.
            iMember = 100
            While members.Contains(CStr(iMember)) : iMember += 1 : End While
        End If
        ' A given number that is already a member gets no second PersonalData row, so two calls
        ' with the same number, as Job27 makes with 1, add only a second round.
        If Not members.Contains(CStr(iMember)) Then
            SendSQL("demoleague", "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, PlayingStatus, Tee) VALUES (" & iMember & ", '" & sFirst & "', '" & sLast & "', 'No', 'White')")
        End If
        ' The round is dated the score's number of days before today, so rounds with different
        ' scores fall on different dates: 88 gives today minus 88 days.
        SendSQL("demoleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating, CourseID) VALUES (" & iMember & ", '" & Today.AddDays(-iScore).ToString("yyyy-MM-dd") & "', " & iScore & ", 71.2, 128, 1)")
        Return iMember
    End Function

    ' Sets VersaTab and saving documents in the league's ini as League Settings writes them; leaving
    ' League Settings (opened from the main menu) reloads the league and rebuilds the tabs.
    Private Shared Sub LeagueSettings(ByVal bVersa As Boolean, ByVal bSaveDocs As Boolean)
        WriteIniSetting(bVersa, sIniFileName, "Settings", "UseVersaTab")
        WriteIniSetting(bSaveDocs, sIniFileName, "Settings", "SaveDocuments")
        ' The answer is registered before the menu click because the click opens the settings form
        ' modally and does not return until the form is closed; Cancel closes it.
        OnModal(Of frmLeagueSettings)(Sub(s) s.btnCancel.PerformClick())
        Main().LeagueSettingsToolStripMenuItem.PerformClick()
        Pump(300)
    End Sub

    ' Hovers the documents button and opens the saved copy through the file dialog.
    Private Shared Sub OpenSavedCopy(ByVal button As ToolStripDropDownButton, ByVal sFile As String)
        ' OnMouseEnter is protected on ToolStripItem, so it is reached by reflection to run the
        ' button's mouse-enter handling as a real pointer would.
        GetType(ToolStripItem).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
        ' Registered before the menu item click below, which shows the file dialog modally and
        ' waits for this answer.
        OnModal(Of Form)(Sub(d)
                             Dim all As New List(Of Control)
                             ' A breadth-first walk over every nested control, because the
                             ' file-name box and the Open button can sit inside containers rather
                             ' than directly on the dialog.
                             Dim q As New Queue(Of Control)({d})
                             While q.Count > 0
                                 Dim c As Control = q.Dequeue() : all.Add(c)
                                 For Each x As Control In c.Controls : q.Enqueue(x) : Next
                             End While
                             ' The editable combo box, DropDown style, is taken as the file-name
                             ' box; First throws if there is none, which fails the test.
                             all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                             ' The ampersand is stripped because a button text such as "&Open"
                             ' carries a mnemonic marker.
                             all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                         End Sub)
        button.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Open a Saved Document").PerformClick()
        Pump(300)
    End Sub

    <Fact>
    Public Sub Job24_ViewerShowsTheLeagueDocumentsGoesBackAndForwardAndOpensASavedCopy()
        ' Texts are gathered in order: roster, handicaps, after going back, after going forward,
        ' then the opened saved copy.
        Dim shown As New List(Of String), sSaved As String = ""
        Ui(Sub()
               AddMemberWithRound("Vera", "Viewmore", 88)
               ' Saving documents is switched on so that showing the roster leaves a copy in
               ' SavedFiles for the open step below.
               LeagueSettings(False, True)
               Main().UpdateSiteNoMatchPlay()
               Main().TabControl1.SelectTab("CreateTeeTimes")
               Dim v As frmViewer = MyProject.Forms.frmViewer
               ' Each click is followed by a pump so the browser has loaded the document before
               ' its text is read.
               v.RosterToolStripMenuItem1.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               v.HandicapsToolStripMenuItem1.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               ' The asserts expect ToolStripButton7 to step back to the roster and
               ' ToolStripButton8 to step forward to the handicaps.
               v.ToolStripButton7.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               v.ToolStripButton8.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               ' Single needs exactly one file ending in " Roster.html" in SavedFiles; none or
               ' several throws.
               sSaved = Directory.GetFiles(sWriteToPath & "DemoLeague\SavedFiles", "* Roster.html").Single()
               OpenSavedCopy(v.ToolStripDropDownButton1, sSaved)
               shown.Add(v.WebBrowser1.DocumentText)
               LeagueSettings(False, False)
           End Sub)
        Assert.Contains("Viewmore", shown(0))
        Assert.Contains("Viewmore", shown(1))
        ' The two documents must differ, or the back and forward checks would pass whatever was
        ' shown.
        Assert.NotEqual(shown(0), shown(1))
        Assert.Equal(shown(0), shown(2))        ' back to the roster
        Assert.Equal(shown(1), shown(3))        ' forward to the handicaps
        Assert.Equal(File.ReadAllText(sSaved), shown(4))
        Assert.Contains("Viewmore", shown(4))
    End Sub

    <Fact>
    Public Sub Job25_ViewerPrintsTheShownDocumentAndAutoPrintPrintsTheChosenCopies()
        ' A fresh folder for each run, so the count of printed files below counts only this test's
        ' prints.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString())
        ' Printed documents are expected as files in the folder this variable names; the asserts
        ' read them back.
        Environment.SetEnvironmentVariable("GARRARO_PRINT_DIR", sDir)
        Dim standings As String = "", ticked As New List(Of String)
        Ui(Sub()
               AddMemberWithRound("Petra", "Printwell", 91)
               Main().UpdateSiteNoMatchPlay()
               Main().TabControl1.SelectTab("CreateTeeTimes")
               Dim v As frmViewer = MyProject.Forms.frmViewer
               v.StandingsToolStripMenuItem1.PerformClick() : Pump(300)
               standings = v.WebBrowser1.DocumentText
               v.PrintToolStripButton.PerformClick()
               ' Auto-print, as the viewer offers it after sending the tee sheet: two rosters only.
               OnModal(Of frmAutoPrint)(Sub(a)
                                            For Each r As DataGridViewRow In a.DataGridView1.Rows
                                                ' Only Roster rows are ticked, every other row is
                                                ' unticked, and each Roster row is set to two
                                                ' copies.
                                                r.Cells("Print").Value = (r.Cells(0).Value = "Roster")
                                                If r.Cells(0).Value = "Roster" Then r.Cells("Copies").Value = "2"
                                            Next
                                            a.Button1.PerformClick()
                                        End Sub)
               ' sCallingTab is set before ShowDialog, which blocks until the queued answer
               ' presses Button1.
               MyProject.Forms.frmAutoPrint.sCallingTab = "Viewer"
               MyProject.Forms.frmAutoPrint.ShowDialog()
               ' Opened again, it shows the saved choice ticked.
               OnModal(Of frmAutoPrint)(Sub(a)
                                            ticked = a.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("Print").Value.Equals(True)).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
                                            a.Close()
                                        End Sub)
               ' The default instance shown again counts as a new modal form because Support drops
               ' hidden forms from its seen list.
               MyProject.Forms.frmAutoPrint.ShowDialog()
           End Sub)
        ' Files are ordered by name, so the test relies on the standings file sorting before the
        ' two roster copies.
        Dim printed As List(Of String) = Directory.GetFiles(sDir).OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToList()
        ' Three files: one standings print and two roster copies.
        Assert.Equal(3, printed.Count)
        Assert.Contains("Standings", standings)
        Assert.Equal(standings, printed(0))
        Assert.Contains("Roster as of", printed(1))
        Assert.Contains("Printwell", printed(1))
        Assert.Equal(printed(1), printed(2))
        ' The entry under key 2 in AutoPrintSettings is expected to hold the roster's name, copies
        ' and tick, separated by commas.
        Assert.Equal("Roster,2,True", GetIniSetting("", sIniFileName, "AutoPrintSettings", "2"))
        Assert.Equal({"Roster"}, ticked)
    End Sub

    <Fact>
    Public Sub Job26_VersaTabShowsTheSiteAdminMessageAndStoresTheOneTyped()
        ' A random six-character suffix makes the stored note differ from whatever an earlier run
        ' left.
        Dim sNote As String = "Course closed Monday, carts path only " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim stored As New ArrayList, sShown As String = "", iWidth As Integer
        Ui(Sub()
               Main()
               SendSQL(sCurrentLeague, "UPDATE LeagueInfo SET AdminNote = 'Greens aerated this week' WHERE ID = 1")
               ' The reload in LeagueSettings rebuilds the tabs, so the VersaTab page exists to be
               ' selected.
               LeagueSettings(True, False)
               Main().TabControl1.SelectTab("VersaTab")
               Pump(300)
               Dim vt As frmVersaTab = MyProject.Forms.frmVersaTab
               sShown = vt.AdminMsg.TextBox.Text : iWidth = vt.AdminMsg.TextBox.Width
               ' The note is typed with the box focused, and then focus moves to the grid; leaving
               ' the box is what the test expects to store it, and the pump lets that finish.
               vt.AdminMsg.Focus()
               vt.AdminMsg.Text = sNote
               vt.DataGridView1.Focus()
               Pump(200)
               stored = Rows("SELECT AdminNote FROM LeagueInfo WHERE ID = 1")
               LeagueSettings(False, False)
           End Sub)
        Assert.Equal("Greens aerated this week", sShown)
        Assert.Equal(500, iWidth)           ' the box's designed width
        Assert.Equal(sNote, stored(0))
    End Sub

    <Fact>
    Public Sub Job27_ScoreGraphPlotsTheMembersScoresFromTheSite()
        Dim onSite As New List(Of Double), plotted As New List(Of Double)
        Ui(Sub()
               AddMemberWithRound("Gary", "Graphson", 84, 1)
               AddMemberWithRound("Gary", "Graphson", 79, 1)
               Dim scores As New ArrayList
               ' True drops the page's two header lines and leaves only rows, as SiteClientTests
               ' checks.
               LoadArrayFromPage("/GetPlayerScores.asp?membernumber=1", scores, True)
               ' The third comma-separated field of each row is read as the score.
               onSite = scores.Cast(Of String).Select(Function(r) CDbl(Split(r, ",")(2))).ToList()
               OnModal(Of frmGraph)(Sub(g)
                                        plotted = g.Chart1.Series("Series1").Points.Select(Function(p) p.YValue).ToList()
                                        g.Close()
                                    End Sub)
               Main().ScoreGraphToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Contains(84.0, onSite)
        Assert.Contains(79.0, onSite)
        ' Equal compares in order, so the graph must plot the scores in the order the site returns
        ' them.
        Assert.Equal(onSite, plotted)
    End Sub

    <Fact>
    Public Sub Job28_WelcomeShowsALeaguePhoto()
        ' The photos sit beside the program; under the test host the program's folder is the host's.
        Dim sPictures As String = Path.Combine(Application.StartupPath, "Pictures")
        ' The folder is created only when it is missing, and bCopied records that, so the Finally
        ' removes only what this test created.
        Dim bCopied As Boolean = Not Directory.Exists(sPictures)
        If bCopied Then
            Directory.CreateDirectory(sPictures)
            For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pictures"))
                File.Copy(f, Path.Combine(sPictures, Path.GetFileName(f)))
            Next
        End If
        Dim size As Drawing.Size
        Try
            Ui(Sub()
                   OnModal(Of frmPicture)(Sub(p)
                                              ' Without a background image the size stays empty
                                              ' and the assert fails.
                                              If p.BackgroundImage IsNot Nothing Then size = p.BackgroundImage.Size
                                              p.Close()
                                          End Sub)
                   Main().WelcomeToolStripMenuItem.PerformClick()
               End Sub)
        Finally
            If bCopied Then Directory.Delete(sPictures, True)
        End Try
        Assert.Equal(New Drawing.Size(320, 240), size)
    End Sub

End Class
