''' <summary>
''' The main window: sets the start-up globals, loads the current league, hosts the league's pages in
''' its tabs (the default instances of the page forms) and opens the other forms from its menu.
''' </summary>
Public Class frmMain
    Public sSavedText As String = ""

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The folder path ends in a backslash, so the ini names built here and in LoadLeague add
        ' their file names straight onto it. CreateDirectory does nothing when the folder already
        ' exists.
        sWriteToPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarraRo\"
        IO.Directory.CreateDirectory(sWriteToPath)
        sBaseIniFileName = sWriteToPath & "GarraRo.ini"
        sBaseWebSitePath = "http://www.leaguehost.example"
        myFutureEvent.ID = -1
        ' This gives six pool slots, indexes 0 to 5. The winnings header always reads P(0) through
        ' P(5), and the winnings rows read P(0) through P(5) as well.
        ReDim myPools.P(5)
        ' Restores the bounds that FormClosing saved. A width of 0 counts as nothing saved, so the
        ' designer bounds stay.
        If My.Settings.frmMainSize.Width > 0 Then
            Me.Location = My.Settings.frmMainLocation
            Me.Size = My.Settings.frmMainSize
            Me.WindowState = My.Settings.frmMainState
        End If
        ' The browser's own margins are kept here so FormClosing can put them back after the
        ' program has used its own.
        GetWebBrowserMargins(orgMarginLeft, orgMarginRight, orgMarginTop, orgMarginBottom)
        SetWebBrowserMarginsToGALVOVIONeeds()

        sCurrentLeague = GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name")
        ' "NOT_FOUND" or an empty name means no league has been chosen yet.
        If sCurrentLeague = "NOT_FOUND" Or sCurrentLeague = "" Then
            ' First run: the welcome's quick setup writes the league's ini through frmSetup, and its League
            ' Settings read and save the new league's settings only when the site answers.
            sIniFileName = sWriteToPath & "NewLeague.ini"
            bIsConnected = IsConnectionAvailable(sBaseWebSitePath)
            frmWelcome.ShowDialog()
        End If
        ' BuildTabs must follow LoadLeague, because the tabs depend on bUseVersaTab and
        ' UseFutureEvents, which LoadLeague sets.
        LoadLeague()
        BuildTabs()
        bMainFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' Reads the current league from the ini files, checks its site and access code, and loads its
    ''' data, in the order frmLeagueSettings switches leagues. A failed check says so and offers League
    ''' Settings.
    ''' </summary>
    Public Sub LoadLeague()
        Do
            ' The current league is read again on each pass, since League Settings may have
            ' changed it in the pass before.
            sCurrentLeague = GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name")
            If sCurrentLeague = "NOT_FOUND" Or sCurrentLeague = "" Then
                ' Saying no returns before any league settings or data are read. The caller still
                ' builds the tabs from whatever the globals hold.
                If MB("No League has been set up. Would you like to open the League Settings?", 4, "GarraRo") <> vbYes Then Exit Sub
                OpenLeagueSettings()
                Continue Do
            End If
            myEventData.LeagueName = sCurrentLeague
            sIniFileName = sWriteToPath & sCurrentLeague & ".ini"
            sWebsitePath = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")
            sAccessCode = GetIniSetting("No String", sIniFileName, "Settings", "AccessCode")
            Dim sMsg As String = ""
            ' AndAlso skips the connection test for a malformed address. In that case sMsg stays
            ' empty and the message is only the fixed prefix.
            bIsConnected = Uri.IsWellFormedUriString(sWebsitePath, UriKind.Absolute) AndAlso IsConnectionAvailable(sWebsitePath, sMsg)
            If Not bIsConnected Then
                sMsg = "Not a Valid Web Address! " & sMsg
            ElseIf Not CheckAccess(sCurrentLeague, sAccessCode) Then
                bIsConnected = False
                sMsg = "You do not have Permission to Access this site."
            End If
            If bIsConnected Then Exit Do
            ' Saying no leaves the loop with bIsConnected False. The ini options below are still
            ' read, but no league data is loaded.
            If MB(sMsg & vbCrLf & vbCrLf & "Would you like to open the League Settings?", 4, "GarraRo") <> vbYes Then Exit Do
            OpenLeagueSettings()
        Loop

        ReadOptionalMessageBoxSettings()
        bUseVersaTab = CBool(GetIniSetting("False", sIniFileName, "Settings", "UseVersaTab"))
        bSaveDocuments = CBool(GetIniSetting("False", sIniFileName, "Settings", "SaveDocuments"))
        bCreateActiveCards = CBool(GetIniSetting("False", sIniFileName, "Settings", "CreateActiveCards"))
        If Not bIsConnected Then Exit Sub
        GetPools(myPools)               ' GetPools clears bObtainedGoodEventData, so it goes first
        GetEventData(myEventData)
        GetACRs(sPlayerACRs)
        ' A nonzero first ACR turns on both handicap flags together; a zero leaves both off.
        bUseGalvovioESHandicap = (sPlayerACRs(0) <> 0.0)
        bUseGNewWorldHandicap = bUseGalvovioESHandicap
        GetFlights()
        GetFutureEvents(myFutureEventList)
        ' Without scheduled events, the future event simply takes the next event's date.
        If Not myEventData.UseFutureEvents Then myFutureEvent.EventDate = myEventData.NextDate
        ' This write runs only when the event data loaded well, the same guard FormClosing uses.
        If bObtainedGoodEventData Then UpdateEventData()
    End Sub

    Private Sub OpenLeagueSettings()
        frmLeagueSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Puts the page forms in the tabs; VersaTab takes the place of the viewer, the scheduled events
    ''' and the posting page.
    ''' </summary>
    Private Sub BuildTabs()
        ' The forms are closed while still in their pages, before Clear removes those pages.
        CloseHostedForms()
        TabControl1.TabPages.Clear()
        AddPage("NextEvent", "Setup Events", FrmCreatePairings)
        If bUseVersaTab Then
            AddPage("VersaTab", "VersaTab", frmVersaTab)
        Else
            AddPage("CreateTeeTimes", "Tee Times and Documents", frmViewer)
            If myEventData.UseFutureEvents Then AddPage("FutureEvents", "Scheduled Events", frmFutureEvents)
            AddPage("PostResults", "Post Results", frmPostingPage)
        End If
        AddPage("DataEditor", "Data Editor", frmDataEditor)
        AddPage("MatchPlay", "Match Play", frmMatchPlay)
        ' The handler is called directly so the first page's form gets its Enter and the photo box
        ' is hidden, as on a user's tab change.
        TabControl1_SelectedIndexChanged(TabControl1, EventArgs.Empty)
    End Sub

    Private Sub AddPage(ByVal sName As String, ByVal sText As String, ByVal f As Form)
        Dim page As New TabPage(sText)
        page.Name = sName
        ' A form can be added to another control only when it is not top level. Show is still
        ' needed afterwards, because a child form stays hidden until shown.
        f.TopLevel = False
        f.FormBorderStyle = FormBorderStyle.None
        f.Dock = DockStyle.Fill
        page.Controls.Add(f)
        TabControl1.TabPages.Add(page)
        f.Show()
    End Sub

    Private Function HostedForm(ByVal page As TabPage) As Form
        If page Is Nothing OrElse page.Controls.Count = 0 Then Return Nothing
        ' AddPage puts the form in as the page's only control. TryCast gives Nothing if that
        ' control is not a form.
        Return TryCast(page.Controls(0), Form)
    End Function

    ''' <summary>Closes each hosted form so its closing prompts and settings run.</summary>
    Private Sub CloseHostedForms()
        For Each page As TabPage In TabControl1.TabPages
            Dim f As Form = HostedForm(page)
            If f IsNot Nothing Then f.Close()
        Next
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' The photo covers the tab area while the switch happens, and SelectedIndexChanged hides
        ' it again.
        If bShowPhotos Then
            PictureBox2.Visible = True
            PictureBox2.BringToFront()
            PictureBox2.Refresh()
        End If
    End Sub

    Private Sub TabControl1_Deselected(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles TabControl1.Deselected
        Dim f As Form = HostedForm(e.TabPage)
        If f IsNot Nothing Then RaiseFocusEvent(f, "OnLeave")
    End Sub

    ''' <summary>
    ''' Moves into the page's form so its Enter runs (its Leave runs when the page is left).
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim f As Form = HostedForm(TabControl1.SelectedTab)
        If f IsNot Nothing Then
            f.Select()
            RaiseFocusEvent(f, "OnEnter")
            ' This flag is set the first time the viewer or VersaTab page is selected, and nothing
            ' here clears it.
            If f Is frmViewer OrElse f Is frmVersaTab Then bIsHolderLoaded = True
        End If
        PictureBox2.Visible = False
    End Sub

    ' A hosted form gets no Enter or Leave of its own when its page changes, so they are raised here.
    Private Sub RaiseFocusEvent(ByVal f As Form, ByVal sMethod As String)
        ' OnEnter and OnLeave are protected members of Control, so they are found with NonPublic
        ' and Instance. sMethod must name one of them, otherwise GetMethod returns Nothing.
        GetType(Control).GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' The bar wraps back to zero when full, so it keeps moving for as long as the timer ticks.
        If ToolStripProgressBar1.Value >= ToolStripProgressBar1.Maximum Then ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.PerformStep()
    End Sub

    ''' <summary>
    ''' Computes every member's handicap and uploads the league's site pages: handicaps, roster, results
    ''' and standings.
    ''' </summary>
    Public Sub UpdateSiteNoMatchPlay()
        StartProgress("Computing Handicaps and Updating the Web Site Pages")
        Try
            ' Dispose runs before the Catch, so the default cursor is back even when an upload
            ' fails.
            Using New WaitCursor
                Dim myList As New ArrayList
                GetACRs(sPlayerACRs)
                ' ComputeHandicaps fills myList, which UpdateHandicaps then uses. The ACRs read
                ' just before are written back afterwards.
                ComputeHandicaps(myList)
                UpdateHandicaps(myList)
                UpdateACRs(sPlayerACRs)
                BufferUploadTextToFile("DataFiles/Handicaps.html", CreateHandicapHTMLReport(), True)
                PostRosterToSite()
                PostResultsToSite()
                PostStandingsToSite()
                ' This flag is reached only when every upload finished, because an exception jumps
                ' straight to the Catch.
                bDataEditorNeedsRefreshed = True
            End Using
        Catch ex As Exception
            MB("Error Updating the Web Site Pages: " & ex.Message, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
        ' EndProgress sits after the Try, so it runs whether or not an error occurred.
        EndProgress()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The hosted forms close first, so their prompts and settings run before the main window
        ' saves anything.
        CloseHostedForms()
        My.Settings.frmMainState = Me.WindowState
        ' When the window is minimized or maximized, RestoreBounds holds its normal bounds. Those
        ' are what frmMain_Load restores.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.frmMainLocation = Me.Location
            My.Settings.frmMainSize = Me.Size
        Else
            My.Settings.frmMainLocation = Me.RestoreBounds.Location
            My.Settings.frmMainSize = Me.RestoreBounds.Size
        End If
        If bObtainedGoodEventData Then UpdateEventData()
        ' This puts back the margins saved at start-up.
        SetWebBrowserMargins(orgMarginLeft, orgMarginRight, orgMarginTop, orgMarginBottom)
    End Sub

    Private Sub LeagueSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LeagueSettingsToolStripMenuItem.Click
        OpenLeagueSettings()
        ' The league may have changed, which also changes which pages appear, so the data and the
        ' tabs are both rebuilt.
        LoadLeague()
        BuildTabs()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AddMemberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddMemberToolStripMenuItem.Click
        frmAddMember.ShowDialog()
        ' Adding a member flags the posting page for a refresh.
        If frmAddMember.bMemberAdded Then bPostingsNeedsRefreshed = True
    End Sub

    Private Sub AddGuestsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddGuestsToolStripMenuItem.Click
        frmAddGuest.ShowDialog()
        If frmAddGuest.bGuestAdded Then bPostingsNeedsRefreshed = True
    End Sub

    Private Sub AddCoursesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddCoursesToolStripMenuItem.Click
        frmAddTeeToCourse.ShowDialog()
    End Sub

    Private Sub EditCoursesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditCoursesToolStripMenuItem.Click
        sCourseBeingEdited = myEventData.NextCourseName
        PictureBox2.Visible = bShowPhotos
        PictureBox2.BringToFront()
        FrmCourseEditor.ShowDialog()
        PictureBox2.Visible = False
    End Sub

    Private Sub ImportCoursesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportCoursesToolStripMenuItem.Click
        frmImportCourses.ShowDialog()
    End Sub

    Private Sub SpecialEventsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpecialEventsToolStripMenuItem.Click
        frmAddEvent.ShowDialog()
    End Sub

    Private Sub UpdateDocumentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateDocumentsToolStripMenuItem.Click
        UpdateSiteNoMatchPlay()
        ' UpdateSiteNoMatchPlay reports its own errors and doesn't rethrow, so this flag is
        ' cleared whenever it returns.
        bMiscScoresOrEdited = False
    End Sub

    Private Sub FlightsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FlightsToolStripMenuItem.Click
        ' Flights count as being set only when the dialog ends with OK.
        If frmFlights.ShowDialog() = DialogResult.OK Then bSettingFlights = True
    End Sub

    Private Sub PoolsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PoolsToolStripMenuItem.Click
        Dim bGood As Boolean = bObtainedGoodEventData  ' frmPools reloads the pools, which clears it
        frmPools.ShowDialog()
        ' The saved value is put back, so only the event data loaded at start-up decides the write
        ' on closing.
        bObtainedGoodEventData = bGood
        If frmPools.bPoolsChanged Then bPostingsNeedsRefreshed = True
    End Sub

    Private Sub EmailMembersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EmailMembersToolStripMenuItem.Click
        frmEmailText.ShowDialog()
    End Sub

    Private Sub SaveRosterAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveRosterAsToolStripMenuItem.Click
        ' The league's roster as PrintRosterToFile writes it is the text the dialog saves.
        Dim sFile As String = IO.Path.GetTempFileName()
        PrintRosterToFile(sFile)
        frmSaveRosterAs.sRoster = IO.File.ReadAllText(sFile)
        IO.File.Delete(sFile)
        frmSaveRosterAs.ShowDialog()
    End Sub

    Private Sub ScoreGraphToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ScoreGraphToolStripMenuItem.Click
        frmGraph.ShowDialog()
    End Sub

    Private Sub WelcomeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WelcomeToolStripMenuItem.Click
        frmPicture.ShowDialog()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' The version shown comes from the assembly's product version.
        MessageBox.Show("GarraRo" & vbCrLf & "Golf League Manager" & vbCrLf & "Version " & Application.ProductVersion, "About GarraRo")
    End Sub

End Class
