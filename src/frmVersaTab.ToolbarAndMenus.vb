' Drives the tee-sheet viewer tab: toolbar buttons, report menus and a grid edit check, all built
' around an embedded WebBrowser that shows league HTML pages from a local folder or the league web
' site. Shared flags in GALVOVIOVariables carry the state between handlers. sCurrentDocument names
' the page on show, and bTeeTimesGeneratedButNotPosted marks a new tee sheet that has not been
' posted. The posting, game-change and note handlers only work while sCurrentDocument is
' "TeeTimes" and the sheet is not the " not yet created" placeholder. Otherwise they show a
' message, or navigate there and ask the user to try again.
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

#Region "Control Buttons"
    'This code runs whenever the mouse enters the Teesheet Holder.  It updates the teesheet with the latest data
    Private Sub SplitContainer3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer3.MouseEnter
        ' bSettingFlights is used up once: the layout is rearranged on the first mouse entry after
        ' it is set, and the flag is cleared so later entries skip it.
        If GALVOVIOVariables.bSettingFlights Then
            GALVOVIOVariables.bSettingFlights = False
            ArrangeControls()
        End If
        ' Nothing is loaded until the holder reports itself loaded; both parts of the test are
        ' evaluated because And does not short-circuit.
        If Not WebBrowser1 Is Nothing And GALVOVIOVariables.bIsHolderLoaded Then
            ' The random number is added as a query string so each navigation asks for a URL that
            ' differs from the last one, making a cached copy of TeeTimes.html less likely to be
            ' shown.
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            ' Pending HTML placed in sMyHTMLString by other code takes priority over the web copy.
            ' It is shown once and then emptied, so the next mouse entry falls through to the
            ' refresh branch instead of reloading it.
            If GALVOVIOVariables.sMyHTMLString <> "" Then
                WebBrowser1.DocumentText = GALVOVIOVariables.sMyHTMLString
                GALVOVIOVariables.sMyHTMLString = ""
                GALVOVIOVariables.bViewerNeedsRefreshed = False
                If GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then
                    ' A flashing post button reminds the user that the displayed sheet has been
                    ' generated but not yet sent to the web site.
                    Me.ToolStripButton1.FlashStart()
                End If
            Else
                If GALVOVIOVariables.bTeeSheetNeedsRefreshed Then
                    ' The remembered last document is stored without the random query suffix, so
                    ' it always names the plain file.
                    My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/TeeTimes.html"
                    WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/TeeTimes.html?" & iRand)
                    GALVOVIOVariables.sCurrentDocument = "TeeTimes"
                    GALVOVIOVariables.bViewerNeedsRefreshed = False
                End If
                If GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then
                    Me.ToolStripButton1.FlashStart()
                End If
                ' The refresh request is cleared whether or not a reload happened, so one request
                ' causes at most one reload.
                GALVOVIOVariables.bTeeSheetNeedsRefreshed = False
            End If
            WebBrowser1.Document.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    Private Sub SplitContainer3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        ' Whatever the splitter position, the grid is put back to a fixed height.
        DataGridView1.Height = 209
    End Sub
#End Region
#Region "Common Functions"
    ''' <summary>
    ''' Posts the displayed tee sheet. A copy with every editable cell locked is uploaded while the
    ''' editable version is kept on screen. On the first post after generation it also uploads score
    ''' cards, saves the playing order (locally and to FutureEvents), offers printing and refreshes
    ''' event data. A repost only regenerates and uploads the score cards. 6 is the Yes answer from
    ''' MB, as the inline comment below states.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'This button sends and existing teesheet to the website - Clean up text so the website is locked as well
        Dim iResponse As Integer = 6
        ' Any failure in the upload chain lands in the catch below, which stops the reminder flash
        ' and warns that the site may be only partly updated.
        Try
            If GALVOVIOVariables.sCurrentDocument = "TeeTimes" Then
                ' No confirmation is asked when a freshly generated sheet is waiting; asking only
                ' happens for a repost of a sheet already sent.
                If Not GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then iResponse = MB("You have not Generated a New Tee Sheet Since one was Last Posted, are you sure you want to Send the Displayed Page to the Web Site?", 4, "Send?")
                If iResponse = 6 Then 'If we clicked YES to send this teesheet to the web
                    Dim sTotalText As String = ""
                    Dim sTemp As String
                    Dim i As Integer
                    Dim j As Integer
                    Dim HTMLarray2() As String
                    Dim sSaveSheet As String = ""

                    ' The full editable document is kept so it can be put back on screen after the
                    ' locked copy has been uploaded.
                    sSaveSheet = WebBrowser1.DocumentText.ToString()
                    ' Only the body's inner HTML is split into lines, so the uploaded locked copy
                    ' is built from the body markup, not the whole original document.
                    HTMLarray2 = Split(WebBrowser1.Document.Body.InnerHtml, vbCr, , CompareMethod.Binary)
                    For i = 0 To HTMLarray2.Count - 1
                        ' Only the exact spacing "contenteditable = 'true'" is matched; cells
                        ' written any other way stay editable in the upload.
                        HTMLarray2(i) = HTMLarray2(i).Replace("contenteditable = 'true'", "contenteditable = 'false'")
                    Next
                    ' The loop stops one short of the last line. After it, i holds the last index
                    ' (for 4 lines, i = 3), and the next statement appends that final line. Every
                    ' line, the last included, gets a trailing vbCr.
                    For i = 0 To HTMLarray2.Count - 2
                        sTotalText = sTotalText & HTMLarray2(i) & vbCr
                    Next
                    sTotalText = sTotalText & HTMLarray2(i) & vbCr
                    WebBrowser1.DocumentText = sTotalText
                    ' What gets uploaded is the locked copy built above in sTotalText.
                    sTemp = sTotalText
                    ' Lets pending window messages run so the browser can take the locked text
                    ' before the upload starts.
                    Application.DoEvents()
                    BufferUploadTextToFile("DataFiles/TeeTimes.html", sTemp, True)
                    iResponse = 7
                    ' The editable sheet returns to the screen, so notes and cells can still be
                    ' edited after posting.
                    WebBrowser1.DocumentText = sSaveSheet
                    Application.DoEvents()

                    ' True only for the first post after a new sheet was generated; the flag is
                    ' cleared inside, so later posts take the Else branch.
                    If GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then
                        GALVOVIOVariables.myEventData.NextAction = "Post Results"
                        frmMain.ToolStripStatusLabel5.Text = "Next - " & GALVOVIOVariables.myEventData.NextAction
                        BufferUploadTextToFile("DataFiles/ScoreCards.html", GALVOVIOVariables.sScoreCardText, True)
                        ' A local copy of the score-card text is written under the league folder,
                        ' whose name is the league name lowercased with spaces removed.
                        WriteTextStringToFile(GALVOVIOVariables.sWriteToPath & LCase(Replace(GALVOVIOVariables.sCurrentLeague, " ", "")) & "\" & " OldCardText.html", GALVOVIOVariables.sScoreCardText)
                        GALVOVIOVariables.bTeeTimesGeneratedButNotPosted = False
                        ToolStripButton1.FlashStop()
                        ' sPlayingOrder is split on "~" into groups. In each group spaces become
                        ' commas and repeated commas are collapsed, so "A  B C" becomes "A,,B,C"
                        ' and then "A,B,C". Blank groups are dropped before the list is turned
                        ' into sSavedOrder.
                        Dim quads() As String = Split(GALVOVIOVariables.sPlayingOrder, "~", , CompareMethod.Binary)
                        Dim al As New ArrayList
                        al.Clear()
                        Dim sText As String = ""
                        For j = 0 To UBound(quads)
                            sText = quads(j).Replace(" ", ",")
                            While sText.Contains(",,")
                                sText = sText.Replace(",,", ",")
                            End While
                            If Trim(sText) <> "" Then
                                al.Add(sText)
                            End If
                        Next
                        GALVOVIOVariables.sSavedOrder = WriteTextFromArrayListToString(al)
                        ' Each mySavedOrders entry is read as an ID and an order text split on
                        ' commas. Only field 0 (the ID) and field 1 (the order) are used.
                        If GALVOVIOVariables.myEventData.UseFutureEvents And GALVOVIOVariables.mySavedOrders.Count > 0 Then
                            Dim sCurrentOrder() As String
                            For iOrder As Integer = 0 To GALVOVIOVariables.mySavedOrders.Count - 1
                                sCurrentOrder = Split(GALVOVIOVariables.mySavedOrders.Item(iOrder), ",", , CompareMethod.Binary)
                                ' Single quotes in the order text are doubled to keep the SQL
                                ' string literal intact. Val followed by CLng turns a non-numeric
                                ' ID into 0.
                                Dim sSQLCommand As String = "Update FutureEvents Set SavedOrder = '" & sCurrentOrder(1).Replace("'", "''") & "' Where ID = " & CLng(Val(sCurrentOrder(0)))
                                SendSQL(GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "").ToLower, sSQLCommand)
                            Next iOrder
                            ' The pending orders are cleared once written, so a later post does
                            ' not send them again; the events grid is then reloaded to show them.
                            GALVOVIOVariables.mySavedOrders.Clear()
                            FillEventsGrid()
                        End If

                        iResponse = 6    'Ask about Printing the Tee Sheet right here
                        ' Only this prompt decides on printing; the value assigned just before it
                        ' is overwritten.
                        iResponse = MB("Your Web Site has been Updated! Would you like to Print your Tee Sheet?", 4, "Print?")
                        If iResponse = 6 Then
                            frmAutoPrint.sCallingTab = "VersaTab"
                            frmAutoPrint.ShowDialog()
                        End If

                        bNotEnoughTeeTimesBeenDisplayed = False
                        ' Event data is only updated, and active score cards only recreated, when
                        ' good event data was obtained earlier.
                        If GALVOVIOVariables.bObtainedGoodEventData Then
                            UpdateEventData()
                            If GALVOVIOVariables.bCreateActiveCards Then
                                CreateScoreCardsFromSavedData(False, True)
                            End If
                            Me.Focus()
                        End If
                        chkPlayingOrder.Checked = True
                    Else
                        ' On a repost, score cards are rebuilt from saved data and uploaded again,
                        ' along with a refreshed local copy.
                        CreateScoreCardsFromSavedData(False, False)
                        Me.Focus()
                        BufferUploadTextToFile("DataFiles/ScoreCards.html", GALVOVIOVariables.sScoreCardText, True)
                        WriteTextStringToFile(GALVOVIOVariables.sWriteToPath & LCase(Replace(GALVOVIOVariables.sCurrentLeague, " ", "")) & "\" & " OldCardText.html", GALVOVIOVariables.sScoreCardText)
                    End If
                End If
            Else
                MB("Tee Times must be Displayed to Send them to the Web Site.", False, 0)
            End If
        Catch ex As Exception
            ' Stopping the flash here means the reminder is lost even if the sheet was never
            ' posted; the message asks the user to check the site.
            ToolStripButton1.FlashStop()
            MB("An Error occured where your web site may not have been updated. Please check your web site to make sure everything is OK.", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the old game title text with the new one in the tee sheet and score cards. Before
    ''' posting, only the in-memory copies change and the next post carries them. After posting,
    ''' both pages are rewritten and uploaded at once, with the tee sheet shown again at the end.
    ''' </summary>
    Private Sub BtnChangeGame_Click(sender As Object, e As EventArgs) Handles btnChangeGame.Click
        Using New WaitCursor
            If GALVOVIOVariables.sCurrentDocument <> "TeeTimes" Then
                NavigateToTeeTimes()
                ' A pageready value of 2 after the wait is treated as a failed load here and after
                ' each later navigation.
                WaitForPageLoad(10)
                If GALVOVIOVariables.pageready = 2 Then
                    MB("GALVOVIO could not connect with the Tee Time sheet.", False, 0)
                    Exit Sub
                End If
            End If
            ' The placeholder page contains " not yet created"; the text is lowercased so the test
            ' ignores case.
            If InStr(LCase(WebBrowser1.DocumentText), " not yet created") < 1 Then
                ' The game text is read before the dialog and again after a Yes, so the dialog is
                ' expected to update sSavedLastGame.
                Dim sOldGame As String = GALVOVIOVariables.sSavedLastGame
                Application.DoEvents()
                frmSelectGame.bEditMode = False
                frmSelectGame.sGameTitle = "Edit Game"
                Dim iResponse As DialogResult = frmSelectGame.ShowDialog()
                ' A selection above zero also becomes the team size, even when the dialog is not
                ' closed with Yes.
                If frmSelectGame.iSelection > 0 Then iSizeOfTeam = frmSelectGame.iSelection
                If iResponse = DialogResult.Yes Then
                    Dim sNewGame As String = GALVOVIOVariables.sSavedLastGame
                    ' Replacement only happens when the old game text is found in the displayed
                    ' sheet; otherwise the user is told tee times must be regenerated.
                    If InStr(WebBrowser1.DocumentText, sOldGame) <> 0 Then
                        GALVOVIOVariables.sSavedScoreCards = GALVOVIOVariables.sSavedScoreCards.Replace(sOldGame, sNewGame)
                        If GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then
                            GALVOVIOVariables.sScoreCardText = GALVOVIOVariables.sScoreCardText.Replace(sOldGame, sNewGame)
                            Dim sNewTeeSheet As String = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            WebBrowser1.DocumentText = sNewTeeSheet
                        Else
                            Dim sNewTeeSheet As String = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            WebBrowser1.DocumentText = sNewTeeSheet
                            BufferUploadTextToFile("DataFiles/TeeTimes.html", sNewTeeSheet, True)
                            ' NavigateToScoreCards waits for the page itself.
                            NavigateToScoreCards()
                            If GALVOVIOVariables.pageready = 2 Then
                                MB("GALVOVIO could not connect with the Score Card sheet. You may need to Regenerate Score Cards!", False, 0)
                                Exit Sub
                            End If
                            ' The score cards are taken from the page just loaded, not from
                            ' sScoreCardText, so the uploaded cards match what is on the site.
                            GALVOVIOVariables.sScoreCardText = WebBrowser1.DocumentText.ToString.Replace(sOldGame, sNewGame)
                            BufferUploadTextToFile("DataFiles/ScoreCards.html", GALVOVIOVariables.sScoreCardText, True)
                            NavigateToTeeTimes()
                            WaitForPageLoad(10)
                            If GALVOVIOVariables.pageready = 2 Then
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

    ''' <summary>
    ''' Opens the tee sheet and marks it as current at once, before the page has finished loading,
    ''' so callers that need the content wait for it themselves.
    ''' </summary>
    Private Sub NavigateToTeeTimes()
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Teetimes.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/DataFiles/Teetimes.html"
            ' Remote pages are navigated, refreshed, given a DoEvents pass and navigated again
            ' with the same URL. The same sequence is used by each report menu below.
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/Teetimes.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/Teetimes.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "TeeTimes"
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        'Takes you to Home Page
        Dim iRand As Integer = GetRandomNumber(1, 1000)
        My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath
        WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "?" & iRand)
        ' The title is read right after Navigate is called, and any value other than "TeeTimes"
        ' makes the tee-sheet buttons refuse to act until the sheet is reopened.
        GALVOVIOVariables.sCurrentDocument = WebBrowser1.DocumentTitle
        My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Edits the note row. Each line starting with the "<!--...-->" marker is a note row. The
        ' first one supplies the current note for frmAddNote, and every marked row is then
        ' rewritten with the note from the dialog.
        If GALVOVIOVariables.sCurrentDocument = "TeeTimes" Then 'this code posts a note on the first reserved team.
            If InStr(LCase(WebBrowser1.DocumentText), " not yet created") < 1 Then
                Dim al As New ArrayList
                Dim Temp() As String = Split(WebBrowser1.DocumentText, vbCr, , CompareMethod.Binary)
                Dim sTemp1 As String = ""
                Dim sTemp2 As String = ""
                ' The blank row and its length are computed up front; a blank row replaces each
                ' note row when the edited note is empty.
                Dim sTemp0 As String = HTMLBlankLine("0")
                Dim iStrLen As Integer = Len(sTemp0)
                al.Clear()
                Dim intPos As Integer
                Dim i As Integer
                'now find all lines that start with "<!--...-->"
                For i = 0 To Temp.Length - 1
                    If Temp(i).StartsWith("<!--...-->") Then al.Add(i)
                Next
                GALVOVIOVariables.sNoteToAdd = ""
                ' The note's column span is the number of "|"-separated header fields plus 2. A
                ' header "Time|Team|Hcp" gives 3 + 2 = 5, passed on as "5~c".
                Dim iTeeSheetHeaderCount As Integer = Split(GALVOVIOVariables.myEventData.TeeSheetHeader, "|", , CompareMethod.Binary).Length + 2
                If al.Count > 0 Then
                    ' The search starts at position 15, past the 10-character marker, so it finds
                    ' the ">" that closes the tag after it. sTemp1 is everything up to that point.
                    intPos = InStr(15, Temp(al(0)), ">")
                    If intPos > 0 Then
                        sTemp1 = Mid(Temp(al(0)), 1, intPos)
                        ' If the row has "<br/>" breaks, intPos moves to the ">" of the last one
                        ' (start + 4), so sTemp2 starts at the first tag after the final line of
                        ' text.
                        If InStrRev(Temp(al(0)), "<br/>") > 1 Then intPos = InStrRev(Temp(al(0)), "<br/>") + 4
                        sTemp2 = Mid(Temp(al(0)), InStr(intPos + 1, Temp(al(0)), "<"))
                        ' The note is the text between sTemp1 and sTemp2. For "<!--...--><td
                        ' x>Hello<br/>World</td>" that is "Hello<br/>World", shown in the dialog
                        ' as "Hello World".
                        GALVOVIOVariables.sNoteToAdd = Trim(Mid(Temp(al(0)), Len(sTemp1) + 1, Len(Temp(al(0))) - Len(sTemp1) - Len(sTemp2)))
                        GALVOVIOVariables.sNoteToAdd = GALVOVIOVariables.sNoteToAdd.Replace("<br/>", " ")
                        ' The dialog is expected to leave the edited text in sNoteToAdd; with no
                        ' note rows found it is never shown, and sNoteToAdd stays empty.
                        frmAddNote.ShowDialog()
                    End If
                End If
                Application.DoEvents()
                Using objWaitCursor As New WaitCursor
                    StartProgress("Updating Score Cards")
                    objWaitCursor.SetCursorAllForms(Cursors.WaitCursor)
                    For i = 0 To al.Count - 1
                        If Trim(GALVOVIOVariables.sNoteToAdd) = "" Then
                            Temp(al(i)) = sTemp0
                        Else
                            ' Rewritten rows keep the marker prefix, so later edits can find them
                            ' again.
                            Temp(al(i)) = "<!--...-->" & HTMLCellSpan(iTeeSheetHeaderCount & "~c", GALVOVIOVariables.sNoteToAdd, "30", 0)
                        End If
                    Next
                    Dim sText As String
                    frmMain.ToolStripStatusLabel5.Text = "Updating Tee Sheet"
                    sText = ""
                    ' The lines are rejoined the same way as when posting: the loop stops one
                    ' short and the final line is appended after it.
                    For i = 0 To Temp.Count - 2
                        sText = sText & Temp(i) & vbCr
                    Next
                    sText = sText & Temp(i) & vbCr
                    WebBrowser1.DocumentText = sText
                    EndProgress()
                    ' Only an already-posted sheet is uploaded right away; an unposted one keeps
                    ' the change on screen until it is posted.
                    If Not GALVOVIOVariables.bTeeTimesGeneratedButNotPosted Then
                        BufferUploadTextToFile("DataFiles/TeeTimes.html", sText, True)
                        Dim objNote As PopupMessage
                        ' Building the PopupMessage is all this code does with it; the object is
                        ' not used afterwards.
                        objNote = New PopupMessage("Pro Note", "Web Site Tee Sheet was Updated with these Changes", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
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
            ' The navigation only starts the tee sheet loading, so the user has to click the
            ' button again once it is shown.
            NavigateToTeeTimes()
        End If
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        WebBrowser1.Refresh()
    End Sub

#End Region
#Region "Menu Stuff"
    ''' <summary>
    ''' Local installs open the file from the league's folder under sWriteToPath. Remote installs
    ''' first check the web copy. If it cannot be reached, a placeholder page saying the data is not
    ''' yet created is uploaded, so the navigation finds a page.
    ''' </summary>
    Private Sub HandicapsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HandicapsToolStripMenuItem1.Click
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Handicaps.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/Handicaps.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Handicap Data not yet created")
                BufferUploadTextToFile("DataFiles/Handicaps.html", sDummy, True)
            End If
            ' The setting keeps the plain URL; only the navigation adds the random query.
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/Handicaps.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Handicaps.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Handicaps.html?" & iRand)
        End If
        ' The label is set before loading finishes; the tee-sheet buttons check this label, not
        ' the page itself.
        GALVOVIOVariables.sCurrentDocument = "Handicaps"
    End Sub

    ''' <summary>
    ''' Same local/remote pattern as the handicaps page, applied to Roster.html, with its own
    ''' placeholder text.
    ''' </summary>
    Private Sub RosterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RosterToolStripMenuItem1.Click
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Roster.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/Roster.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Roster Data not yet created")
                BufferUploadTextToFile("DataFiles/Roster.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/Roster.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Roster.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/Roster.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "Roster"
    End Sub

    ''' <summary>
    ''' The tee sheet needs no placeholder upload, unlike the other menus; the shared navigation
    ''' routine is reused.
    ''' </summary>
    Private Sub TeeTimesToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeeTimesToolStripMenuItem2.Click
        NavigateToTeeTimes()
    End Sub

    ''' <summary>
    ''' Same pattern for Results.html; uploading a placeholder only happens when the availability
    ''' check fails.
    ''' </summary>
    Private Sub ResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsToolStripMenuItem.Click
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Results.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/Results.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Results Data not yet created")
                BufferUploadTextToFile("DataFiles/Results.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/Results.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Results.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Results.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "Results"
    End Sub

    ''' <summary>
    ''' Same pattern for Standings.html, labelled "Standings" for the document checks.
    ''' </summary>
    Private Sub StandingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandingsToolStripMenuItem1.Click
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Standings.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/Standings.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Standings Data not yet created")
                BufferUploadTextToFile("DataFiles/Standings.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/Standings.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Standings.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/Standings.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "Standings"
    End Sub

    ''' <summary>
    ''' Same pattern for Signup.html, labelled "Signup".
    ''' </summary>
    Private Sub SignUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignUpToolStripMenuItem.Click
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\Signup.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/Signup.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Signup Data not yet created")
                BufferUploadTextToFile("DataFiles/Signup.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/Signup.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/Signup.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/Signup.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "Signup"
    End Sub

    ''' <summary>
    ''' Same pattern for the short match-play report; its placeholder text is shared with the long
    ''' report.
    ''' </summary>
    Private Sub ShortReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShortReportToolStripMenuItem.Click
        'Tournament Games Only
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\MatchPlayShortReport.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/MatchPlayShortReport.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Match Play Data not yet created")
                BufferUploadTextToFile("DataFiles/MatchPlayShortReport.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayShortReport.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayShortReport.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayShortReport.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "MatchPlayShort"
    End Sub

    ''' <summary>
    ''' Same pattern for the long match-play report, labelled "MatchPlayLong".
    ''' </summary>
    Private Sub LongReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LongReportToolStripMenuItem.Click
        'Tournament Play
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\MatchPlayLongReport.html")
        Else
            Dim iRand As Integer = GetRandomNumber(1, 1000)
            Dim sTestEnvironmentString As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/MatchPlayLongReport.html", sTestEnvironmentString) Then
                Dim sDummy As String = ReportRoutines.CreateDummyHTMLText("Match Play Data not yet created")
                BufferUploadTextToFile("DataFiles/MatchPlayLongReport.html", sDummy, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayLongReport.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayLongReport.html?" & iRand)
            WebBrowser1.Refresh()
            Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/MatchPlayLongReport.html?" & iRand)
        End If
        GALVOVIOVariables.sCurrentDocument = "MatchPlayLong"
    End Sub

#End Region

    Private Sub DataGridView4_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView4.CellBeginEdit
        Try
            ' An empty cell holds Nothing, so ToString throws. The catch then records "" as the
            ' original value and logs the exception.
            original_value = DataGridView4.CurrentCell.Value.ToString
        Catch ex As Exception
            original_value = ""
            Dim el As New ErrorLogger
            el.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Marks data as changed when an edit leaves a cell with different text. A cell left empty is
    ''' stored as "" first, so empty before and after (original "" and new "") counts as no change.
    ''' </summary>
    Private Sub DataGridView4_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellEndEdit
        If DataGridView4.CurrentCell IsNot Nothing Then
            If DataGridView4.CurrentCell.Value Is Nothing Then 'DGV doesn't like to change Nothing to vbNullString, so store an empty string
                DataGridView4.CurrentCell.Value = ""
            End If
            If original_value <> DataGridView4.CurrentCell.Value.ToString Then
                'Tell Program That data is Changed
                GALVOVIOVariables.bDataHasChanged = True
            End If
        End If
    End Sub
End Class
