' Lets the user pick a team size (1–4) and a game format, set per-player handicap percentages, and
' add, delete or choose a game for the event. The game list comes from a web page as "name|size"
' lines. It is reloaded whenever the team size changes, a game is saved or deleted, or the form
' loads. CheckGame is the shared commit path for both OK buttons. Outside edit mode it stores the
' chosen game and its handicap fractions and closes the dialog with Yes. In edit mode it posts new
' games to the server and refreshes the list.
Imports System.Text
Imports System.Net
Imports System.IO

Public Class frmSelectGame

    ''' <summary>
    ''' Holds the AllRandom value as it was at load, so CheckGame only pushes event data when the
    ''' checkbox really changed.
    ''' </summary>
    Dim bRandomVal As Boolean = False
    Public bEditMode As Boolean
    ''' <summary>
    ''' Team size from the radio buttons; 0 means none chosen yet, and CheckGame only proceeds for 1
    ''' to 4.
    ''' </summary>
    Public iSelection As Long = 0
    Public bHandicapPercentChanged As Boolean = False
    Public sGameTitle As String = ""

    ''' <summary>
    ''' Commits the dialog: checks the typed game against the server list, saves it if new, then
    ''' either records the selection or refreshes the list, and finally stores the birdie-grid and
    ''' random options.
    ''' </summary>
    Public Sub CheckGame()

        Dim bGameExists As Boolean = False
        Dim iVal As Integer = vbYes
        Dim strcmbGames As String
        Dim sItem As String
        Dim sItems() As String

        ' All work below, including the event-data options, is skipped unless a team size has been
        ' picked.
        If (iSelection > 0 And iSelection < 5) Then

            If (iVal = vbYes) Then

                Dim arrlst As New ArrayList
                LoadArrayFromPage("/GetGames.asp?", arrlst, False)
                sItems = DirectCast(arrlst.ToArray(GetType(System.String)), String())
                ' A game counts as existing if its name matches regardless of team size, because
                ' only the first field of each "name|size" line is compared.
                For Each sItem In sItems
                    Dim sItem2() As String
                    sItem2 = sItem.Split("|"c)
                    ' Lines that don't split into exactly two fields are ignored.
                    If UBound(sItem2) = 1 Then
                        If sItem2(0) = cmbGames.Text Then
                            bGameExists = True
                            Exit For
                        End If
                    End If
                Next

                'save new game to database if it does not exist.

                strcmbGames = cmbGames.Text

                ' A new, non-blank name is saved. In edit mode the user confirms first; when
                ' choosing a game (not edit mode) it is saved without asking.
                If Not bGameExists And Trim(strcmbGames) <> "" And iSelection > 0 Then

                    If bEditMode Then
                        iVal = MB("This is a New Game. Do you want to Save it as a " & iSelection & " Person Game?", vbYesNo, "Save Game?")
                    Else
                        iVal = vbYes
                    End If


                    If iVal = vbYes Then

                        Dim strAddGame As String = "/AddGame.asp?"
                        ' insert new game into database
                        Try

                            Dim queryString As String = strAddGame
                            Dim request As WebRequest = WebRequest.Create(sWebsitePath & queryString)
                            request.Method = "POST"
                            ' The form body carries the game name and team size, each URL-escaped,
                            ' plus the "more" and "data" fields added below.
                            Dim strPostData As String = _
                                    "format=" + System.Uri.EscapeDataString(strcmbGames) + _
                                    "&teamsize=" + System.Uri.EscapeDataString(CStr(iSelection))
                            Dim hash As String = ""
                            hash = GetMD5Hash("YOUR_SECRET_KEY")
                            strPostData += "&more=" + hash
                            strPostData += "&data=" + System.Uri.EscapeDataString("YOUR_APP_ID")

                            ' Apostrophes are swapped for backticks across the whole body before
                            ' it is encoded as ASCII.
                            strPostData = strPostData.Replace("'", "`")


                            ' ContentLength must equal the byte count written, so it is taken from
                            ' the encoded array rather than the string.
                            Dim byteArray() As Byte = New ASCIIEncoding().GetBytes(strPostData)
                            request.ContentType = "application/x-www-form-urlencoded"
                            request.ContentLength = byteArray.Length
                            Dim dataStream As Stream = request.GetRequestStream()
                            dataStream.Write(byteArray, 0, byteArray.Length)
                            dataStream.Close()

                            Dim _response As WebResponse = request.GetResponse()
                            dataStream = _response.GetResponseStream()
                            Dim reader As StreamReader = New StreamReader(dataStream)

                            reader.Close()

                        Catch ex As WebException
                            Dim errorResponse As WebResponse = ex.Response
                            If errorResponse IsNot Nothing Then
                                Dim reader As StreamReader = New StreamReader(errorResponse.GetResponseStream())
                                Dim errorText As String = reader.ReadToEnd()
                                reader.Close()
                                errorResponse.Close()
                            End If
                            Dim sMessage As String = "Unable to Upload content..." & strAddGame
                            MB(sMessage, False, 0)
                            Dim objErrorLogger As New ErrorLogger
                            objErrorLogger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
                        End Try

                    End If

                Else
                    ' Reached when the game already exists or the name is blank; only edit mode
                    ' reports this, so choosing an existing game is silent.
                    If bEditMode = True Then
                        If (Trim(cmbGames.Text) <> "") Then  'if database game does not exist
                            MB("That Game already exists", False, 0)
                        Else
                            MB("A Game cannot be blank. Please Type in a Game.", False, 0)
                        End If
                    End If

                End If
                If bEditMode = False Then
                    ' Val reads leading digits and stops at "%", so "80%" becomes 80 and then the
                    ' fraction 0.8.
                    Hdcps.A = Val(cmbA.Text) / 100
                    Hdcps.B = Val(cmbB.Text) / 100
                    Hdcps.C = Val(cmbC.Text) / 100
                    Hdcps.D = Val(cmbD.Text) / 100
                    If cmbGames.Text <> "" Then
                        sSelectedGame = cmbGames.Text
                        bGameSelected = True
                        ' Remembers the chosen game in the INI file; Load and the radio handler
                        ' read it back.
                        WriteIniSetting(cmbGames.Text, sIniFileName, "Settings", "SelectedGame")

                        sSavedLastGame = sSelectedGame

                        ' Setting DialogResult on a modal form closes it and returns Yes to the
                        ' caller.
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Else
                        MB("Please Select a Game", False, 0)
                    End If
                Else
                    If bEditMode Then
                        UpdateGames()
                    End If
                End If

            End If

            ' These option writes run in both modes, even when no game was chosen or saved above.
            myEventData.PrintBirdieGrid = chkAppendBirdies.Checked
            If bRandomVal <> chkAlwaysRandom.Checked Then

                myEventData.AllRandom = chkAlwaysRandom.Checked
                If bObtainedGoodEventData Then UpdateDataBaseFunctions.UpdateEventData()

            End If

        Else

            MB("Please make a selection above determining a team size.", False, 0)

        End If

    End Sub


    ''' <summary>
    ''' Commits with bAllThreesomes cleared; Button2 is the same path with it set.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        bAllThreesomes = False
        CheckGame()

    End Sub

    ''' <summary>
    ''' Opens the compiled help file at the topic for this dialog and marks the event handled so
    ''' default help is suppressed.
    ''' </summary>
    Private Sub frmSelectGame_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/SelectGame.htm")
        hlpevent.Handled = True

    End Sub

    ''' <summary>
    ''' Fixes the form size, restores the last game from the INI file, fills the handicap lists, and
    ''' selects the radio button matching that game's team size.
    ''' </summary>
    Private Sub frmSelectGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True
        Label7.Text = sGameTitle
        ' If the INI has no saved game (NOT_FOUND), a default format is shown.
        If cmbGames.Text = "" Then
            cmbGames.Text = GetIniSettingNoCreate(sIniFileName, "Settings", "SelectedGame")
            If cmbGames.Text = "NOT_FOUND" Then

                cmbGames.Text = "Two Man Best Ball - 80% Handicaps. Pay 2 Places."

            End If
        End If
        Dim i As Integer
        ' Each handicap list runs 100%, 95% … 5% (20 items), so index 0 is "100%".
        For i = 20 To 1 Step -1
            Me.cmbA.Items.Add(5 * i & "%")
        Next
        For i = 20 To 1 Step -1
            Me.cmbB.Items.Add(5 * i & "%")
        Next
        For i = 20 To 1 Step -1
            Me.cmbC.Items.Add(5 * i & "%")
        Next
        For i = 20 To 1 Step -1
            Me.cmbD.Items.Add(5 * i & "%")
        Next
        cmbA.SelectedIndex = 0

        ' All sizes are cleared first so that checking the matching one below raises
        ' CheckedChanged, which loads the games for that size.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False

        Dim arrlst As New ArrayList
        LoadArrayFromPage("/GetGames.asp?", arrlst, False)
        Dim sItem, sItems() As String
        sItems = DirectCast(arrlst.ToArray(GetType(System.String)), String())
        Dim strLastValue As String
        For Each sItem In sItems
            Dim sItem2() As String
            sItem2 = sItem.Split("|"c)
            If UBound(sItem2) = 1 Then

                ' Stops at the first server entry whose name matches the current game and uses its
                ' size field; if none matches, no size is selected.
                If sItem2(0) = cmbGames.Text Then
                    strLastValue = sItem2(1)
                    Select Case strLastValue

                        Case CStr(1)
                            RadioButton1.Checked = True
                        Case CStr(2)
                            RadioButton2.Checked = True
                        Case CStr(3)
                            RadioButton3.Checked = True
                        Case CStr(4)
                            RadioButton4.Checked = True
                    End Select
                    Exit For
                End If
            End If
        Next


        ' Edit mode disables GroupBox1 and relabels the button "Add", so the same CheckGame path
        ' saves a game instead of choosing one.
        If bEditMode Then
            Me.Button1.Text = "Add"
            GroupBox1.Enabled = False
        Else
            Me.Button1.Text = "OK"
            GroupBox1.Enabled = True
        End If

        chkAlwaysRandom.Checked = myEventData.AllRandom
        chkAppendBirdies.Checked = myEventData.PrintBirdieGrid
        ' Snapshot taken after the checkbox is set, for the comparison in CheckGame.
        bRandomVal = myEventData.AllRandom


    End Sub

    ''' <summary>
    ''' Shared by all four size buttons, so it runs for the button being unchecked as well as the
    ''' one being checked; the list reload happens both times, while the text handling is limited to
    ''' the checked sender.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        Dim bJustGameHasbeenChanged As Boolean = False
        ' Button2 (the all-threesomes commit) is offered only for sizes 1 and 3.
        Button2.Visible = False
        EnableCombos()
        If RadioButton1.Checked Then
            Button2.Visible = True
            iSelection = 1
        ElseIf RadioButton2.Checked Then

            iSelection = 2

        ElseIf RadioButton3.Checked Then
            Button2.Visible = True
            iSelection = 3

        ElseIf RadioButton4.Checked Then

            iSelection = 4

        End If
        ' Resetting cmbA to 100% cascades to the other lists, and DisableCombos then locks the
        ' ones beyond the team size.
        cmbA.SelectedIndex = 0
        DisableCombos()

        cmbGames.Items.Clear()
        Dim arrlst As New ArrayList
        LoadArrayFromPage("/GetGames.asp?", arrlst, False)
        Dim sItem, sItems() As String
        sItems = DirectCast(arrlst.ToArray(GetType(System.String)), String())
        For Each sItem In sItems
            Dim sItem2() As String
            sItem2 = sItem.Split("|"c)
            If UBound(sItem2) = 1 Then
                ' CDbl expects the size field to be numeric; only games of the chosen size are
                ' listed.
                If CDbl(sItem2(1)) = iSelection Then
                    cmbGames.Items.Add(sItem2(0))
                    ' Records whether the game already shown also exists for the new size, which
                    ' decides below whether to keep a game or clear the box.
                    If sItem2(0) = cmbGames.Text Then
                        bJustGameHasbeenChanged = True
                    End If
                End If
            End If
        Next

        ' The late-bound Checked test confines this part to the newly checked button.
        If sender.Checked = True Then
            If cmbGames.Items.Count > 0 Then
                If bJustGameHasbeenChanged Then
                    ' Restores the last committed game, falling back to the INI value and then the
                    ' default format.
                    cmbGames.Text = sSavedLastGame

                    If cmbGames.Text = "" Then
                        cmbGames.Text = GetIniSettingNoCreate(sIniFileName, "Settings", "SelectedGame")
                        If cmbGames.Text = "NOT_FOUND" Then

                            cmbGames.Text = "Two Man Best Ball - 80% Handicaps. Pay 2 Places."
                            Exit Sub
                        End If
                    End If
                Else
                    ' The current game doesn't belong to the new size, so the box is emptied.
                    cmbGames.Text = ""
                    Exit Sub

                End If

            Else
                ' No games exist for this size; outside edit mode the user is prompted to add one.
                If (bEditMode = False) Then
                    MB("Tou have not yet Added any " & iSelection & " Person Games. Please do so.", False, 0)
                    cmbGames.Text = ""
                    cmbGames.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing player A's handicap copies it to B, C and D. The lists are enabled for the copy and
    ''' then re-disabled to match the team size.
    ''' </summary>
    Private Sub cmbA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbA.SelectedIndexChanged

        EnableCombos()
        cmbB.Text = cmbA.Text

        cmbC.Text = cmbB.Text
        cmbD.Text = cmbC.Text


        DisableCombos()

    End Sub

    ''' <summary>
    ''' Same cascade starting at B, leaving A untouched.
    ''' </summary>
    Private Sub cmbB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbB.SelectedIndexChanged
        EnableCombos()
        cmbC.Text = cmbB.Text
        cmbD.Text = cmbC.Text
        DisableCombos()
    End Sub

    Private Sub cmbC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbC.SelectedIndexChanged
        EnableCombos()
        cmbD.Text = cmbC.Text
        DisableCombos()
    End Sub

    ''' <summary>
    ''' Leaves enabled only the lists a team of this size uses: size 1 keeps A, 2 keeps A–B, 3 keeps
    ''' A–C, and size 4 or 0 keeps all.
    ''' </summary>
    Private Sub DisableCombos()

        Select Case iSelection

            Case 1
                cmbB.Enabled = False
                cmbC.Enabled = False
                cmbD.Enabled = False

            Case 2
                cmbC.Enabled = False
                cmbD.Enabled = False

            Case 3
                cmbD.Enabled = False
        End Select

    End Sub

    Private Sub EnableCombos()
        cmbB.Enabled = True
        cmbC.Enabled = True
        cmbD.Enabled = True
    End Sub

    ''' <summary>
    ''' Takes a percentage written in the game name and applies it to all four handicap lists,
    ''' defaulting each to 100%. It scans left from the first "%" over digits, allowing one space
    ''' just before the sign.
    ''' </summary>
    Private Sub cmbGames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGames.SelectedIndexChanged
        Dim iStartOfPCT As Integer = InStr(cmbGames.Text, "%")
        Dim iEndOfPct As Integer = InStr(cmbGames.Text, "%")
        Dim strVal As String = ""
        Dim strChar As String = ""
        Dim x As Integer = 0

        cmbA.Text = "100%"
        cmbB.Text = "100%"
        cmbC.Text = "100%"
        cmbD.Text = "100%"

        If iStartOfPCT > 0 Then


            ' Example: in "Best Ball - 80% Handicaps", x=0 reads "0" and x=1 reads "8". Then x=2
            ' reads a space that isn't adjacent to "%", so iEndOfPct lands just before the "8".
            x = 0
            Do
                ' If the digits run to the start of the text, iEndOfPct is 0 and the slice starts
                ' at the first character.
                If iStartOfPCT - 1 - x < 1 Then
                    iEndOfPct = 0
                    Exit Do
                End If
                strChar = Mid(cmbGames.Text, iStartOfPCT - 1 - x, 1)
                If x = 0 And strChar = " " Then
                ElseIf IsNumeric(strChar) = False Then
                    iEndOfPct = iStartOfPCT - x - 1
                    Exit Do
                End If
                x += 1
            Loop Until x > 10

            ' The slice runs from the first digit to the "%" inclusive, e.g. "80%". If 11
            ' characters were read with no stop, iEndOfPct still equals the "%" position, the
            ' slice is empty and the lists stay at 100%.
            strVal = Mid(cmbGames.Text, iEndOfPct + 1, iStartOfPCT - iEndOfPct)
            strVal = strVal.Replace(" ", "")
            ' Edit mode keeps the 100% defaults, since handicaps only matter when choosing a game.
            If Val(Trim(strVal)) > 0 And bEditMode = False Then

                cmbA.Text = Trim(strVal)
                cmbB.Text = Trim(strVal)
                cmbC.Text = Trim(strVal)
                cmbD.Text = Trim(strVal)

            End If
        End If
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sends F1 so the form's HelpRequested handler shows the help topic.
        SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' Deletes the typed game for the current team size. Local installs run SQL with apostrophes
    ''' doubled; otherwise the name and size are posted to the delete page. The list is then
    ''' reloaded.
    ''' </summary>
    Private Sub tsBtnCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsBtnCut.Click
        If Trim(cmbGames.Text) <> "" And iSelection > 0 And iSelection < 5 Then
            Dim iVal As Integer
            iVal = MB("Are you sure you want to Delete this Game?", vbYesNo, "Are You Sure?")

            If iVal = vbYes Then
                If bLocalVersion = True Then
                    UpdateLocally("DELETE FROM Games WHERE Format = '" & Trim(cmbGames.Text).Replace("'", "''") & "' And TeamSize = " & iSelection)
                Else
                    SendQueryToAspPage("/DeleteGame.asp?", "format=" + System.Uri.EscapeDataString(Trim(cmbGames.Text)) + "&size=" & iSelection)

                End If
                cmbGames.Text = ""
                UpdateGames()
            End If
        Else
            MB("No Game Selected", False, 0)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the game list from the server, keeping only entries whose size equals iSelection;
    ''' the typed text is not changed.
    ''' </summary>
    Private Sub UpdateGames()
        Dim arrlst2 As New ArrayList
        LoadArrayFromPage("/GetGames.asp?", arrlst2, False)
        Dim sItem, sItems() As String
        sItems = DirectCast(arrlst2.ToArray(GetType(System.String)), String())
        cmbGames.Items.Clear()
        ' load only the results of the event type
        For Each sItem In sItems
            Dim sItem2() As String
            sItem2 = sItem.Split("|"c)
            If UBound(sItem2) = 1 Then
                If CDbl(sItem2(1)) = iSelection Then
                    cmbGames.Items.Add(sItem2(0))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same commit as Button1 but with bAllThreesomes set.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        bAllThreesomes = True
        CheckGame()

    End Sub

    Private Sub chkAppendBirdies_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendBirdies.CheckedChanged

    End Sub
End Class
