' Loads a scheduled event's tee sheet into the players grid, lays out the grids inside the two
' split containers, runs the embedded browser's colour, zoom and printing, and builds tee times
' for one or several selected events. Most state is shared through form-level fields such as
' myFutureEvent, myEventData, sPlayingOrder, sSavedOrder, mySavedOrders and several Boolean flags.
' Tee-time creation starts at ToolStripButton4: one selected event is handled inline, and several
' go through CreateMultipleEvents. Both paths collect players from DataGridView2, may ask for a
' game through frmSelectGame, and call CreateABCDTeeTimes. They then turn sPlayingOrder into a
' saved order and show the resulting HTML in WebBrowser1.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports System.Drawing
Imports System.Math

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DataGridView4 with the players saved in the future event identified by EventID,
    ''' selects the event's course, colours rows by tee and copies the event's date, course and
    ''' times into myEventData. Any exception is shown, logged, and leaves myFutureEvent.ID at -1,
    ''' the value that later checks treat as "no event loaded".
    ''' </summary>
    Public Sub ImportFutureEvent(ByVal EventID As Long)
        Try
            ' While saved data is being restored, this method must not rebuild the grid, so it
            ' returns at once.
            If bLoadingSavedData Then Exit Sub

            Using New WaitCursor()
                SetFutureEvent(myFutureEventList, EventID)

                ' The flag is cleared before the reset, so the test below sees True only if
                ' ResetColumnsAndRows, or something it triggers, has put saved data on screen.
                bSavedDataDisplayed = False
                ResetColumnsAndRows(True)

                If bSavedDataDisplayed = False Then
                    ' The grid is rebuilt unless all four hold: the event's date equals the stored
                    ' next date, a saved order exists, the next action is "Post Results" and the
                    ' playing-order box is ticked. When all four hold, the rows already present
                    ' are kept and only recoloured.
                    If myEventData.NextDate <> CDate(myFutureEvent.EventDate.ToShortDateString) Or (sSavedOrder = "") Or (myEventData.NextAction <> "Post Results") Or (chkPlayingOrder.Checked = False) Then
                        CI = New CourseInfo()
                        CI = cmbCourses.SelectedItem

                        'set which course it says its at
                        If myFutureEvent.EventCourse <> CI.ID Then
                            ' Searches the combo for the event's course ID. If no entry matches,
                            ' the current selection stays as it was.
                            For i As Integer = 0 To cmbCourses.Items.Count - 1
                                CI = New CourseInfo()
                                CI = cmbCourses.Items(i)
                                If CI.ID = myFutureEvent.EventCourse Then
                                    cmbCourses.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If

                        Dim sTeeSheet() As String, sParts() As String, alActiveNames As ArrayList, alPlayerRow As ArrayList

                        DataGridView4.Rows.Clear()

                        alActiveNames = New ArrayList

                        alPlayerRow = New ArrayList

                        ' Each entry in alActiveNames is treated as comma-separated text, and only
                        ' its first field is matched against the tee sheet.
                        LoadArrayFromPage("/GetActive.asp?", alActiveNames, False)

                        'for each player in the saved sequence, add them to the grid
                        sTeeSheet = Split(myFutureEvent.EventData, "~")

                        CI = New CourseInfo
                        CI = cmbCourses.SelectedItem

                        'for each player in the saved file
                        For i As Integer = 0 To sTeeSheet.Length - 1
                            ' Each "~" piece of EventData is split on "_". Part 0 is matched to an
                            ' active player, and parts 1 and 2 go into the row. A piece with fewer
                            ' than three parts throws here, and the Catch below handles it.
                            sParts = Split(sTeeSheet(i), "_")

                            'look through the active, member list
                            For j As Integer = 0 To alActiveNames.Count - 1
                                Dim sChecking() As String = Split(CStr(alActiveNames(j)), ",")
                                If sParts(0) = sChecking(0) Then
                                    ' One list is reused for every match, so it is emptied first.
                                    alPlayerRow.Clear()

                                    For Each myCheck As String In sChecking
                                        alPlayerRow.Add(myCheck)
                                    Next
                                    ' Row layout: the active player's fields, then parts 1 and 2
                                    ' of the tee sheet piece, then the event's course ID, then
                                    ' seven "0" cells (SC runs from 5 to 11).
                                    alPlayerRow.Add(sParts(1))
                                    alPlayerRow.Add(sParts(2))
                                    alPlayerRow.Add(myFutureEvent.EventCourse.ToString)
                                    For SC As Integer = 5 To 11
                                        alPlayerRow.Add("0")
                                    Next

                                    Dim myRow() As String
                                    myRow = alPlayerRow.ToArray(GetType(String))
                                    DataGridView4.Rows.Add(myRow)
                                End If
                            Next
                        Next

                        AddGuestsToGrid()

                        ' Without a playing order the rows are sorted by last name. Otherwise
                        ' sorting is switched off on every column, so a click on a header cannot
                        ' reorder the saved play order.
                        If chkPlayingOrder.Checked = False And bLoadingSavedData = False Then
                            DataGridView4.Sort(DataGridView4.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            'you are loading a saved play order need to turn sorting off
                            For Each myCol In DataGridView4.Columns
                                myCol.SortMode = DataGridViewColumnSortMode.NotSortable
                            Next
                        End If
                    End If

                    Dim oPrevColor As Color

                    ' Each row's background follows its Tee cell. For example, "Red" gives Salmon
                    ' and "Green" gives LightGreen. Any other value, including an empty cell,
                    ' gives LightGray.
                    For i As Integer = 0 To DataGridView4.Rows.Count - 1
                        Select Case CStr(DataGridView4.Rows.Item(i).Cells("Tee").Value)
                            Case "Blue"
                                oPrevColor = Color.LightBlue
                            Case "White"
                                oPrevColor = Color.White
                            Case "Gold"
                                oPrevColor = Color.Gold
                            Case "Green"
                                oPrevColor = Color.LightGreen
                            Case "Red"
                                oPrevColor = Color.Salmon
                            Case "Silver"
                                oPrevColor = Color.Silver
                            Case Else
                                oPrevColor = Color.LightGray
                        End Select
                        DataGridView4.Rows.Item(i).DefaultCellStyle.BackColor = oPrevColor
                    Next

                    ArrangeControls()

                    'load current event data with next event
                    If myEventData.ID > 0 Then
                        myEventData.NextDate = CDate(myFutureEvent.EventDate.ToShortDateString)
                        Dim oCo As CourseInfo = cmbCourses.SelectedItem
                        myEventData.NextCourseNum = oCo.ID
                        myEventData.NextCourseName = oCo.Name
                        myEventData.Times = myFutureEvent.TeeTimes
                        myEventData.FirstTime = myFutureEvent.EventTime
                        UpdateEventData()
                    End If

                    If myFutureEvent.ID > -1 Then
                        'choose saved order if there is one
                        If myFutureEvent.SavedOrder <> "" Then
                            ' With a saved order available, the box follows the TeeSheetOrder ini
                            ' setting, which defaults to "False". Without a saved order, the box
                            ' is always unticked.
                            chkPlayingOrder.Checked = GetIniSetting("False", sIniFileName, "Settings", "TeeSheetOrder")
                        Else
                            chkPlayingOrder.Checked = False
                        End If

                        'check to see if scoring is turned on
                        Me.CheckForNewDummyTeeSheet()

                    End If
                Else
                    ArrangeControls()
                End If
            End Using
        Catch ex As Exception
            MB("Error: " & ex.Message)
            ' Marks that no future event is loaded, so the checks on ID > -1 in this class skip
            ' event-specific work.
            myFutureEvent.ID = -1
            Using New WaitCursor()
            End Using

            Dim oErr As New ErrorLogger
            oErr.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Sizes DataGridView4 to fit its visible columns, fits DataGridView5 to its rows and columns,
    ''' centres both grids in SplitContainer2, and moves the splitter so the top panel holds
    ''' DataGridView5. While this runs, the wait cursor is set on all forms.
    ''' </summary>
    Public Sub ArrangeControls()
        Dim iTotalHeight As Integer

        DataGridView4.Controls(1).Visible = True
        iTotalHeight = 0

        Using B As New WaitCursor
            B.SetCursorAllForms(Cursors.WaitCursor)

            ' Fewer than 12 columns means the players grid has not been set up yet. In that case
            ' only the vertical positions in the Else branch are set.
            If DataGridView4.ColumnCount >= 12 Then
                ' Sums the row header width and the widths of the visible columns. For example, a
                ' 41-pixel header and 500 pixels of columns give 541.
                Dim iTop As Integer = DataGridView4.RowHeadersWidth

                For iCol As Integer = 0 To DataGridView4.ColumnCount - 1
                    If DataGridView4.Columns(iCol).Visible = True Then
                        iTop = iTop + DataGridView4.Columns(iCol).Width
                    End If
                Next

                ' When the grid is not already exactly 4 pixels wider than its content, room for a
                ' vertical scroll bar is added as well. With the example above and a 17-pixel bar,
                ' the target width is 562. A grid already 545 wide stays at 545.
                If DataGridView4.Width <> iTop + 4 Then
                    iTop = iTop + 4 + SystemInformation.VerticalScrollBarWidth
                Else
                    iTop = iTop + 4
                End If

                ' The rest of the resize and recentre runs only when the width actually changes,
                ' so repeated calls at the same size leave positions alone.
                If DataGridView4.Width <> iTop Then
                    DataGridView4.Width = iTop

                    'this causes all controls to change in size, so the height needs to change too
                    iTotalHeight = DataGridView5.ColumnHeadersHeight
                    For i As Integer = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Rows(i).Visible = True Then
                            iTotalHeight = iTotalHeight + DataGridView5.Rows(i).Height
                        End If
                    Next
                    If DataGridView5.Height <> iTotalHeight + 2 Then DataGridView5.Height = iTotalHeight + 2
                    DataGridView4.Top = 50
                    ' The players grid fills Panel2 apart from a 60-pixel margin, matching its top
                    ' of 50. The SplitterMoved handler below uses the same figure.
                    DataGridView4.Height = SplitContainer2.Panel2.Height - 60

                    DataGridView5.Top = 25
                    Label10.Top = 10

                    If SplitContainer2.Width > DataGridView5.Width Then
                        ' Centring example: a 1000-pixel container and a 600-pixel grid give a
                        ' left of 200. Both grids are centred only when the container is wider
                        ' than DataGridView5.
                        DataGridView5.Left = (SplitContainer2.Width - DataGridView5.Width) / 2
                        DataGridView4.Left = (SplitContainer2.Width - DataGridView4.Width) / 2
                        chkPlayingOrder.Left = DataGridView4.Left
                    End If
                End If

                DataGridView1.Height = 209

                ' Label8 follows DataGridView3's width but never exceeds 134 pixels.
                If DataGridView3.Width > 134 Then
                    Label8.Width = 134
                Else
                    Label8.Width = DataGridView3.Width
                End If

                ' When DataGridView3 has no width, the flight combo and its label collapse to zero
                ' width so they are hidden too.
                If DataGridView3.Width <= 0 Then
                    cboFlights.Width = 0
                    Label2.Width = 0
                Else
                    cboFlights.Width = 45
                    Label2.Width = 37
                End If

                'set width for score cards
                iTop = 0
                ' The score card grid's width is its visible columns plus 4 pixels. The grid is
                ' then centred again, because its width may have changed.
                For i As Integer = 0 To DataGridView5.ColumnCount - 1
                    If DataGridView5.Columns(i).Visible = True Then
                        iTop = iTop + DataGridView5.Columns(i).Width
                    End If
                Next
                If DataGridView5.Width <> iTop + 4 Then
                    DataGridView5.Width = iTop + 4
                End If

                If SplitContainer2.Width > DataGridView5.Width Then
                    DataGridView5.Left = (SplitContainer2.Width - DataGridView5.Width) / 2
                End If
                ' The top panel is kept 35 pixels taller than the score card grid, so the grid
                ' always fits above the splitter.
                SplitContainer2.SplitterDistance = DataGridView5.Height + 35

                ' Lets the form handle pending messages so the new sizes are painted before the
                ' method returns.
                Application.DoEvents()
            Else
                DataGridView4.Top = chkPlayingOrder.Top + 30
                DataGridView4.Top = 50
                DataGridView4.Height = SplitContainer2.Panel2.Height - 60

                Label10.Top = 10
                DataGridView5.Top = 25

            End If
            ' The label stays left-aligned with the score card grid in both branches.
            Label10.Left = DataGridView5.Left
        End Using
    End Sub
    Private Sub SplitContainer2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.MouseEnter
        ' Restores the light green screen background that the print buttons turn white. This
        ' happens only once the document holder has loaded.
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub
    ' Under Mono the panel reads 0 high until the split container shows, after the form's Enter has sized
    ' this grid, and showing raises no SplitterMoved.
    Private Sub SplitContainer2_SplitterMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.SplitterMoved, SplitContainer2.VisibleChanged
        DataGridView4.Height = SplitContainer2.Panel2.Height - 60
    End Sub
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Moving the outer splitter changes SplitContainer2's width, so both grids and the
        ' checkbox are centred again using the same rule as ArrangeControls.
        If SplitContainer2.Width > DataGridView5.Width Then
            DataGridView5.Left = (SplitContainer2.Width - DataGridView5.Width) / 2
            DataGridView4.Left = (SplitContainer2.Width - DataGridView4.Width) / 2
            chkPlayingOrder.Left = DataGridView4.Left
        End If
        Label10.Left = DataGridView5.Left
    End Sub
    ''' <summary>
    ''' Sets the browser's optical zoom to Value percent through the ActiveX ExecWB command. Any
    ''' failure is shown in a message box and written to the error log instead of being raised.
    ''' </summary>
    Public Sub PerformZoom(ByVal Value As Integer)
        Try
            WebBrowser1.ActiveXInstance.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_PROMPTUSER, Value, IntPtr.Zero)
        Catch ex As Exception
            MsgBox(ex.Message)

            Dim oErr As New ErrorLogger
            oErr.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Scales the page so that 900 pixels of content fill the browser's width. For example, a
    ''' 1350-pixel-wide browser gives CInt(1350 / 900 * 100) = 150 percent. Nothing is zoomed before
    ''' any document text has been set.
    ''' </summary>
    Private Sub WebBrowser1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.Resize
        'if datasource has been set
        If WebBrowser1.DocumentText <> "" Then
            'set initial
            InitialZoom = (CInt(WebBrowser1.Width / 900 * 100))
            'zoom it
            PerformZoom(InitialZoom)
        End If
    End Sub
    Private Sub WebBrowser1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.GotFocus
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub
    ''' <summary>
    ''' Sets the page background (white while auto-printing, light green otherwise), reloads once
    ''' when an old file has just been opened, and reports the load result through pageready.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If bAutoPrinting Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255) 'White
        Else
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
        ' The flag is cleared right after the refresh, so the reload this triggers does not
        ' refresh again.
        If bOpeningOldFile = True Then WebBrowser1.Refresh() : bOpeningOldFile = False
        ' A page counts as an error page when its body contains "404" and, ignoring case, "error".
        ' pageready is then 2, and any other page sets it to 1.
        If WebBrowser1.Document.Body.InnerHtml.Contains("404") And WebBrowser1.Document.Body.InnerHtml.ToLower.Contains("error") Then
            'error page found
            pageready = 2 'error loading page
        Else
            pageready = 1 'page loaded successfully
        End If
    End Sub
    Public Sub FrmViewer_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Display the help file and specify HelpNavigator.Topic
        ' as the navigator and the name of the html page as the parameter.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/viewer.htm")
        ' Marking the event handled keeps the request from passing on to any further help
        ' handling.
        hlpevent.Handled = True
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The light green screen background is switched to white before printing so it does not
        ' appear on paper. The Document.Title set below is the title the print job uses.
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
        WebBrowser1.Document.Title = sCurrentDocument
        WebBrowser1.Print()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
        WebBrowser1.ShowPageSetupDialog()
    End Sub
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(255, 255, 255)
        End If
        WebBrowser1.Document.Title = sCurrentDocument
        WebBrowser1.ShowPrintDialog()
    End Sub
    ''' <summary>
    ''' Builds tee times for the selected events. The number of selected rows must equal the number
    ''' of flights. One selection is handled here, and more go to CreateMultipleEvents.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim iFnd As Integer, iCount As Integer
        ' The send refills the events grid at this row, the sheet's event, as Setup Events' sheet hands its row over.
        If DataGridView1.CurrentRow IsNot Nothing Then iIndex = DataGridView1.CurrentRow.Index

        ' When both counts are 0, neither test matches, so CreateMultipleEvents runs. With fewer
        ' than two selected rows it creates nothing and only restores the selection.
        If DataGridView1.SelectedRows.Count <> myFlights.qty Then
            MB("The Number of Selected Events must Equal the Number of Flights")
            Exit Sub
        ElseIf DataGridView1.SelectedRows.Count = 1 Then
            iFnd = vbYes
            'create tee times
            Dim alMyPlayers As New ArrayList
            Dim sPlayerRow As String = ""

            ' Each players row becomes one comma-joined string. Commas inside cell values are
            ' removed first, so the fields in the string stay aligned with the columns.
            For Each MyRow As DataGridViewRow In DataGridView2.Rows
                'For each row that is selected
                sPlayerRow = ""
                'concatenate all columns by commas
                For x As Integer = 0 To DataGridView2.ColumnCount - 1
                    sPlayerRow += Replace(MyRow.Cells(x).Value, ",", "") & IIf(x < DataGridView2.ColumnCount - 1, ",", "")
                Next
                'add that row to the array
                alMyPlayers.Add(sPlayerRow)
            Next

            If alMyPlayers.Count = 0 Then
                ' Option 4 asks Yes/No. Only a Yes lets creation go on with an empty player list.
                iFnd = MB("There are no Members Signed up to play. You can Generate Tee Times from Previous Data using the 'Create Tee Times From Previouse Signup' tollbar button." & vbCrLf & vbCrLf & _
                          "Do you want to continue creating Tee Times with no Members?", 4, "Continue?")
            End If

            If iFnd = vbYes Then
                Application.DoEvents()

                ' The game dialog is shown only when no game has been chosen yet. Its result must
                ' be Yes (DialogResult.Yes equals vbYes), and its iSelection becomes the team
                ' size.
                If bGameSelected = False Then
                    frmSelectGame.bEditMode = False
                    frmSelectGame.chkAlwaysRandom.Enabled = True
                    If myFutureEvent.ID > -1 Then
                        ' When the event note mentions a flight and contains a colon, the text
                        ' before the first colon is added to the league name in the dialog title.
                        ' For example, "Flight A: anything" gives "<league> Flight A".
                        If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                            frmSelectGame.sGameTitle = myEventData.LeagueName & " " & CStr(myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":")))
                        Else
                            frmSelectGame.sGameTitle = myEventData.LeagueName
                        End If
                    Else
                        frmSelectGame.sGameTitle = myEventData.LeagueName
                    End If

                    iCount = frmSelectGame.ShowDialog()
                    iSizeOfTeam = frmSelectGame.iSelection
                Else
                    'game already selected 
                    iCount = vbYes
                End If

                Application.DoEvents()
                Application.DoEvents()
                Application.DoEvents()

                Dim sTxt As String = ""

                If iCount = vbYes Then
                    ' The score card, score text and playing order buffers are cleared before the
                    ' new tee times fill them.
                    sSavedScoreCards = ""
                    sScoreCardText = ""
                    sPlayingOrder = ""
                    myEventData.NextDate = CDate(myFutureEvent.EventDate.ToShortDateString)
                    myEventData.Times = myFutureEvent.TeeTimes
                    myEventData.FirstTime = myFutureEvent.EventTime
                    CreateABCDTeeTimes(alMyPlayers, iSizeOfTeam, sTxt, True, myFutureEvent.EventCourse.ToString)

                    ' Only when future events are used and one is loaded is the playing order
                    ' turned into a saved order and stored under the event's ID in mySavedOrders.
                    If myEventData.UseFutureEvents = True And myFutureEvent.ID > -1 Then
                        Dim sTeeSheet() As String, alNames As New ArrayList

                        'get teesheet by splitting rows
                        sTeeSheet = Split(sPlayingOrder, "~")

                        alNames.Clear()
                        Dim sSingleName As String = ""
                        'combine elements of string array back into ArrayList
                        For i As Integer = 0 To UBound(sTeeSheet)
                            ' Each "~" piece of sPlayingOrder has its spaces turned into commas,
                            ' and repeated commas are collapsed. For example, "Smith  John"
                            ' becomes "Smith,,John" and then "Smith,John". Empty pieces, such as
                            ' the one after a trailing "~", are skipped.
                            sSingleName = sTeeSheet(i).Replace(" ", ",")
                            Do While sSingleName.Contains(",,")
                                sSingleName = sSingleName.Replace(",,", ",")
                            Loop
                            If Trim(sSingleName) <> "" Then
                                alNames.Add(sSingleName)
                            End If
                        Next
                        sSavedOrder = WriteTextFromArrayListToString(alNames)

                        mySavedOrders.Add(myFutureEvent.ID.ToString & "," & sSavedOrder)
                    End If

                    ' Removes a single trailing "<h6><br/></h6>" break, so the document does not
                    ' end with an empty break block.
                    If sTxt.EndsWith("<h6><br/></h6>" & vbCr) Then
                        sTxt = sTxt.Substring(0, sTxt.Length - Len("<h6><br/></h6>" & vbCr))
                    End If

                    WebBrowser1.DocumentText = sTxt
                    ' Marks the tee times as generated but not yet posted, and starts the post
                    ' button flashing.
                    bTeeTimesGeneratedButNotPosted = True
                    ToolStripButton1.FlashStart()
                    sCurrentDocument = "TeeTimes"
                End If
            End If
        Else
            'else more than 1
            CreateMultipleEvents()
        End If
        bScoreCardErrorShown = False
    End Sub
    ''' <summary>
    ''' Runs tee-time creation once for each selected event row, in grid order, collecting the HTML
    ''' in one sTxt and the score card text across all events. At the end it shows the result and
    ''' selects the original rows again.
    ''' </summary>
    Private Sub CreateMultipleEvents()
        Dim sTxt As String = ""
        Dim SelectedFlights As New ArrayList
        Dim FlightCount As Integer = 0
        Dim iCount As Integer = 0
        SelectedFlights.Clear()
        ' Row indexes are recorded first, because the loop below clears the selection on every
        ' pass.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Selected = True Then
                SelectedFlights.Add(row.Index)
            End If
        Next

        sSavedScoreCards = ""
        sScoreCardText = ""
        sPlayingOrder = ""

        Dim iResult As Integer
        Dim iFnd As Integer

        If SelectedFlights.Count > 1 Then
            For iA As Integer = 0 To SelectedFlights.Count - 1
                sPlayingOrder = ""
                DataGridView1.ClearSelection()
                FlightCount = 0
                DataGridView4.Rows.Clear()
                bOKToContinueWithCreatingTeTimes = False
                ' Selecting the row makes it the current event. The steps below read DataGridView4
                ' and myFutureEvent as they stand after this selection.
                DataGridView1.CurrentCell = DataGridView1.Rows(SelectedFlights(iA)).Cells("EventCourse")
                SelectRowInGrid(DataGridView1, SelectedFlights(iA))

                'wait for data to load into datagridview4
                Do While bOKToContinueWithCreatingTeTimes = False And FlightCount = 0 And iCount < 10000
                    FlightCount = DataGridView4.RowCount
                    iCount += 1
                Loop
                bOKToContinueWithCreatingTeTimes = True

                If FlightCount = 0 Then
                    'dont do anything here, no tee times to be made.
                Else
                    'create tee times
                    iFnd = vbYes
                    Dim alMyPlayers As New ArrayList
                    Dim sPlayerRow As String = ""

                    For Each MyRow As DataGridViewRow In DataGridView2.Rows
                        'For each row that is selected
                        sPlayerRow = ""
                        'concatenate all columns by commas
                        For x As Integer = 0 To DataGridView2.ColumnCount - 1
                            sPlayerRow += Replace(MyRow.Cells(x).Value, ",", "") & IIf(x < DataGridView2.ColumnCount - 1, ",", "")
                        Next
                        'add that row to the array
                        alMyPlayers.Add(sPlayerRow)
                    Next

                    ' An empty players grid asks the same Yes/No question as the single-event
                    ' path, this time once for each event.
                    If alMyPlayers.Count = 0 Then
                        iFnd = MB("There are no Members Signed up to play. You can Generate Tee Times from Previous Data using the 'Create Tee Times From Previouse Signup' tollbar button." & vbCrLf & vbCrLf & _
                                  "Do you want to continue creating Tee Times with no Members?", 4, "Continue?")
                    End If

                    If iFnd = vbYes Then
                        Application.DoEvents()

                        If bGameSelected = False Then
                            frmSelectGame.bEditMode = False
                            frmSelectGame.chkAlwaysRandom.Enabled = True
                            If myFutureEvent.ID > -1 Then
                                If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                                    frmSelectGame.sGameTitle = myEventData.LeagueName & " " & CStr(myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":")))
                                Else
                                    frmSelectGame.sGameTitle = myEventData.LeagueName
                                End If
                            Else
                                frmSelectGame.sGameTitle = myEventData.LeagueName
                            End If
                            iResult = frmSelectGame.ShowDialog()
                            iSizeOfTeam = frmSelectGame.iSelection
                        Else
                            'game already selected 
                            iResult = vbYes
                        End If

                        Application.DoEvents()

                        If iResult = vbYes Then
                            myEventData.NextDate = CDate(myFutureEvent.EventDate.ToShortDateString)
                            myEventData.Times = myFutureEvent.TeeTimes
                            myEventData.FirstTime = myFutureEvent.EventTime
                            Dim sGameInfo As String = ""
                            If myFutureEvent.Note.Contains(":") Then
                                sGameInfo = " " & CStr(myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":")))
                            End If

                            ' The page break depends on the loop position, not on how many events
                            ' produced output. If the first event is skipped, the next one still
                            ' gets a break before it.
                            If iA > 0 Then
                                'insert a page break only if not the first one
                                sScoreCardText += HTMLInsertPageBreakH6()
                            End If

                            ' The same sTxt goes to every call. The text it holds after the loop
                            ' is what the browser shows.
                            CreateABCDTeeTimes(alMyPlayers, iSizeOfTeam, sTxt, True, myFutureEvent.EventCourse.ToString)

                            If myEventData.UseFutureEvents = True And myFutureEvent.ID > -1 Then

                                Dim sTeeSheet() As String, alNames As New ArrayList

                                'get teesheet by splitting rows
                                sTeeSheet = Split(sPlayingOrder, "~")

                                alNames.Clear()
                                Dim sSingleName As String = ""
                                'combine elements of string array back into ArrayList
                                For i As Integer = 0 To UBound(sTeeSheet)
                                    sSingleName = sTeeSheet(i).Replace(" ", ",")
                                    Do While sSingleName.Contains(",,")
                                        sSingleName = sSingleName.Replace(",,", ",")
                                    Loop
                                    If Trim(sSingleName) <> "" Then
                                        alNames.Add(sSingleName)
                                    End If
                                Next
                                sSavedOrder = WriteTextFromArrayListToString(alNames)

                                ' Each event that is processed adds its own ID and saved order, so
                                ' several entries can be added in one run.
                                mySavedOrders.Add(myFutureEvent.ID.ToString & "," & sSavedOrder)

                            End If
                        End If
                    End If
                End If
            Next

            If sTxt.EndsWith("<h6><br/></h6>" & vbCr) Then
                sTxt = sTxt.Substring(0, sTxt.Length - Len("<h6><br/></h6>" & vbCr))
            End If

            WebBrowser1.DocumentText = sTxt
            bTeeTimesGeneratedButNotPosted = True
            ToolStripButton1.FlashStart()
            sCurrentDocument = "TeeTimes"
        End If

        ' Restores the user's selection, which the loop replaced with one row at a time.
        DataGridView1.ClearSelection()
        For i As Integer = 0 To SelectedFlights.Count - 1
            DataGridView1.Rows(SelectedFlights(i)).Selected = True
        Next

    End Sub
End Class
