''' <summary>
''' Hosts a web browser that shows the league's HTML pages: tee times, roster, handicaps, results,
''' standings, signup, score cards and match play reports. Pages come from local files under
''' sWriteToPath or from the web site under sWebsitePath, and the form lets the user generate, edit
''' and post the tee sheet. Generating fills the browser with HTML built by CreateABCDTeeTimes and
''' sets bTeeTimesGeneratedButNotPosted, which makes ToolStripButton1 flash; posting through
''' ToolStripButton1 uploads the sheet and score cards, saves playing orders and rosters, and clears
''' that flag. sCurrentDocument records which page is shown: posting and note editing need it to be
''' "TeeTimes", and a game change loads the tee sheet first. Remote navigations append a random
''' query number and store the URL in My.Settings.frmViewerLastDoc, which the Enter, GotFocus and
''' reload handlers navigate back to, while WaitForPageLoad and PageWaiter coordinate through the
''' shared pageready value.
''' </summary>
Public Class frmViewer
    ''' <summary>
    ''' Lets the missing-tees warning in ToolStripButton4_Click appear at most once per form
    ''' instance; it is set after the first prompt and never cleared in this form.
    ''' </summary>
    Dim bNoTeesDisplayed As Boolean = False
    ''' <summary>
    ''' Players per group passed to CreateABCDTeeTimes; it starts at 1 and is overwritten by
    ''' frmSelectGame.iSelection each time the game dialog is shown, except in btnChangeGame, which
    ''' only takes positive selections.
    ''' </summary>
    Dim iSizeOfTeam As Int32 = 1
    ''' <summary>
    ''' Timestamps WaitForPageLoad uses to measure elapsed seconds against its time limit.
    ''' </summary>
    Dim StartTime As DateTime, NowTime As DateTime
    Private myEventList As New ArrayList
    ''' <summary>
    ''' The saved-document menu item and its separator are kept in fields so the next MouseEnter on
    ''' the drop-down can remove them before adding fresh ones, leaving one copy in the menu.
    ''' </summary>
    Private itemDocuments As ToolStripMenuItem
    Private sep As ToolStripSeparator
    Dim bOpeningOldFile As Boolean = False

    Private Sub frmViewer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Starts out true, and each branch below that actually shows a page clears it, so the
        ' block at the end reloads the last document only when nothing else was shown. For
        ' example, remote mode with sMyHTMLString empty and bTeeSheetNeedsRefreshed false leaves
        ' it true and falls through to that reload.
        GALVOVIOVariables.bViewerNeedsRefreshed = True
        If bLocalVersion Then

            ' Local files live under sWriteToPath plus the league name with spaces removed, so "My
            ' League" gives a folder "MyLeague" holding Datafiles\TeeTimes.html.
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\TeeTimes.html"
            WebBrowser1.Navigate(sQUERY)

            sCurrentDocument = "TeeTimes"
            GALVOVIOVariables.bViewerNeedsRefreshed = False

            If bTeeTimesGeneratedButNotPosted Then
                ToolStripButton1.FlashStart()
            End If
        Else
            ' The number from 1 to 1000 is appended as a query string, e.g. TeeTimes.html?417, so
            ' each request uses a different URL from the last one and a cached copy is less likely
            ' to be shown.
            Dim iRand As Int32 = GetRandomNumber(1, 1000)

            ' sMyHTMLString works as a one-shot buffer: it is shown once and then emptied, so the
            ' next Enter takes the normal refresh path.
            If sMyHTMLString <> "" Then
                If bTeeTimesGeneratedButNotPosted Then ToolStripButton1.FlashStart()
                WebBrowser1.DocumentText = sMyHTMLString
                sMyHTMLString = ""
                GALVOVIOVariables.bViewerNeedsRefreshed = False
            Else
                If bTeeSheetNeedsRefreshed Then
                    ' Stored without the random suffix; every reload path appends a new one when
                    ' it navigates.
                    My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"
                    WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & iRand)

                    sCurrentDocument = "TeeTimes"
                    GALVOVIOVariables.bViewerNeedsRefreshed = False
                End If
                If bTeeTimesGeneratedButNotPosted Then ToolStripButton1.FlashStart()
                ' Cleared whether or not it was set, so a requested tee sheet reload happens only
                ' once.
                bTeeSheetNeedsRefreshed = False
            End If

        End If
        ' Catches any path above that left the browser unchanged.
        If GALVOVIOVariables.bViewerNeedsRefreshed = True Then
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            WebBrowser1.Navigate(My.Settings.frmViewerLastDoc & "?" & iRand)
            GALVOVIOVariables.bViewerNeedsRefreshed = False
        End If
    End Sub

    Private Sub frmViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Minimized is saved as the state to restore, whatever the window looked like when it
        ' closed.
        My.Settings.frmViewerState = FormWindowState.Minimized
    End Sub

    Private Sub frmViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If bMainFormIsLoaded Then

        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.Refresh()
    End Sub

    Private Sub frmViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form stays hidden until the first page has loaded or the wait for it has run out.
        Me.Visible = False
        ToolStripButton1.FlashColor1 = Color.Red
        ' Flash settings for the post button, which flashes for as long as generated tee times
        ' remain unposted.
        ToolStripButton1.FlashCount = 700
        ToolStripButton1.FlashForThisManySeconds = 1000


        AutoSize = True

        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\TeeTimes.html"
            WebBrowser1.Navigate(sQUERY)
            ' Pumps messages until the page completes or 10 seconds pass, so the form is shown
            ' with the tee sheet already in place.
            WaitForPageLoad(10)
        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/TeeTimes.html"
            Dim sReturn As String = ""
            ' When the remote tee sheet cannot be reached, a placeholder page is uploaded in its
            ' place; its " not yet created" text is what the edit handlers test for when refusing
            ' to work on a blank sheet.
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Tee Sheet not yet created")
                BufferUploadTextToFile("DataFiles/TeeTimes.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & iRand)
            WaitForPageLoad(10)
        End If

        sCurrentDocument = "TeeTimes"
        ToolStripButton4.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        ToolStripButton9.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        Me.Visible = True
    End Sub

    Private Sub GenerateTeeTimesFromPreviousDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iResult As Int32
        ' With a game already selected the dialog is skipped and counted as Yes, keeping the
        ' previous iSizeOfTeam.
        If Not bGameSelected Then
            frmSelectGame.bEditMode = False
            If myFutureEvent.ID > -1 Then
                ' A note such as "A Flight: Tuesday" contains both a colon and "flight", so the
                ' title becomes the league name followed by "A Flight", the text before the first
                ' colon; any other note uses the league name alone.
                If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                    frmSelectGame.sGameTitle = myEventData.LeagueName & " " & myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":"))
                Else
                    frmSelectGame.sGameTitle = myEventData.LeagueName
                End If
            Else
                frmSelectGame.sGameTitle = myEventData.LeagueName
            End If
            iResult = frmSelectGame.ShowDialog()
            iSizeOfTeam = frmSelectGame.iSelection
        Else
            iResult = DialogResult.Yes
        End If

        If iResult = DialogResult.Yes Then
            Dim sTeeTimeHTMLString As String = ""
            ' Score card text and playing order are cleared so CreateABCDTeeTimes builds them
            ' fresh for this sheet.
            sSavedScoreCards = ""
            sScoreCardText = ""
            sPlayingOrder = ""

            Dim mylist As New ArrayList
            ' An empty player list is passed, and the course is the last one played rather than
            ' the next one.
            CreateABCDTeeTimes(mylist, iSizeOfTeam, sTeeTimeHTMLString, True, myEventData.LastCourseNum.ToString)

            ' The generated HTML goes only into the browser; nothing reaches the site until the
            ' post button is pressed.
            WebBrowser1.DocumentText = sTeeTimeHTMLString
            bTeeTimesGeneratedButNotPosted = True
            ToolStripButton1.FlashStart()
        End If

    End Sub

    Sub frmViewer_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the viewer topic of the help file in the program folder; Handled = True stops the
        ' event from being processed further.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/viewer.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The document title is set to the current page key, e.g. "TeeTimes", before printing.
        WebBrowser1.Document.Title = sCurrentDocument
        WebBrowser1.Print()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        WebBrowser1.ShowPageSetupDialog()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim iResult As Int32 = DialogResult.Yes
        ' A status label reading "Tees - None" means no tees are set for the next venue; the
        ' prompt appears only once per form instance because of bNoTeesDisplayed.
        If frmMain.ToolStripStatusLabel3.Text = "Tees - None" And Not bNoTeesDisplayed Then
            iResult = MB("There are no Tees set for the Next Venue, Handicaps cannot be Computed. Continue?", 4, "Continue?")
            bNoTeesDisplayed = True
        End If
        If iResult = DialogResult.Yes Then
            Dim myCheckList As New ArrayList
            ' Fetches the current signups from the site; an empty list asks for a second
            ' confirmation, but generation can still go ahead with no players.
            LoadArrayFromPage("/GetPlayingStatus.asp?", myCheckList, False)
            If myCheckList.Count = 0 Then
                iResult = MB("There are no Members Signed up to play. You can Generate Tee Times from Previous Data using the 'Create Tee Times From Previouse Signup' tollbar button." & vbCrLf & vbCrLf & _
                "Do you want to continue creating Tee Times with no Members?", 4, "Continue?")
            End If
            ' vbYes and DialogResult.Yes both have the value 6, so the mixed comparisons in this
            ' method agree.
            If iResult = vbYes Then
                Application.DoEvents()
                If Not bGameSelected Then
                    frmSelectGame.bEditMode = False
                    frmSelectGame.chkAlwaysRandom.Enabled = True
                    If myFutureEvent.ID > -1 Then
                        If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                            frmSelectGame.sGameTitle = myEventData.LeagueName & " " & myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":"))
                        Else
                            frmSelectGame.sGameTitle = myEventData.LeagueName
                        End If
                    Else
                        frmSelectGame.sGameTitle = myEventData.LeagueName
                    End If
                    iResult = frmSelectGame.ShowDialog()
                    iSizeOfTeam = frmSelectGame.iSelection
                Else
                    iResult = DialogResult.Yes
                End If

                Application.DoEvents()
                Dim sTeeTimeHTMLString As String = ""
                If iResult = DialogResult.Yes Then

                    sSavedScoreCards = ""
                    sScoreCardText = ""
                    sPlayingOrder = ""

                    ' Unlike the previous-data path, this passes the fetched signup list and the
                    ' next course number.
                    CreateABCDTeeTimes(myCheckList, iSizeOfTeam, sTeeTimeHTMLString, True, myEventData.NextCourseNum.ToString)
                    ' One trailing "<h6><br/></h6>" plus carriage return is removed when present,
                    ' so the sheet does not end on that empty heading; e.g. a string ending
                    ' "...</table><h6><br/></h6>" plus CR keeps only "...</table>".
                    If sTeeTimeHTMLString.EndsWith("<h6><br/></h6>" & vbCr) Then
                        sTeeTimeHTMLString = sTeeTimeHTMLString.Substring(0, sTeeTimeHTMLString.Length - Len("<h6><br/></h6>" & vbCr))
                    End If
                    WebBrowser1.DocumentText = sTeeTimeHTMLString
                    bTeeTimesGeneratedButNotPosted = True
                    ToolStripButton1.FlashStart()
                    sCurrentDocument = "TeeTimes"
                    ' Reset so a score card error can be reported again for this new sheet.
                    bScoreCardErrorShown = False
                End If

            End If
        End If

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' RosterStatus is filled when a generated sheet is posted and signups exist, so an empty
        ' value means no saved signup data yet.
        If myEventData.RosterStatus <> "" Then
            Dim iResult As Int32

            If Not bGameSelected Then
                frmSelectGame.bEditMode = False
                If myFutureEvent.ID > -1 Then
                    If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                        frmSelectGame.sGameTitle = myEventData.LeagueName & " " & myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":"))
                    Else
                        frmSelectGame.sGameTitle = myEventData.LeagueName
                    End If
                Else
                    frmSelectGame.sGameTitle = myEventData.LeagueName
                End If
                iResult = frmSelectGame.ShowDialog()
                iSizeOfTeam = frmSelectGame.iSelection
            Else
                iResult = DialogResult.Yes
            End If

            If iResult = DialogResult.Yes Then

                Dim sTeeTimeHTMLString As String = ""
                sSavedScoreCards = ""
                sScoreCardText = ""
                sPlayingOrder = ""
                Dim mylist As New ArrayList
                ' Entries are split on "~" after each "|" becomes a comma, e.g. "101|Yes~102|No"
                ' gives the list items "101,Yes" and "102,No".
                Dim myinfo As String() = Split(myEventData.RosterStatus.Replace("|", ","), "~")
                For Each s As String In myinfo
                    mylist.Add(s)
                Next

                CreateABCDTeeTimes(mylist, iSizeOfTeam, sTeeTimeHTMLString, True, myEventData.NextCourseNum.ToString)
                If sTeeTimeHTMLString.EndsWith("<h6><br/></h6>" & vbCr) Then
                    sTeeTimeHTMLString = sTeeTimeHTMLString.Substring(0, sTeeTimeHTMLString.Length - Len("<h6><br/></h6>" & vbCr))
                End If

                WebBrowser1.DocumentText = sTeeTimeHTMLString
                bTeeTimesGeneratedButNotPosted = True
                ToolStripButton1.FlashStart()
                sCurrentDocument = "TeeTimes"
            End If
        Else
            MB("No Saved Data exists until you Create Tee Times and send them to the site for the first time.", False, 0)
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Starts as Yes so a freshly generated, unposted sheet is sent without a confirmation
        ' prompt.
        Dim iResult As Int32 = vbYes
        Try
            If sCurrentDocument = "TeeTimes" Then
                If Not bTeeTimesGeneratedButNotPosted Then
                    iResult = MB("You have not Generated a New Tee Sheet Since one was Last Posted, are you sure you want to Send the Displayed Page to the Web Site?", 4, "Send?")
                End If
                If iResult = vbYes Then
                    Dim i, j As Int32
                    Dim sNewHTML As String = ""
                    Dim sSavedPage As String = ""
                    ' The full document is kept so the viewer can be put back after the edited
                    ' copy has been uploaded.
                    sSavedPage = WebBrowser1.DocumentText.ToString
                    ' Only the body's inner HTML is split and uploaded, so markup outside the body
                    ' in the saved page is not part of the upload.
                    Dim linesOfHtml As String() = Split(WebBrowser1.Document.Body.InnerHtml, Chr(13))
                    Dim sText As String
                    For i = 0 To linesOfHtml.Length - 1
                        ' Cells left editable in the viewer are locked in the posted copy; the
                        ' replace needs the exact text, spaces around "=" included.
                        linesOfHtml(i) = linesOfHtml(i).Replace("contenteditable = 'true'", "contenteditable = 'false'")
                    Next
                    ' Joins all but the last line; after the loop i equals Length - 1, so the next
                    ' line adds the last one. With a single line the loop does not run, i stays 0,
                    ' and that line is added once.
                    For i = 0 To linesOfHtml.Length - 2
                        sNewHTML = sNewHTML & linesOfHtml(i) & vbCr
                    Next
                    sNewHTML = sNewHTML & linesOfHtml(i) & vbCr
                    WebBrowser1.DocumentText = sNewHTML
                    sText = sNewHTML
                    Application.DoEvents()
                    BufferUploadTextToFile("DataFiles/TeeTimes.html", sText, True)

                    iResult = vbNo
                    ' Restores the editable page in the viewer after the upload.
                    WebBrowser1.DocumentText = sSavedPage

                    Application.DoEvents()
                    ' The rest runs only for a newly generated sheet; re-sending an already posted
                    ' sheet goes to the Else branch, which rebuilds score cards from saved data
                    ' instead.
                    If bTeeTimesGeneratedButNotPosted Then
                        myEventData.NextAction = "Post Results"
                        frmMain.ToolStripStatusLabel5.Text = "Next - " & myEventData.NextAction
                        ' The score cards built during generation are uploaded, and a copy is
                        ' written into the league's local folder.
                        BufferUploadTextToFile("DataFiles/ScoreCards.html", sScoreCardText, True)

                        WriteTextStringToFile(sWriteToPath & LCase(Replace(sCurrentLeague, " ", "")) & "\ OldCardText.html", sScoreCardText)
                        bTeeTimesGeneratedButNotPosted = False

                        ToolStripButton1.FlashStop()
                        ' Builds sSavedOrder from the playing order: groups split on "~", spaces
                        ' become commas and runs of commas collapse, so "12  7 3" becomes
                        ' "12,7,3"; groups that end up blank are dropped.
                        Dim myinfo As String() = Split(sPlayingOrder, "~")
                        Dim myResult As New ArrayList
                        myResult.Clear()
                        Dim s As String = ""

                        For i = 0 To UBound(myinfo)
                            s = myinfo(i).Replace(" ", ",")
                            Do While s.Contains(",,")
                                s = s.Replace(",,", ",")
                            Loop
                            If Trim(s) <> "" Then
                                myResult.Add(s)
                            End If
                        Next
                        sSavedOrder = WriteTextFromArrayListToString(myResult)
                        ' Each pending saved order is split on commas, with the first field read
                        ' as the event ID through Val and the second written as the saved order,
                        ' apostrophes doubled for the SQL literal; afterwards the list is cleared
                        ' and the future events reloaded.
                        If myEventData.UseFutureEvents And mySavedOrders.Count > 0 Then
                            For i = 0 To mySavedOrders.Count - 1
                                Dim s2() As String = Split(mySavedOrders.Item(i), ",")
                                Dim sSQL As String = "Update FutureEvents Set SavedOrder = '" & s2(1).Replace("'", "''") & "' Where ID = " & Val(s2(0))
                                SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)
                            Next
                            mySavedOrders.Clear()
                            GetFutureEvents(myFutureEventList)
                        End If
                        Dim myCheckList As New ArrayList
                        ' When anyone is signed up, their statuses are stored in RosterStatus,
                        ' which ToolStripButton5 later uses to rebuild tee times.
                        LoadArrayFromPage("/GetPlayingStatus.asp?", myCheckList, False)
                        If myCheckList.Count > 0 Then
                            myEventData.RosterStatus = WriteTextFromArrayListToString(myCheckList)
                            myCheckList.Clear()
                            ' Reloads the player list and appends a ",0" field to each line before
                            ' saving it as LastRoster.
                            LoadArrayFromPage("/GetPlaying.asp?", myCheckList, False)
                            For j = 0 To myCheckList.Count - 1
                                Dim sLine As String = Split(myCheckList.Item(j), "|")(0)
                                myCheckList.Item(j) = myCheckList.Item(j) & ",0"
                            Next
                            myEventData.LastRoster = WriteTextFromArrayListToString(myCheckList)

                            iResult = vbNo
                            iResult = MB("Do you want to set all Players Playing Stutus to 'No' And Set Dates for the Next Event? (Recommended)" & vbCrLf & vbCrLf & _
                            "NOTE: A copy of the current Signup Roster has been saved to your system and you can still use the 'Generate Tee Times from Previouse Signup' tool to create a new Tee Sheet at a later time.", 4, "Set Playing Status?")

                            If iResult = vbYes Then
                                ' Each player line is split on commas: field 0 gives the member
                                ' number and field 3 the tee, while the status is forced to "No".
                                Dim aMemberList(myCheckList.Count) As Member
                                For i = 0 To myCheckList.Count - 1
                                    Dim sLine As String() = Split(myCheckList.Item(i), ",")
                                    aMemberList(i).membernumber = sLine(0)
                                    aMemberList(i).playingstatus = "No"
                                    aMemberList(i).tee = sLine(3)

                                Next
                                ' The count of loaded players is passed along with the array.
                                UpdatePlayingStatus(aMemberList, myCheckList.Count)
                                ' Flags the next-event and pairings views to reload on their next
                                ' use.
                                bNextEventNeedsRefreshed = True
                                bPairingsNeedsRefreshed = True

                                iResult = vbNo
                                iResult = MB("Your Web Site has been Updated! Would you like to Print your Tee Sheet?", 4, "Print?")

                                If iResult = DialogResult.Yes Then
                                    frmAutoPrint.sCallingTab = "Viewer"
                                    frmAutoPrint.ShowDialog()
                                End If
                                bNotEnoughTeeTimesBeenDisplayed = False
                            Else
                                iResult = vbNo
                                iResult = MB("Would you like to Print your Tee Sheet?", 4, "Print?")

                                If iResult = DialogResult.Yes Then
                                    frmAutoPrint.sCallingTab = "Viewer"
                                    frmAutoPrint.ShowDialog()
                                End If
                            End If

                            ' Event data is updated only when it was loaded successfully, and
                            ' active score cards are rebuilt only when bCreateActiveCards is set.
                            If bObtainedGoodEventData Then
                                UpdateEventData()
                                If bCreateActiveCards Then
                                    CreateScoreCardsFromSavedData(False, True)
                                End If

                            End If
                        End If


                    Else

                        ' Re-sending a sheet without new generation rebuilds score cards from
                        ' saved data, uploads them and writes the local copy.
                        CreateScoreCardsFromSavedData(False, False)
                        Me.Focus()
                        BufferUploadTextToFile("DataFiles/ScoreCards.html", sScoreCardText, True)
                        WriteTextStringToFile(sWriteToPath & LCase(Replace(sCurrentLeague, " ", "")) & "\ OldCardText.html", sScoreCardText)

                    End If
                End If
            Else
                MB("Tee Times must be Displayed to Send them to the Web Site.", False, 0)
            End If
        Catch ex As Exception
            ' Any failure in the post sequence stops the flashing and warns that the site may be
            ' partly updated; bTeeTimesGeneratedButNotPosted keeps its value if the failure came
            ' before it was cleared.
            ToolStripButton1.FlashStop()
            MB("An Error occured where your web site may not have been updated. Please check your web site to make sure everything is OK.", False, 0)
        End Try
    End Sub

    Private Sub RosterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RosterToolStripMenuItem1.Click
        ' Local mode navigates to the file and leaves frmViewerLastDoc unchanged; remote mode
        ' checks the URL, uploads a placeholder if it is unreachable, stores the URL, then
        ' navigates, refreshes, pumps messages and navigates again with the same random number.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Roster.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/Roster.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Roster Data not yet created")
                BufferUploadTextToFile("DataFiles/Roster.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/Roster.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Roster.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/Roster.html?" & iRand)
        End If

        ' Set as soon as navigation has started, without waiting for the page to finish.
        sCurrentDocument = "Roster"
    End Sub

    Private Sub HandicapsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HandicapsToolStripMenuItem1.Click
        ' Same local and remote sequence as the roster page, for Handicaps.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Handicaps.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/Handicaps.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Handicap Data not yet created")
                BufferUploadTextToFile("DataFiles/Handicaps.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/Handicaps.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Handicaps.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()

            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Handicaps.html?" & iRand)
        End If

        sCurrentDocument = "Handicaps"
    End Sub

    Private Sub TeeTimesToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeeTimesToolStripMenuItem2.Click
        NavigateToTeeTimes()
    End Sub
    ''' <summary>
    ''' Unlike the other remote pages, this skips the connection check and placeholder upload and
    ''' does not wait; callers such as btnChangeGame call WaitForPageLoad after it.
    ''' </summary>
    Private Sub NavigateToTeeTimes()

        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Teetimes.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            My.Settings.frmViewerLastDoc = sWebsitePath & "/DataFiles/Teetimes.html"
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/Teetimes.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/Teetimes.html?" & iRand)
        End If

        sCurrentDocument = "TeeTimes"
    End Sub

    Private Sub ResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsToolStripMenuItem.Click

        ' Same local and remote sequence as the roster page, for Results.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Results.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/Results.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Results Data not yet created")
                BufferUploadTextToFile("DataFiles/Results.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/Results.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Results.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Results.html?" & iRand)
        End If

        sCurrentDocument = "Results"
    End Sub

    Private Sub StandingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandingsToolStripMenuItem1.Click

        ' Same local and remote sequence as the roster page, for Standings.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Standings.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/Standings.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Standings Data not yet created")
                BufferUploadTextToFile("DataFiles/Standings.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/Standings.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Standings.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()

            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/Standings.html?" & iRand)
        End If
        sCurrentDocument = "Standings"
    End Sub

    Private Sub SignUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignUpToolStripMenuItem.Click
        ' Same local and remote sequence as the roster page, for Signup.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Signup.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/Signup.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Signup Data not yet created")
                BufferUploadTextToFile("DataFiles/Signup.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/Signup.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/Signup.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/Signup.html?" & iRand)
        End If

        sCurrentDocument = "Signup"
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' The Back and Forward buttons are enabled and disabled by the CanGoBackChanged and
        ' CanGoForwardChanged handlers below.
        WebBrowser1.GoBack()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.GoHome()
    End Sub

    Private Sub ViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Yes posts through the post button's click handler before the form closes; No drops the
        ' unposted flag, so the generated sheet is never sent.
        If bTeeTimesGeneratedButNotPosted Then
            If MB("Update new Tee Times to the Web Site before Closing?", 4, "Update Web Site?") = vbYes Then
                ToolStripButton1.PerformClick()
            Else
                bTeeTimesGeneratedButNotPosted = False
            End If
        End If
    End Sub

    Private Sub frmViewer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' Same choice as on closing, and No also stops the flashing post button.
        If bTeeTimesGeneratedButNotPosted Then
            If MB("Update new Tee Times to the Web Site before leaving?", 4, "Update Web Site?") = vbYes Then
                ToolStripButton1.PerformClick()
            Else
                bTeeTimesGeneratedButNotPosted = False
                ToolStripButton1.FlashStop()
            End If

        End If
    End Sub

    Private Sub WebBrowser1_CanGoBackChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        ' Keeps the Back button's enabled state matched to the browser history.
        If WebBrowser1.CanGoBack Then
            ToolStripButton7.Enabled = True
        Else
            ToolStripButton7.Enabled = False
        End If
    End Sub

    Private Sub WebBrowser1_CanGoForwardChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoForwardChanged
        If WebBrowser1.CanGoForward Then
            ToolStripButton8.Enabled = True
        Else
            ToolStripButton8.Enabled = False
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Pages are shown on a light green background, except while auto-printing, when they stay
        ' white.
        If bAutoPrinting Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        Else
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If

        ' A body containing "404" and "error" (the latter in any case) counts as a failed load;
        ' pageready 2 is then kept by PageWaiter and left in place by WaitForPageLoad.
        If WebBrowser1.Document.Body.InnerHtml.Contains("404") And WebBrowser1.Document.Body.InnerHtml.ToLower.Contains("error") Then
            pageready = 2
        Else
            pageready = 1
        End If
        ' The lookup flag set by OpenThisPage is cleared once a page completes.
        If bGettingGHIN Then
            Application.DoEvents()
            bGettingGHIN = False
        End If
    End Sub


    Private Sub btnChangeGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeGame.Click
        Using New WaitCursor
            ' The game is replaced within the tee sheet, so another page is swapped for the tee
            ' sheet first, and a failed load ends the action.
            If sCurrentDocument <> "TeeTimes" Then
                NavigateToTeeTimes()
                WaitForPageLoad(10)
                If pageready = 2 Then
                    MB("GALVOVIO could not connect with the Tee Time sheet.", False, 0)
                    Exit Sub
                End If
            End If

            ' The placeholder page contains " not yet created", so a sheet that was never
            ' generated is refused.
            If InStr(LCase(WebBrowser1.DocumentText), " not yet created") < 1 Then

                ' Captured before the dialog, because the game text afterwards is read from
                ' sSavedLastGame and the replace needs both the old and the new value.
                Dim sOldGame As String = sSavedLastGame

                Application.DoEvents()
                frmSelectGame.bEditMode = False
                Dim z As DialogResult = frmSelectGame.ShowDialog()
                frmSelectGame.sGameTitle = "Edit Game"
                ' A selection of 0 leaves the current team size as it was.
                If frmSelectGame.iSelection > 0 Then iSizeOfTeam = frmSelectGame.iSelection


                If z = DialogResult.Yes Then
                    Dim sNewGame As String = sSavedLastGame
                    ' The change is a plain text replacement, so it works only when the old game
                    ' text appears in the shown page.
                    If InStr(WebBrowser1.DocumentText, sOldGame) <> 0 Then
                        Dim sNewHTML As String
                        sSavedScoreCards = sSavedScoreCards.Replace(sOldGame, sNewGame)
                        ' An unposted sheet changes only in memory (score card text and browser)
                        ' and goes out with the next post; a posted sheet is rewritten on the site
                        ' straight away.
                        If bTeeTimesGeneratedButNotPosted Then
                            sScoreCardText = sScoreCardText.Replace(sOldGame, sNewGame)
                            sNewHTML = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            WebBrowser1.DocumentText = sNewHTML
                        Else
                            sNewHTML = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            WebBrowser1.DocumentText = sNewHTML
                            BufferUploadTextToFile("DataFiles/TeeTimes.html", sNewHTML, True)

                            ' NavigateToScoreCards waits for the page itself.
                            NavigateToScoreCards()
                            If pageready = 2 Then
                                MB("GALVOVIO could not connect with the Score Card sheet. You may need to Regenerate Score Cards!", False, 0)
                                Exit Sub
                            End If
                            ' The site's score cards are loaded, the game text replaced in them
                            ' and the result uploaded, then the tee sheet is loaded back into the
                            ' viewer.
                            sScoreCardText = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            BufferUploadTextToFile("DataFiles/ScoreCards.html", sScoreCardText, True)
                            NavigateToTeeTimes()
                            WaitForPageLoad(10)
                            If pageready = 2 Then
                                MB("GALVOVIO could not connect with the Tee Sheet. You may need to Regenerate a Tee Sheet!", False, 0)
                                Exit Sub
                            End If

                        End If
                    Else
                        MB("The Last Game text is not found in the current document. If you did not create tee times on this computer, you cannot change the game without regenerating new tee times.", False, 0)
                        Exit Sub
                    End If
                End If


            Else
                MB("Cannot Change the Game on the Blank Tee Sheet", False, 0)
            End If
        End Using
    End Sub

    Private Sub ShortReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShortReportToolStripMenuItem.Click
        ' Same local and remote sequence as the roster page, for MatchPlayShortReport.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\MatchPlayShortReport.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/MatchPlayShortReport.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Match Play Data not yet created")
                BufferUploadTextToFile("DataFiles/MatchPlayShortReport.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/DataFiles/MatchPlayShortReport.html"
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/MatchPlayShortReport.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()

            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/MatchPlayShortReport.html?" & iRand)
        End If

        sCurrentDocument = "MatchPlayShort"
    End Sub

    Private Sub LongReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LongReportToolStripMenuItem.Click
        ' Same local and remote sequence as the roster page, for MatchPlayLongReport.html.
        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\MatchPlayLongReport.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/MatchPlayLongReport.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("Match Play Data not yet created")
                BufferUploadTextToFile("DataFiles/MatchPlayLongReport.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/DataFiles/MatchPlayLongReport.html"
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/MatchPlayLongReport.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()

            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/MatchPlayLongReport.html?" & iRand)
        End If

        sCurrentDocument = "MatchPlayLong"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Dim iRand As Int32 = GetRandomNumber(1, 1000)
        ' Shows the site's home page; sCurrentDocument becomes the site path, so the
        ' tee-sheet-only actions refuse to run until the tee sheet is shown again.
        My.Settings.frmViewerLastDoc = sWebsitePath
        WebBrowser1.Navigate(sWebsitePath & "?" & iRand)
        sCurrentDocument = sWebsitePath
    End Sub

    Private Sub ToolStripButton9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Note editing needs the tee sheet in view; otherwise the tee sheet is loaded and the user
        ' is asked to try again.
        If sCurrentDocument = "TeeTimes" Then
            If InStr(LCase(WebBrowser1.DocumentText), " not yet created") < 1 Then

                Dim myEventList As New ArrayList
                ' The page is split on carriage returns, and the indexes of lines starting with
                ' the "<!--...-->" marker are collected as note rows.
                Dim mystrings() As String = Split(WebBrowser1.DocumentText, Chr(13))
                Dim s1 As String = ""
                Dim s2 As String = ""
                Dim sNoTeeTime As String = HTMLBlankLine("0")
                Dim iLen As Int32 = Len(sNoTeeTime)
                myEventList.Clear()
                Dim i, j As Int32
                For i = 0 To mystrings.Length - 1
                    If mystrings(i).StartsWith("<!--...-->") Then
                        myEventList.Add(i)
                    End If
                Next
                sNoteToAdd = ""
                ' A note cell spans the header fields plus two, e.g. a header "Time|Player|Player"
                ' gives 3 + 2 = 5, passed as "5~c".
                Dim iRowSpan As Int32 = Split(myEventData.TeeSheetHeader, "|").Length + 2
                If myEventList.Count > 0 Then
                    ' Reads the current note from the first note row: s1 runs up to the first ">"
                    ' at or after position 15, s2 starts at the first "<" after the last "<br/>"
                    ' (or after s1 when there is none), and the trimmed text between them, with
                    ' "<br/>" turned into spaces, is the note.
                    j = InStr(15, mystrings(myEventList(0)), ">")
                    If j > 0 Then
                        s1 = Mid(mystrings(myEventList(0)), 1, j)
                        If InStrRev(mystrings(myEventList(0)), "<br/>") > 1 Then
                            j = InStrRev(mystrings(myEventList(0)), "<br/>") + 4
                        End If
                        s2 = Mid(mystrings(myEventList(0)), InStr(j + 1, mystrings(myEventList(0)), "<"))
                        sNoteToAdd = Trim(Mid(mystrings(myEventList(0)), Len(s1) + 1, Len(mystrings(myEventList(0))) - Len(s1) - Len(s2)))
                        sNoteToAdd = sNoteToAdd.Replace("<br/>", " ")
                        ' sNoteToAdd after this dialog decides how every note row is rewritten.
                        frmAddNote.ShowDialog()
                    End If
                End If
                Application.DoEvents()

                Using vCursor As New WaitCursor
                    StartProgress("Updating Score Cards")

                    vCursor.SetCursorAllForms(Cursors.WaitCursor)

                    ' Every note row gets the same result: a blank row when the note is empty,
                    ' otherwise the marker followed by a spanning cell, so the row is still found
                    ' on the next edit.
                    For i = 0 To myEventList.Count - 1
                        If Trim(sNoteToAdd) = "" Then
                            mystrings(myEventList(i)) = sNoTeeTime
                        Else
                            mystrings(myEventList(i)) = "<!--...-->" & HTMLCellSpan(iRowSpan & "~c", sNoteToAdd, "30", 0)
                        End If
                    Next

                    frmMain.ToolStripStatusLabel5.Text = "Updating Tee Sheet"

                    Dim sHTML As String = ""
                    ' Rejoined the same way as when posting: all lines but the last in the loop,
                    ' then the last one after it.
                    For i = 0 To mystrings.Count - 2
                        sHTML = sHTML & mystrings(i) & vbCr
                    Next
                    sHTML = sHTML & mystrings(i) & vbCr

                    WebBrowser1.DocumentText = sHTML
                    EndProgress()
                    ' Only an already posted sheet is uploaded at once; an unposted one waits for
                    ' the post button.
                    If Not bTeeTimesGeneratedButNotPosted Then

                        BufferUploadTextToFile("DataFiles/TeeTimes.html", sHTML, True)

                        Dim popup1 As New PopupMessage("Pro Note", "Web Site Tee Sheet was Updated with these Changes.", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)

                    End If

                End Using
            Else
                Me.Focus()
                MB("Cannot Change the Note on a Blank Tee Sheet", False, 0)
                Exit Sub
            End If
        Else
            Me.Focus()
            MB("Please try again, we have to navigate to the Tee Sheet Page before Editing a Note.", False, 0)
            NavigateToTeeTimes()
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If InStr(LCase(WebBrowser1.DocumentText), " not yet created") < 1 Then

            ' Edited times come back in myTeeTimes, and they are applied only when it holds
            ' exactly one entry per slot in myEventData.Times.
            frmEditTeeTimes.ShowDialog()
            Dim i, j, d As Int32
            Dim mystrings() As String = Split(WebBrowser1.DocumentText, Chr(13))
            Dim myinfo() As String
            Dim S1 As String = ""
            Dim S2 As String = ""
            Dim dateTimeToUpdate As DateTime

            If myTeeTimes.Count = myEventData.Times Then

                For i = 0 To mystrings.Length - 1
                    For d = 0 To myTeeTimes.Count - 1
                        ' Each entry is split on commas into label, time and text; on every line
                        ' holding the label, the span from the ">" before it to the next "<" after
                        ' it becomes label, short time and text, e.g. "1", "7:10" and "Front" give
                        ' "1 7:10 AM Front" under a US culture.
                        myinfo = Split(myTeeTimes(d), ",")
                        j = InStr(mystrings(i), myinfo(0))
                        If j > 0 Then
                            S1 = Mid(mystrings(i), 1, InStrRev(mystrings(i), ">", j))
                            S2 = Mid(mystrings(i), InStr(j + 1, mystrings(i), "<"))
                            dateTimeToUpdate = Convert.ToDateTime(myinfo(1))
                            mystrings(i) = S1 & myinfo(0) & " " & dateTimeToUpdate.ToShortTimeString & " " & myinfo(2) & S2
                        End If
                    Next
                Next
                Dim sHTML As String = ""
                For i = 0 To mystrings.Count - 2
                    sHTML = sHTML & mystrings(i) & vbCr
                Next
                sHTML = sHTML & mystrings(i) & vbCr
                ' The edited page is only shown here; it reaches the site when posted.
                WebBrowser1.DocumentText = sHTML

            End If
        Else
            MB("Cannot Change Tee Times on the Blank Tee Sheet", False, 0)
        End If
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        Dim iRand As Int32 = GetRandomNumber(1, 1000)
        ' Reloads the last stored document with a fresh random suffix.
        WebBrowser1.Navigate(My.Settings.frmViewerLastDoc & "?" & iRand)
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' F1 raises HelpRequested, which opens the viewer topic in GALVOVIO.chm in the program folder.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub ScoreCardsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScoreCardsToolStripMenuItem.Click
        NavigateToScoreCards()
    End Sub
    Private Sub NavigateToScoreCards()

        If bLocalVersion Then
            Dim sQUERY As String = sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\ScoreCards.html"
            WebBrowser1.Navigate(sQUERY)

        Else
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            Dim sURL As String = sWebsitePath & "/Datafiles/ScoreCards.html"
            Dim sReturn As String = ""
            Dim bGoodConnection As Boolean = IsConnectionAvailable(sURL, sReturn)
            If Not bGoodConnection Then
                Dim sHTML As String = CreateDummyHTMLText("ScoreCards not yet created")
                BufferUploadTextToFile("DataFiles/ScoreCards.html", sHTML, True)
            End If
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/ScoreCards.html"
            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/ScoreCards.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(sWebsitePath & "/DataFiles/ScoreCards.html?" & iRand)
            WaitForPageLoad(10)
        End If

        sCurrentDocument = "ScoreCards"
    End Sub

    Private Sub frmViewer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Same reload of the last stored document as at the end of the Enter handler.
        If bViewerNeedsRefreshed Then
            Dim iRand As Int32 = GetRandomNumber(1, 1000)
            WebBrowser1.Navigate(My.Settings.frmViewerLastDoc & "?" & iRand)

            bViewerNeedsRefreshed = False
        End If

    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' The page title is set to the current page key before the print dialog opens, as on the
        ' print button.
        WebBrowser1.Document.Title = sCurrentDocument
        WebBrowser1.ShowPrintDialog()
    End Sub

    Sub OpenThisPage(ByVal sGHIN As String, ByVal cCell As DataGridViewCell)
        Try
            Using vCursor As New WaitCursor
                ' bGettingGHIN is also cleared by the DocumentCompleted handler when a page
                ' finishes.
                bGettingGHIN = True

                vCursor.SetCursorAllForms(Cursors.WaitCursor)
                ' The viewer takes focus so the keys sent below go to the lookup page in the
                ' browser.
                Me.Focus()
                Dim iRand As Int32 = GetRandomNumber(1, 1000)
                My.Settings.frmViewerLastDoc = sWebsitePath
                ' Script error dialogs from the external page are suppressed.
                WebBrowser1.ScriptErrorsSuppressed = True
                WebBrowser1.Navigate("http://ghin.com/lookup.aspx?" & iRand)
                ' Waits only 3 seconds; after a timeout the keys are still sent.
                WaitForPageLoad(3)

                Application.DoEvents()

                ' Each step is guarded by frmGHIN.Visible, so nothing more is sent or focused once
                ' that form is closed; the last steps return focus to the given grid cell in edit
                ' mode.
                If frmGHIN.Visible Then SendKeys.Send(sGHIN & "{ENTER}")
                If frmGHIN.Visible Then WaitForPageLoad(3)
                If frmGHIN.Visible Then frmGHIN.Focus()
                If frmGHIN.Visible Then frmGHIN.DataGridView1.CurrentCell = cCell
                If frmGHIN.Visible Then frmGHIN.DataGridView1.BeginEdit(True)

                bGettingGHIN = False
            End Using

        Catch ex As Exception
            ' Failures are written to the error log rather than shown.
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Sets pageready 0, hooks PageWaiter and pumps messages until a completed document sets 1 or 2
    ''' or the limit passes; e.g. with iSecs 10, an elapsed 10.5 seconds sets 2, unhooks PageWaiter
    ''' and returns.
    ''' </summary>
    Sub WaitForPageLoad(Optional ByVal iSecs As Int32 = 10)
        Try
            pageready = 0
            StartTime = DateTime.Now
            AddHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
            Do While pageready < 1 'DO NOT SET DIM, MUST STAY 1
                Application.DoEvents()
                NowTime = DateTime.Now
                If NowTime.Subtract(StartTime).TotalSeconds > iSecs Then
                    pageready = 2
                    RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
                    Exit Sub
                End If
            Loop
            ' After a normal exit a 1 is reset to 0 and a 2 is kept, so callers can only tell
            ' failure (2) from non-failure.
            If pageready < 2 Then pageready = 0
        Catch ex As Exception
            ' Any exception while waiting counts as a failed load.
            pageready = 2
            RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub


    Private Sub PageWaiter(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
        ' Only a fully complete document counts, and the check keeps a 2 set by the form's own
        ' DocumentCompleted handler for an error page; the handler then removes itself.
        If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then
            If pageready < 2 Then pageready = 1
            RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter

        End If

    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTSGHIN.Click
        ' frmGHIN is shown without blocking the viewer.
        frmGHIN.Show()
    End Sub

    Private Sub PrintToolStripButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.MouseEnter
        ' Before a print action the background switches to white; it goes back to light green when
        ' the browser regains focus.
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    Private Sub WebBrowser1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.GotFocus
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub
    Private Sub ToolStripButton2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseEnter
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    Private Sub ToolStripButton3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.MouseEnter
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    Private Sub ToolStripButton10_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.MouseEnter
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
    End Sub

    Private Sub ToolStripDropDownButton1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.MouseEnter
        If ToolStripDropDownButton1.DropDownItems.Contains(itemDocuments) Then
            ToolStripDropDownButton1.DropDownItems.Remove(itemDocuments)
            ToolStripDropDownButton1.DropDownItems.Remove(sep)
        End If
        ' The saved-document entry is added only when the league's SavedFiles folder exists.
        Dim sPath As String = sWriteToPath & sCurrentLeague.Replace(" ", "") & "\SavedFiles\"

        Dim dir As New System.IO.DirectoryInfo(GetFolderFromFileName(sPath))
        If dir.Exists Then
            sep = New ToolStripSeparator
            ' MenuClick is set as the click handler and checks the item's text.
            itemDocuments = New ToolStripMenuItem("Open a Saved Document", Nothing, AddressOf MenuClick)

            ToolStripDropDownButton1.DropDownItems.Add(sep)
            ToolStripDropDownButton1.DropDownItems.Add(itemDocuments)
        End If
    End Sub

    Sub MenuClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Leave the sender name TEXT alone to differentiate between more than one menu item.
        If sender.text = "Open a Saved Document" Then

            Dim sPath As String = sWriteToPath & sCurrentLeague.Replace(" ", "") & "\SavedFiles\"
            ' The file dialog opens in the league's SavedFiles folder, and the chosen file is
            ' shown through ViewThisFile.
            OpenFileDialog1.InitialDirectory = sPath
            OpenFileDialog1.Multiselect = False
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                Dim sfile As String = OpenFileDialog1.FileName
                ViewThisFile(sfile)

            End If
        End If
    End Sub
    Sub ViewThisFile(ByVal sFile As String)
        ' Loads the saved file with the same navigate, refresh, navigate sequence as the report
        ' pages and stores it as the last document for reloads; sCurrentDocument becomes the file
        ' path, so the tee-sheet-only actions refuse while it is shown.
        bOpeningOldFile = True
        Dim iRand As Int32 = GetRandomNumber(1, 1000)
        My.Settings.frmViewerLastDoc = sFile
        WebBrowser1.Navigate(sFile & "?" & iRand)
        WebBrowser1.Refresh()
        Application.DoEvents()
        WebBrowser1.Navigate(sFile & "?" & iRand)
        sCurrentDocument = sFile
        ' Set right after navigation starts; DocumentCompleted sets the background again when the
        ' page finishes.
        WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)

    End Sub

End Class
