' Prepares the tee-time form on load and rebuilds the posting grid from a saved play order or from
' the event's guest list. The load handler hides the form while it sets up grids, combos, the
' tee-sheet browser page and splitter positions, then shows it again. WaitForPageLoad and
' PageWaiter share the pageready flag: 0 while waiting, 1 when the page completes, and 2 after a
' timeout or error. ResetColumnsAndRows rebuilds the columns of DataGridView4 (and of
' DataGridView5 when asked), then either imports saved data or adds rows, zeroes the score and
' pool cells and colours each row by tee. AddGuestsToGrid adds one row for each guest record that
' matches the current future event.
Imports GarraRo.APS.Windows.Forms

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

    Private Sub FrmVersaTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while its layout is built and is shown again only after the
        ' splitter distances are set; DoEvents lets the hide take effect first.
        Me.Visible = False
        Application.DoEvents()

        DataGridView1.Height = 209

        ' The saved-data menu is enabled only when the event has saved data; ResetColumnsAndRows
        ' also enables it when it offers the import prompt.
        If myEventData.DataIsSaved Then
            ddSavedData.Enabled = True
        Else
            ddSavedData.Enabled = False
        End If


        ConditionsCB.Text = "0"

        ToolStripButton1.FlashColor1 = System.Drawing.Color.Red
        ToolStripButton1.FlashCount = 700
        ToolStripButton1.FlashForThisManySeconds = 1000

        cboFlights.Items.Clear()
        Dim iFlight As Integer
        ' Flight choices run from 1 to 50 inclusive.
        For iFlight = 1 To 50
            cboFlights.Items.Add(iFlight)
        Next

        ' The grids and note box are moved into these panels so they resize with the splitters
        ' below.
        DataGridView4.Parent = SplitContainer2.Panel2
        DataGridView3.Parent = Panel1
        tbNote.Parent = Panel1

        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(0, 51, 0)

        iIndex = -1
        DataGridView1.ClearSelection()

        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "h:mm tt"

        Dim index As Integer
        ' The loop adds 101 entries, "0" through "100", and the combo starts at "0".
        For index = 0 To 100
            CBOTimes.Items.Add(index.ToString)
        Next
        CBOTimes.Text = "0"

        bUpdateOK = 0

        FillCoursesCombo()

        DataGridView1.RowHeadersWidth = 25
        DataGridView2.RowHeadersWidth = 25
        DataGridView3.RowHeadersWidth = 25
        DataGridView4.RowHeadersWidth = 25

        ' The member list is loaded before the events grid is filled.
        LoadArrayFromPage("/GetActiveMembers.asp?", myMemberList)


        'This will load only the current event
        FillEventsGrid()

        ' The local copy's path uses the league name with spaces removed, so "Fall League" becomes
        ' "FallLeague\Datafiles\TeeTimes.html" under sWriteToPath.
        If bLocalVersion Then
            WebBrowser1.Navigate(sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\TeeTimes.html")
            WaitForPageLoad(10)
        Else
            ' The number from GetRandomNumber is appended as a query string, so the URL differs
            ' between loads and a cached copy of the tee sheet is less likely to be shown.
            Dim j As Integer = GetRandomNumber(1, 1000)
            'Disaster Recovery
            Dim sUploadFileContents As String
            ' When the tee sheet can't be reached, a placeholder page with "Tee Sheet not yet
            ' created" is uploaded; the check at the end of the load looks for that text.
            If Not IsConnectionAvailable(sWebsitePath & "/Datafiles/TeeTimes.html") Then
                sUploadFileContents = CreateDummyHTMLText("Tee Sheet not yet created")
                BufferUploadTextToFile("DataFiles/TeeTimes.html", sUploadFileContents, True)
            End If

            ' The setting stores the URL without the random query string.
            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"

            WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html" & "?" & j)
            WaitForPageLoad(10)
        End If
        ' sCurrentDocument records which page the browser shows; it is changed to "TeeTimeDummy"
        ' when the placeholder was loaded.
        sCurrentDocument = "TeeTimes"

        ToolStripButton4.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        ToolStripButton9.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText


        ' The zoom percentage fits a 900-pixel-wide page to the browser, so a width of 1350 gives
        ' 150.
        InitialZoom = WebBrowser1.Width / 900 * 100
        PerformZoom(InitialZoom)

        'Admin Required Message
        AdminMsg.Text = myEventData.AdminNote

        ' ResetColumnsAndRows checks bFormLoaded before it prompts for saved data or applies the
        ' play order, so neither happens until this point.
        bFormLoaded = True

        Application.DoEvents()

        ' Hide the currently unused grid
        If DataGridView1.RowCount = 0 Then
            ' When the events grid is empty, the pool grid takes the posting grid's width and its
            ' label lines up with it.
            DataGridView5.Width = DataGridView4.Width
            Label10.Left = DataGridView5.Left
        End If

        ' A stored distance of 0 means none was saved, so the default of 475 is used. Both the
        ' default and the stored value are applied only when the main form is wider than 500.
        If My.Settings.VersaSplitter1Distance = 0 Then
            If frmMain.Width > 500 Then
                SplitContainer1.SplitterDistance = 475
            End If
        Else
            If frmMain.Width > 500 Then
                SplitContainer1.SplitterDistance = My.Settings.VersaSplitter1Distance()
            End If
        End If

        If My.Settings.VersaSplitter2Distance = 0 Then
            If frmMain.Width > 500 Then
                ' The default distance leaves 50 pixels below the pool grid's height.
                SplitContainer2.SplitterDistance = DataGridView5.Height + 50
            End If
        Else
            If frmMain.Width > 500 Then
                SplitContainer2.SplitterDistance = My.Settings.VersaSplitter2Distance()
            End If
        End If

        ' This splitter is sized by the main form's height rather than its width.
        If My.Settings.VersaSplitter3Distance = 0 Then
            If frmMain.Height > 500 Then
                SplitContainer3.SplitterDistance = 360
            End If
        Else
            If frmMain.Height > 500 Then
                SplitContainer3.SplitterDistance = My.Settings.VersaSplitter3Distance()
            End If

        End If

        Me.Visible = True

        ' The placeholder text marks the tee sheet as a dummy, which keeps the play-order box
        ' unchecked below.
        If WebBrowser1.DocumentText.Contains(" not yet created") Then
            sCurrentDocument = "TeeTimeDummy"
        End If

        'This displays only the current event. This causes the grid to not show the finished green. This needs more page wait time.
        If DataGridView1.CurrentCell Is Nothing = False And sCurrentDocument <> "TeeTimeDummy" Then
            chkPlayingOrder.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Blocks the caller while pumping messages until the browser reports a complete document or
    ''' more than iSecs seconds pass. The handler is attached on each call and detached on
    ''' completion, timeout or error. After a successful wait pageready ends at 0; after a timeout
    ''' or error it ends at 2.
    ''' </summary>
    Public Sub WaitForPageLoad(Optional ByVal iSecs As Integer = 10)

        Try
            pageready = 0
            StartTime = Date.Now
            AddHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
            ' DoEvents lets DocumentCompleted run on this UI thread while the loop waits.
            While pageready < 1
                Application.DoEvents()
                NowTime = Date.Now
                ' With iSecs = 10, the loop gives up once more than 10 seconds have passed since
                ' StartTime.
                If NowTime.Subtract(StartTime).TotalSeconds > iSecs Then
                    pageready = 2
                    RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
                    Exit Sub
                End If
            End While
            ' A completed wait leaves pageready at 1, which is reset to 0 here; a value of 2 is
            ' kept.
            If pageready < 2 Then pageready = 0
        Catch ex As Exception
            pageready = 2
            RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
            Dim MyErrorLogger As New ErrorLogger
            MyErrorLogger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' The flag is set only when ReadyState is Complete; DocumentCompleted events raised before
    ''' then leave the handler attached.
    ''' </summary>
    Private Sub PageWaiter(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
        If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then
            ' A timeout value of 2 is never overwritten with 1.
            If pageready < 2 Then pageready = 1
            RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter
        End If
    End Sub

    ''' <summary>
    ''' bGrid5 decides whether the pool summary grid DataGridView5 is cleared and given columns
    ''' again. DataGridView4 ends with 13 columns in this order: member number, last, first, tee,
    ''' status, course, score, then six pool columns.
    ''' </summary>
    Public Function ResetColumnsAndRows(ByVal bGrid5 As Boolean) As Integer
        '   Grid4 is the "Posting Grid" and 6 is the "PoolGrid" to the right
        Try
            myMasterList.Clear()
            DataGridView4.Visible = True

            ' index is being used in a loop as a local var
            Dim index As Integer
            Dim col As DataGridViewTextBoxColumn

            bLoadingSavedData = False

            'Reset the rows and columns. Clear out existing
            If DataGridView4.RowCount > 0 Then DataGridView4.Rows.Clear()
            If bGrid5 Then
                If DataGridView5.RowCount > 0 Then DataGridView5.Rows.Clear()
            End If
            ' Rows are cleared before columns, and both are skipped when already empty.
            If DataGridView4.ColumnCount > 0 Then DataGridView4.Columns.Clear()
            If bGrid5 Then
                If DataGridView5.ColumnCount > 0 Then DataGridView5.Columns.Clear()
            End If

            DataGridView4.ColumnHeadersHeight = 40
            DataGridView4.AllowUserToAddRows = False          ' this prevents an empty row displaying at bottom
            DataGridView4.AllowUserToOrderColumns = False
            DataGridView5.ColumnHeadersHeight = 40

            ' Seven slots are declared, but the pool loop fills only indexes 0 to 5.
            Dim TextCol(6) As DataGridViewTextBoxColumn


            index = 0

            col = New DataGridViewTextBoxColumn
            col.HeaderText = "Mem #"
            col.Name = "MemberNumber"
            col.Width = 50
            col.Visible = False
            col.ReadOnly = True
            DataGridView4.Columns.Add(col)

            col = New DataGridViewTextBoxColumn
            col.HeaderText = "Last"
            col.Name = "LastName"
            col.Width = 65
            col.ReadOnly = True
            DataGridView4.Columns.Add(col)

            col = New DataGridViewTextBoxColumn
            col.HeaderText = "First"
            col.Name = "FirstName"
            col.Width = 55
            col.ReadOnly = True
            DataGridView4.Columns.Add(col)

            Dim TeesCol As New DataGridViewComboBoxColumn
            TeesCol.HeaderText = "Tee"
            TeesCol.Width = 60
            TeesCol.Name = "Tee"
            TeesCol.ReadOnly = False
            TeesCol.DefaultCellStyle.Tag = "editable"

            TeesCol.DropDownWidth = 100

            Dim temp As String()
            ' Each listCurrentTees entry is split on commas and its fourth field, trimmed, becomes
            ' a tee choice; an entry with fewer than four fields throws into the Catch.
            For i As Integer = 0 To listCurrentTees.Count - 1
                temp = listCurrentTees(i).Split(CType(",", Char))
                TeesCol.Items.Add(Trim$(temp(3)))
            Next

            DataGridView4.Columns.Add(TeesCol)

            Dim StatusCol As New DataGridViewComboBoxColumn
            StatusCol.HeaderText = "Status"
            StatusCol.Name = "Status"
            StatusCol.Width = 55
            StatusCol.ReadOnly = False
            StatusCol.DefaultCellStyle.Tag = "editable"

            StatusCol.Items.Add("Yes")
            StatusCol.Items.Add("No")
            StatusCol.Items.Add("Early")
            StatusCol.Items.Add("Late")

            DataGridView4.Columns.Add(StatusCol)

            col = New DataGridViewTextBoxColumn
            col.HeaderText = "Course"
            col.Name = "Course"
            col.Width = 45
            col.ReadOnly = True
            col.Visible = False
            DataGridView4.Columns.Add(col)

            'CREATE THE SCORE/POINT COLUMN
            Dim Scores As New DataGridViewComboBoxColumn
            Scores.Width = 45
            Scores.MaxDropDownItems = 40

            ' Match play lists "0" followed by 25–100 for nine holes (77 items) or 55–200 (147
            ' items). Other league types list points 0–40 (41 items) or 0–80 (81 items) under a
            ' "Points" header.
            If myEventData.LeagueType = eLeagueType.eMatchPlay Then
                Scores.Items.Add("0")       'Forfeit
                If myEventData.NineHoleLeague = True Then
                    For index = 25 To 100
                        Scores.Items.Add(CStr(index))
                    Next
                Else
                    For index = 55 To 200
                        Scores.Items.Add(CStr(index))
                    Next
                End If
                Scores.Name = "Score"
                Scores.HeaderText = "Score"
            Else
                If myEventData.NineHoleLeague = True Then
                    For index = 0 To 40
                        Scores.Items.Add(CStr(index))
                    Next
                Else 'the expected situation
                    For index = 0 To 80
                        Scores.Items.Add(CStr(index))
                    Next
                End If
                Scores.Name = "Score"
                Scores.HeaderText = "Points"
            End If
            Scores.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
            Scores.DefaultCellStyle.Tag = "editable"
            DataGridView4.Columns.Add(Scores)

            DataGridView5.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            If bGrid5 Then
                col = New DataGridViewTextBoxColumn
                col.HeaderText = "Pool Name"
                col.Name = "PoolName"
                col.Width = 65
                col.Visible = True
                col.ReadOnly = True
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5.Columns.Add(col)

                col = New DataGridViewTextBoxColumn
                col.HeaderText = "Pool Size"
                col.Name = "PoolSize"
                col.Width = 45
                col.ReadOnly = False
                col.DefaultCellStyle.BackColor = System.Drawing.Color.LightCoral
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5.Columns.Add(col)

                col = New DataGridViewTextBoxColumn
                col.HeaderText = "Posted to Grid"
                col.Name = "Posted"
                col.Width = 45
                col.ReadOnly = True
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5.Columns.Add(col)

                col = New DataGridViewTextBoxColumn
                col.HeaderText = "For Pot"
                col.Name = "ForPot"
                col.Width = 45
                col.ReadOnly = True
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5.Columns.Add(col)
            End If


            ' Six pool columns take their headers from myPools.P(0) to P(5) and are hidden when a
            ' pool is unused; iColAdded grows by one for each column.
            For index = 0 To 5
                TextCol(index) = New DataGridViewTextBoxColumn

                TextCol(index).HeaderText = myPools.P(index).name

                Dim bPoolIsUsed As Boolean = myPools.P(index).used

                ' Default Cell Style Foreground Color and Format are controlled from frmPools
                TextCol(index).Width = 45
                iColAdded += 1
                If bPoolIsUsed Then
                    TextCol(index).Visible = True
                Else
                    TextCol(index).Visible = False
                End If
                TextCol(index).DefaultCellStyle.Tag = "editable"
                DataGridView4.Columns.Add(TextCol(index))
            Next

            With myEventData
                Dim int1 As Integer = 7
                Dim r As Integer
                r = 0

                Application.DoEvents()

                ' int1 stays -1 unless the prompt is shown, so the rows are built below unless the
                ' answer is 6.
                int1 = -1

                ' The prompt appears at most once, and never on the first build, because
                ' bGrisIsLoaded is set only at the end of this method.
                If bGrisIsLoaded And bFormLoaded And myEventData.DataIsSaved = True And bSavedDataMessageHasBeenShown = False Then
                    Me.Visible = True
                    DataGridView4.Visible = False
                    Application.DoEvents()
                    ddSavedData.Enabled = True
                    int1 = MB("You have Saved Posting Data. Do you want to Import that Data?", 4, "Use Saved Data")
                    bSavedDataMessageHasBeenShown = True
                    DataGridView4.Visible = True
                End If

                ' An answer of 6 runs the Import menu item instead of building rows here.
                If int1 = 6 Then
                    ImportToolStripMenuItem.PerformClick()
                Else

                    'Put Tee Times on left side
                    Dim myPlayers As New ArrayList

                    If bGrid5 Then
                        ReadPoolsToDataGrid(DataGridView5)
                    End If

                    Dim sGridText As String
                    ' The saved play order is used only when the box is checked and the event's
                    ' next date equals the future event's short date string. The future event's
                    ' SavedOrder replaces sSavedOrder only when future events are in use and the
                    ' event has an ID.
                    If bFormLoaded And chkPlayingOrder.Checked And myEventData.NextDate = myFutureEvent.EventDate.ToShortDateString Then
                        If myEventData.UseFutureEvents = True And myFutureEvent.ID > -1 Then
                            sSavedOrder = myFutureEvent.SavedOrder
                        End If

                        If sSavedOrder <> "" Then
                            sGridText = sSavedOrder
                            r = ReadMemoToDataGrid(sGridText, DataGridView4)
                        Else
                            Dim myPopup = New PopupMessage("Pro Note", "Cannot Sort Grid in Play Order. No Saved Order Exists until Tee Times have been Generated and Sent to the Web Site..", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                        End If
                    End If

                    ' r stays 0 when no saved order was read. In that case, with exactly one event
                    ' row selected, r starts at the current row count, and the guest count is then
                    ' added.
                    If r = 0 Then
                        If DataGridView1.SelectedRows.Count = 1 Then
                            r = DataGridView4.Rows.Count
                        End If
                        r += AddGuestsToGrid()
                    End If

                    Dim q, s As Integer
                    ' Each row's columns from index 6 on, the score and the six pool columns, are
                    ' set to "0".
                    For q = 0 To DataGridView4.Rows.Count - 1    'v = 7 is the first "pool" column
                        For s = 6 To DataGridView4.Columns.Count - 1
                            DataGridView4.Rows(q).Cells(s).Value = "0"
                        Next
                    Next
                End If
            End With

            Dim strTee As String
            Dim bgColor As Color

            ' Rows are coloured by tee name: "Red" gives Salmon, and an empty or unknown name
            ' gives LightGray. This also runs after an import.
            For index = 0 To DataGridView4.Rows.Count - 1
                strTee = CStr(DataGridView4.Rows(index).Cells("Tee").Value)
                Select Case strTee
                    Case "Blue"
                        bgColor = Color.LightBlue
                    Case "White"
                        bgColor = Color.White
                    Case "Gold"
                        bgColor = Color.Gold
                    Case "Green"
                        bgColor = Color.LightGreen
                    Case "Red"
                        bgColor = Color.Salmon
                    Case "Silver"
                        bgColor = Color.Silver
                    Case Else
                        bgColor = Color.LightGray
                End Select
                DataGridView4.Rows(index).DefaultCellStyle.BackColor = bgColor
            Next

            DataGridView4.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            ' Marks the grid as unchanged and loaded; the loaded flag is what allows the
            ' saved-data prompt on later calls.
            bDataHasChanged = False
            bGrisIsLoaded = True
            Application.DoEvents()

        Catch ex As Exception
            Using New WaitCursor
            End Using
            ' Errors are logged and the form is left with whatever columns and rows were built
            ' before the failure.
            Dim MyErrorLogger As New ErrorLogger
            MyErrorLogger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of guest rows appended to DataGridView4, or 0 when nothing matched or the
    ''' fetch failed before any row was added.
    ''' </summary>
    Private Function AddGuestsToGrid() As Integer
        Try
            AddGuestsToGrid = 0

            ' The course value defaults to "1" when no course is selected; otherwise it is the
            ' selected CourseInfo ID.
            Dim sValue As String = "1"
            Dim AddMe(12) As String

            If cmbCourses.SelectedIndex >= 0 Then
                Dim selectedUnit As CourseInfo = CType(cmbCourses.SelectedItem, CourseInfo)
                Dim strCourse As String = selectedUnit.Name
                sValue = CStr(selectedUnit.ID)
            End If

            '   Add Guests
            Dim myGuestlist As New ArrayList
            Dim iCount As Integer

            ' Guests are fetched by event ID when future events are in use, or else by the round
            ' date written as year-month-day with hyphens.
            If myEventData.UseFutureEvents Then
                iCount = LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & myFutureEvent.ID.ToString, myGuestlist)
            Else
                iCount = LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), myGuestlist)
            End If


            If iCount > 0 Then

                Dim MyStrArray() As String = CType(myGuestlist.ToArray(GetType(String)), String())
                Dim TempGuest As String()

                For z = 0 To MyStrArray.Length - 1
                    ' Each record is pipe-delimited. It is used only when it has exactly nine
                    ' fields and the trimmed ninth field equals the current future event's ID,
                    ' whichever page supplied it.
                    TempGuest = MyStrArray(z).Split("|")
                    UBound(TempGuest)

                    If UBound(TempGuest) = 8 AndAlso Trim(TempGuest(8)) = myFutureEvent.ID.ToString Then
                        ' The 13 values fill the grid's 13 columns by position: fields 2, 1 and 5
                        ' give the names and the tee, and each guest's status is "Yes".
                        AddMe(0) = "0"              ' MembershipNumber
                        AddMe(1) = TempGuest(2)     ' FirstName
                        AddMe(2) = TempGuest(1)     ' LastName
                        AddMe(3) = TempGuest(5)     ' Tee
                        AddMe(4) = "Yes"            ' Status
                        AddMe(5) = sValue           ' Course
                        ' The score and six pool cells start at "0", the same as the reset loop in
                        ' ResetColumnsAndRows.
                        AddMe(6) = CStr(0)
                        AddMe(7) = CStr(0)
                        AddMe(8) = CStr(0)
                        AddMe(9) = CStr(0)
                        AddMe(10) = CStr(0)
                        AddMe(11) = CStr(0)
                        AddMe(12) = CStr(0)
                        DataGridView4.Rows.Add(AddMe)
                        AddGuestsToGrid += 1
                    End If

                Next
            End If

        Catch ex As Exception
            ' Failures are shown in a message box rather than written to the error log, and the
            ' count of rows already added is returned.
            MB("The process failed: {0}.", ex.ToString())
        End Try

    End Function

End Class
