' Builds a tee sheet by hand. DataGridView1 holds the players available for a round, loaded from a
' roster page, a saved roster string or an imported future event plus its guests. DataGridView2
' holds numbered tee-time blocks shaped by the group size and the match and four-ball options. Add
' and Remove move one player at a time between the grids, while myMasterList keeps a
' pipe-delimited copy of every loaded player for handicap and tee lookups. When the sheet is full,
' ToolStripButton1 (one sheet) or the flight buttons (several events appended into sHTML) turn the
' slots into tee-time HTML for the main form. ResetGrid1 must precede ConfigureDataGrid2, because
' slot counts come from DataGridView1's row count.
#Region "Imports"
Imports System.Data.OleDb
Imports GarraRo.ReportRoutines
Imports GarraRo.GALVOVIOVariables
Imports GarraRo.UpdateDataBaseFunctions

#End Region

Public Class FrmCreatePairings
    ''' <summary>
    ''' Players per tee time, 2, 3 or 4, set by the radio buttons. ConfigureDataGrid2 divides the
    ''' roster count by it to size the sheet and uses it to pick the row layout of each tee-time
    ''' block.
    ''' </summary>
    Dim iMatchSize As Integer = 4
    ''' <summary>
    ''' Mirrors CheckBox1. When True, ConfigureDataGrid2 inserts salmon 'Versus' rows between the
    ''' sides of each pair or foursome block.
    ''' </summary>
    Dim bMatches As Boolean
    ''' <summary>
    ''' Mirrors CheckBox2 and only changes size-4 blocks. With it and Matches both on, one Versus
    ''' row splits the four slots two against two; with Matches alone, two Versus rows split them
    ''' into two one-against-one pairings.
    ''' </summary>
    Dim b4Ball As Boolean
    ''' <summary>
    ''' Splitting the four commas yields five empty strings, the template for a blank sheet row.
    ''' Only the first five of DataGridView2's cells get values from it, and the rest start empty.
    ''' </summary>
    Dim sBlank As String = ",,,,"
    ''' <summary>
    ''' Set True only at the end of the Load handler. Until then, CmbAdd changes and the automatic
    ''' row selection at the end of FillEventsGrid are ignored.
    ''' </summary>
    Dim bIsLoaded As Boolean = False
    Private CI As CourseInfo
    ''' <summary>
    ''' While True, ConfigureDataGrid2 does nothing. SetUpDialog raises it so the grid rebuilds
    ''' triggered by its own radio and check-box changes are skipped, then lowers it for one final
    ''' build. If SetUpDialog throws before lowering it, it stays True and DataGridView2 is not
    ''' rebuilt until SetUpDialog completes.
    ''' </summary>
    Private bZeroDone As Boolean = False
    ''' <summary>
    ''' One pipe-delimited string per loaded player, in DataGridView1 column order:
    ''' MN|Last|First|Hdcp|Tee|Status|PersonalHdcp. Unlike DataGridView1, it keeps players after
    ''' they are moved onto the sheet, so tee-time creation can still look up every player's
    ''' handicap and tee.
    ''' </summary>
    Private myMasterList As New ArrayList
    ''' <summary>
    ''' Chooses ResetGrid1's roster source when future events are off. True reads
    ''' myEventData.RosterStatus; False fetches the playing-status page. ToolStripButton5 sets it
    ''' and ToolStripButton2 clears it.
    ''' </summary>
    Private bPreviousData As Boolean = False
    ''' <summary>
    ''' True while ImportFutureEvent runs. Setting cmbNumOfTimes.Text there then does not run a
    ''' ResetGrid1 that would call back into the import.
    ''' </summary>
    Private bImportingFutureEvent As Boolean = False
    Private iColorVal1 As Color
    Private iColorVal2 As Color = Color.Violet
    Private bEventComboSet As Boolean = False
    ''' <summary>
    ''' Row of DataGridView3 that FillEventsGrid reselects after refilling. A value of -1, set on
    ''' every Enter, means the first row.
    ''' </summary>
    Private iIndex As Integer
    Private bFillingGrid As Boolean
    Private bOKToContinueWithCreatingTeTimes As Boolean = False
    ''' <summary>
    ''' HTML of the flights created so far when more than one flight is in use. Empty means no
    ''' flight has been added yet, and that decides which flight buttons are enabled. BtnSend hands
    ''' the text on and empties it.
    ''' </summary>
    Private sHTML As String = ""
    ''' <summary>
    ''' Number of flights added to sHTML. CreateMultipleEvents resets it to 1 on the first flight
    ''' and offers to send once it equals myFlights.qty.
    ''' </summary>
    Private iFlightCount As Integer = 1
    ''' <summary>
    ''' Limits the not-enough-tee-times warning to one showing. It is reset only on Load.
    ''' </summary>
    Private bNotEnoughDisplayed As Boolean


    ''' <summary>
    ''' A radio change raises CheckedChanged twice: once for the button losing the check and once
    ''' for the one gaining it. The outer test runs the rebuild only for the button gaining it. Size
    ''' 2 allows only Matches, size 3 disables both options, size 4 allows both, and every choice
    ''' clears the four-ball box.
    ''' </summary>
    Private Sub Options_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            If RadioButton1.Checked Then
                iMatchSize = 2
                CheckBox1.Enabled = True
                CheckBox2.Checked = False
                CheckBox2.Enabled = False
                ResetGrid1()
                ConfigureDataGrid2()
            ElseIf RadioButton2.Checked Then
                iMatchSize = 3
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox2.Checked = False
                CheckBox2.Enabled = False
                ResetGrid1()
                ConfigureDataGrid2()
            ElseIf RadioButton3.Checked Then
                iMatchSize = 4
                CheckBox1.Enabled = True
                CheckBox2.Enabled = True
                CheckBox2.Checked = False
                ResetGrid1()
                ConfigureDataGrid2()
            End If
        End If

        ' Runs on both events of a change and persists whichever size is now checked. While
        ' SetUpDialog has all three buttons cleared, nothing is written.
        If RadioButton1.Checked Then
            WriteIniSetting("2", sIniFileName, "Settings", "TeeGroupSize")
        ElseIf RadioButton2.Checked Then
            WriteIniSetting("3", sIniFileName, "Settings", "TeeGroupSize")
        ElseIf RadioButton3.Checked Then
            WriteIniSetting("4", sIniFileName, "Settings", "TeeGroupSize")
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView2 as empty tee-time blocks for the players now in DataGridView1. The
    ''' block count comes from the roster size and iMatchSize, is capped by cmbNumOfTimes, then
    ''' raised by CmbAdd. Each block is a green 'Time n' row followed by player slots, with salmon
    ''' 'Versus' rows when matches are on. BtnAdd and BtnRemove use those colors to refuse marker
    ''' rows; FindNextOpenRow uses the marker text.
    ''' </summary>
    Private Sub ConfigureDataGrid2()
        Try
            ' Old rows and columns go first, so every call starts from an empty grid, even when no
            ' blocks end up being built.
            If DataGridView2.ColumnCount > 0 Then
                Me.DataGridView2.Rows.Clear()
                Me.DataGridView2.Columns.Clear()
            End If
            Dim iRows As Integer = 0
            If Not bZeroDone Then
                Dim myChars As String()
                Dim iMyRows As Integer = 0
                If DataGridView1.RowCount > 0 Then
                    If iMatchSize = 4 Then
                        ' CInt rounds the quotient to the nearest whole number. For foursomes, 9
                        ' players give (9 + 1.9) / 4 = 2.725, so 3 times; 8 give 2.475, so 2; 6
                        ' give 1.975, so 2.
                        iRows = CInt((DataGridView1.RowCount + 1.9) / iMatchSize)
                    Else
                        ' Pairs and threesomes add 0.9 before dividing. At size 3, 7 players give
                        ' 7.9 / 3 = 2.63, so 3 times, and 6 give 2.3, so 2. In pairs, 5 players
                        ' give 2.95, so 3 times.
                        iRows = CInt((DataGridView1.RowCount + 0.9) / iMatchSize)
                    End If
                End If

                ' The count is capped at the chosen number of tee times. Once bNotEnoughDisplayed
                ' is set, this whole check, cap included, is skipped until the next Load.
                If cmbNumOfTimes.Items.Count > 0 And cmbNumOfTimes.Text <> "" And bNotEnoughDisplayed = False Then
                    If iRows > CInt(cmbNumOfTimes.Text.ToString) Then
                        bNotEnoughDisplayed = True
                        iRows = CInt(cmbNumOfTimes.Text.ToString)
                        MB("There are not enough tee times to accommodate the number of participants at the current match size. Please adjust either the match size or the number of tee times", False, 0)
                    End If
                End If

                ' With no blocks to build, the grid is left without columns and focus moves to the
                ' tee-time count. A prompt appears only when there are players but the count is
                ' zero.
                If iRows > 0 Then
                    Dim tbTB As New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "Time"
                    tbTB.Name = "Time"
                    tbTB.Width = 40
                    tbTB.Visible = True
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "Last"
                    tbTB.Name = "LastName"
                    tbTB.Width = 60
                    tbTB.Visible = True
                    tbTB.ReadOnly = True
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "First"
                    tbTB.Name = "FirstName"
                    tbTB.Width = 50
                    tbTB.Visible = True
                    tbTB.ReadOnly = True
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "Hdcp"
                    tbTB.Name = "Hdcp"
                    tbTB.Width = 40
                    tbTB.Visible = True
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "Status"
                    tbTB.Name = "Status"
                    tbTB.Width = 40
                    tbTB.Visible = False
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "MN"
                    tbTB.Name = "MemberNumber"
                    tbTB.Width = 40
                    tbTB.Visible = False
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "Tee"
                    tbTB.Name = "Tee"
                    tbTB.Width = 40
                    tbTB.Visible = False
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    tbTB = New DataGridViewTextBoxColumn()
                    tbTB.HeaderText = "PersonalHdcp"
                    tbTB.Name = "PersonalHdcp"
                    tbTB.Width = 40
                    tbTB.Visible = False
                    tbTB.ReadOnly = True
                    tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView2.Columns.Add(tbTB)

                    ' CmbAdd adds its extra tee times after the cap, so the sheet can hold more
                    ' blocks than cmbNumOfTimes.
                    If CmbAdd.Text <> "" Then
                        iRows = iRows + CInt(CmbAdd.Text)
                    End If

                    Dim iX As Integer = 0
                    If iMatchSize > 0 Then
                        ' Rows.Add copies the array's values into the new row. That is why myChars
                        ' can be set to 'Versus' after being added, or added several times,
                        ' without altering rows already in the grid.
                        Select Case iMatchSize
                            ' Pair block: the 'Time n' row, two player slots, and a Versus row
                            ' between them when matches are on.
                            Case 2
                                For iX = 1 To iRows
                                    myChars = sBlank.Split(","c)
                                    myChars(0) = "Time " & iX
                                    DataGridView2.Rows.Add(myChars)
                                    myChars = sBlank.Split(","c)
                                    DataGridView2.Rows.Add(myChars)
                                    If bMatches Then
                                        myChars(0) = "Versus"
                                        DataGridView2.Rows.Add(myChars)
                                    End If
                                    myChars = sBlank.Split(","c)
                                    DataGridView2.Rows.Add(myChars)
                                Next
                            ' Threesome block: the 'Time n' row and three player slots. Matches
                            ' never apply here, because size 3 clears and disables both options.
                            Case 3
                                For iX = 1 To iRows
                                    myChars = sBlank.Split(","c)
                                    myChars(0) = "Time " & iX
                                    DataGridView2.Rows.Add(myChars)
                                    myChars = sBlank.Split(","c)
                                    DataGridView2.Rows.Add(myChars)
                                    DataGridView2.Rows.Add(myChars)
                                    DataGridView2.Rows.Add(myChars)
                                Next
                            ' Foursome block. With neither option, it is the Time row and four
                            ' slots. Matches alone give slot, Versus, slot, slot, Versus, slot.
                            ' Four-ball with matches gives slot, slot, Versus, slot, slot.
                            Case 4
                                For iX = 1 To iRows
                                    myChars = sBlank.Split(","c)
                                    myChars(0) = "Time " & iX
                                    DataGridView2.Rows.Add(myChars)
                                    myChars = sBlank.Split(","c)
                                    DataGridView2.Rows.Add(myChars)
                                    If b4Ball Then
                                        DataGridView2.Rows.Add(myChars)
                                    End If
                                    If bMatches Then
                                        myChars(0) = "Versus"
                                        DataGridView2.Rows.Add(myChars)
                                    End If
                                    myChars = sBlank.Split(","c)
                                    DataGridView2.Rows.Add(myChars)
                                    If b4Ball Then
                                        myChars = sBlank.Split(","c)
                                        DataGridView2.Rows.Add(myChars)
                                    Else
                                        myChars = sBlank.Split(","c)
                                        DataGridView2.Rows.Add(myChars)
                                        If bMatches Then
                                            myChars(0) = "Versus"
                                            DataGridView2.Rows.Add(myChars)
                                        End If
                                        myChars = sBlank.Split(","c)
                                        DataGridView2.Rows.Add(myChars)
                                    End If
                                Next
                        End Select

                    End If

                    If DataGridView2.Rows.Count > 0 Then
                        ' Keeps the default back color of a plain cell, read from the first row.
                        iColorVal1 = DataGridView2.Rows(0).Cells(1).Style.BackColor
                    End If
                    ' The handicap column is relabeled for Slope and Quota leagues, as in
                    ' ResetGrid1.
                    If myEventData.LeagueType = LeagueTypes.Slope Then
                        Me.DataGridView2.Columns("Hdcp").HeaderText = "Slope"
                    End If
                    If myEventData.LeagueType = LeagueTypes.Quota Then
                        Me.DataGridView2.Columns("Hdcp").HeaderText = "Quota"
                    End If

                    DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

                    ' Marker rows are colored by the text of their first cell: 'Time' rows green,
                    ' 'Versus' rows salmon. These colors are what keep players off marker rows.
                    iMyRows = DataGridView2.Rows.Count - 1
                    For iX = 0 To iMyRows
                        If Mid(DataGridView2.Rows(iX).Cells(0).Value, 1, 4) = "Time" Then
                            DataGridView2.Rows(iX).DefaultCellStyle.BackColor = Color.LightGreen
                        ElseIf Mid(DataGridView2.Rows(iX).Cells(0).Value, 1, 6) = "Versus" Then
                            DataGridView2.Rows(iX).DefaultCellStyle.BackColor = Color.Salmon
                        End If
                    Next

                    ' Moves the current cell to the first empty player slot, so the next Add lands
                    ' there.
                    FindNextOpenRow()
                Else
                    cmbNumOfTimes.Focus()
                    If cmbNumOfTimes.Text <> "" Then
                        If DataGridView1.RowCount > 0 And CInt(cmbNumOfTimes.Text) = 0 Then
                            MB("There are no Tee Times. Please set this Number!", 1, "No Tee Times")
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any failure, such as non-numeric text in cmbNumOfTimes or CmbAdd, is logged, and the
            ' grid is left as far as it was built.
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Each time the form is entered, it is hidden, set up again from the saved options and event
    ''' data, and its event list and grid reloaded, then shown again. When a future event is already
    ''' chosen and VersaTab is not used, its entry is selected in the toolbar combo. That raises the
    ''' combo's handler, which imports the event.
    ''' </summary>
    Private Sub FrmCreatePairings_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.Visible = False
        System.Windows.Forms.Application.DoEvents()
        SetUpDialog()
        bEventComboSet = False
        FillEventsCombo()
        iIndex = -1  'reset index
        If myEventData.UseFutureEvents Then 'sql server version
            FillEventsGrid()
        End If
        ' The loop does not stop at a match, so if IDs repeat, the last matching entry is
        ' selected.
        If myFutureEvent.ID > -1 And Not bUseVersaTab Then
            For i = 0 To Me.ToolStripComboBox1.Items.Count - 1
                If DirectCast(ToolStripComboBox1.Items(i), EventInfo).ID = myFutureEvent.ID Then
                    ToolStripComboBox1.SelectedIndex = i
                End If
            Next
        End If
        Me.Visible = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub FrmCreatePairings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves Minimized as this form's stored window state when it closes.
        My.Settings.frmCreatePairingsState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Resets every control to the saved options and current event data, then builds both grids.
    ''' The radio and check boxes are changed with bZeroDone raised, so their handlers only rebuild
    ''' DataGridView1 and persist settings. DataGridView2 is built once at the end.
    ''' </summary>
    Private Sub SetUpDialog()

        Try
            cboFlights.Text = myFlights.qty
            ' Centers the labels and the flights combo over DataGridView3: left = grid left +
            ' (grid width - control width) / 2. A 100-wide label over a 300-wide grid at x = 10
            ' lands at x = 110.
            Label8.Left = (DataGridView3.Left + ((DataGridView3.Width - Label8.Width) / 2))
            Label9.Left = (DataGridView3.Left + ((DataGridView3.Width - Label9.Width) / 2))
            cboFlights.Left = (DataGridView3.Left + ((DataGridView3.Width - cboFlights.Width) / 2))
            bZeroDone = True
            ToolStripButton1.Enabled = False
            ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            ' Read before the boxes are cleared: their handlers write the cleared state back.
            Dim sMatches As String = GetIniSetting("False", sIniFileName, "Settings", "Matches")
            Dim s4Ball As String = GetIniSetting("False", sIniFileName, "Settings", "4Ball")
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
            CheckBox2.Checked = False
            CheckBox2.Enabled = False
            '************Get Size of Tee Time Groupings last used
            ' Cleared first, so the radio set below raises its CheckedChanged even when it was
            ' already checked, and Options_CheckedChanged enables the boxes for that size.
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            ' A saved size other than 2, 3 or 4 leaves all three buttons unchecked and iMatchSize
            ' at its previous value. Non-numeric text throws and is logged.
            Select Case CInt(GetIniSetting("4", sIniFileName, "Settings", "TeeGroupSize"))
                Case 2
                    If RadioButton1 IsNot Nothing Then
                        RadioButton1.Checked = True
                    End If
                Case 3
                    If RadioButton2 IsNot Nothing Then
                        RadioButton2.Checked = True
                    End If
                Case 4
                    If RadioButton3 IsNot Nothing Then
                        RadioButton3.Checked = True
                    End If
            End Select
            ' Restoring the boxes raises their handlers, which write the values back and rebuild
            ' DataGridView1. A saved four-ball of True also forces Matches on.
            CheckBox1.Checked = CBool(sMatches)
            CheckBox2.Checked = CBool(s4Ball)

            Call UpdateCourses(Me.cmbCourses, Me.cmbCourses.Text)
            DateTimePicker1.CustomFormat = "MM/dd/yyyy"
            ' Both pickers parse stored strings. A parse failure ends setup in the catch block,
            ' before bZeroDone is lowered.
            DateTimePicker1.Value = DateTime.Parse(myEventData.NextDate)
            DateTimePicker2.Format = DateTimePickerFormat.Custom
            DateTimePicker2.CustomFormat = "h:mm tt"
            DateTimePicker2.Value = DateTime.Parse(myEventData.FirstTime)
            Me.cmbCourses.Text = myEventData.NextCourseName
            ' More than one flight shows the three flight buttons and disables ToolStrip1; a
            ' single flight does the reverse.
            If myFlights.qty > 1 Then
                btnAppend.Visible = True
                btnSend.Visible = True
                btnCreate1.Visible = True
                ToolStrip1.Enabled = False
                Label8.Visible = True
            Else
                btnAppend.Visible = False
                btnSend.Visible = False
                btnCreate1.Visible = False
                ToolStrip1.Enabled = True
                Label8.Visible = False
            End If
            ' DataGridView3, both labels and the flights combo appear only when future events are
            ' used. This overrides the Label8 setting above.
            If myEventData.UseFutureEvents Then
                DataGridView3.Visible = True
                Label8.Visible = True
                Label9.Visible = True
                cboFlights.Visible = True
            Else
                DataGridView3.Visible = False
                Label8.Visible = False
                Label9.Visible = False
                cboFlights.Visible = False
            End If
            ' ResetGrid1 runs before bZeroDone is lowered and ConfigureDataGrid2 is called,
            ' because the slot count is taken from DataGridView1's row count.
            ResetGrid1()
            bZeroDone = False
            ConfigureDataGrid2()
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    '2) Help system
    Private Sub FrmCreatePairings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the pairings topic of the help file in the program's start-up folder, then marks
        ' the request handled so no other help is shown.
        Dim sCorrectPath As String = Application.StartupPath & "\GALVOVIO.chm"
        Help.ShowHelp(Me, sCorrectPath, HelpNavigator.Topic, "GALVOVIO.chm::/pairings.htm")
        hlpevent.Handled = True
    End Sub

    ''' <summary>
    ''' Fills the tee-time, course and flight combos, then runs SetUpDialog with the form hidden and
    ''' a wait cursor on every form. bIsLoaded is set only after setup, so CmbAdd changes made
    ''' during loading are ignored. On error, the form is still made visible.
    ''' </summary>
    Private Sub FrmCreatePairings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            bNotEnoughDisplayed = False
            Me.Visible = False
            Me.AutoSize = True
            System.Windows.Forms.Application.DoEvents()

            Using _WaitCursor As New WaitCursor
                _WaitCursor.SetCursorAllForms(Cursors.WaitCursor)

                If cmbNumOfTimes.Items.Count > 0 Then
                    cmbNumOfTimes.Items.Clear()
                End If
                Dim iX As Integer = 0
                ' Tee-time counts 1 to 50 are offered. ConfigureDataGrid2 reads the chosen text
                ' back with CInt.
                For iX = 1 To 50
                    cmbNumOfTimes.Items.Add(iX)
                Next

                Dim courses As New ArrayList
                LoadArrayFromPage("/GetCourses.asp?", courses, True)
                Dim courseny As String() = CType(courses.ToArray(GetType(String)), String())

                If cmbCourses.Items.Count > 0 Then
                    cmbCourses.Items.Clear()
                End If
                Dim row As String()
                Dim currCourse As CourseInfo
                iX = 0
                ' Course lines are split on commas. The first two lines are skipped, and only
                ' lines with two or three fields become courses, with field 0 as ID and field 1 as
                ' name. A non-numeric ID throws and ends the load in the catch block.
                For Each Line As String In courseny
                    row = Line.Split(","c)
                    If UBound(row) = 1 And iX > 1 Then
                        currCourse = New CourseInfo
                        currCourse.ID = CInt(row(0))
                        currCourse.Name = row(1)
                        cmbCourses.Items.Add(currCourse)
                    ElseIf UBound(row) = 2 And iX > 1 Then
                        currCourse = New CourseInfo
                        currCourse.ID = CInt(row(0))
                        currCourse.Name = row(1)
                        cmbCourses.Items.Add(currCourse)
                    End If
                    iX += 1
                Next

                If cboFlights.Items.Count > 0 Then
                    cboFlights.Items.Clear()
                End If
                For i = 1 To 50
                    cboFlights.Items.Add(i)
                Next

                ' The tee-time count comes from the selected future event when one is set (ID
                ' above -1), otherwise from the stored event data.
                If myFutureEvent.ID > -1 Then
                    cmbNumOfTimes.Text = myFutureEvent.TeeTimes.ToString
                Else
                    cmbNumOfTimes.Text = myEventData.Times
                End If

                If myFutureEvent.ID > -1 Then
                    bPairingsNeedsRefreshed = True
                End If

                ' The events combo is filled before SetUpDialog, because ResetGrid1 reads its
                ' selected item to decide which roster to import.
                FillEventsCombo()
                Me.BackColor = Color.FromArgb(192, 255, 192)
                SetUpDialog()
                bIsLoaded = True
            End Using
            Me.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            Me.Visible = True
        End Try
    End Sub

    Private Sub FrmCreatePairings_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Re-centers the DataGridView3 labels and flights combo with the same formula as SetUpDialog,
    ''' but only once the main form has loaded.
    ''' </summary>
    Private Sub FrmCreatePairings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If bMainFormIsLoaded Then
            Label8.Left = (DataGridView3.Left + ((DataGridView3.Width - Label8.Width) / 2))
            Label9.Left = (DataGridView3.Left + ((DataGridView3.Width - Label9.Width) / 2))
            cboFlights.Left = (DataGridView3.Left + ((DataGridView3.Width - cboFlights.Width) / 2))
        End If
    End Sub

    ''' <summary>
    ''' Clears DataGridView1 and myMasterList and refills them from one of three sources. Future
    ''' events without VersaTab use the event chosen in the toolbar combo; with VersaTab,
    ''' myFutureEvent. Otherwise the roster string is used, saved or fetched, plus guests. Grid
    ''' columns are 0 MN, 1 LastName, 2 FirstName, 3 Hdcp, 4 Tee, 5 Status, 6 PersonalHdcp. It ends
    ''' sorted by last name with tee-time creation disabled.
    ''' </summary>
    Private Sub ResetGrid1()
        myMasterList.Clear() 'clear this list

        If DataGridView1.ColumnCount > 0 Then
            Me.DataGridView1.Rows.Clear()
            Me.DataGridView1.Columns.Clear()
        End If

        Dim tbTB As New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "MN"
        tbTB.Name = "MN"
        tbTB.Width = 60
        tbTB.Visible = False
        tbTB.ReadOnly = True
        DataGridView1.Columns.Add(tbTB)

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Last"
        tbTB.Name = "LastName"
        tbTB.Width = 60
        tbTB.Visible = True
        tbTB.ReadOnly = True
        DataGridView1.Columns.Add(tbTB)

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "First"
        tbTB.Name = "FirstName"
        tbTB.Width = 50
        tbTB.Visible = True
        tbTB.ReadOnly = True
        DataGridView1.Columns.Add(tbTB)

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Hdcp"
        tbTB.Name = "Hdcp"
        tbTB.Width = 40
        tbTB.Visible = True
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(tbTB)

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Tee"
        tbTB.Name = "Tee"
        tbTB.Width = 60
        tbTB.Visible = False
        tbTB.ReadOnly = True
        DataGridView1.Columns.Add(tbTB)

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Status"
        tbTB.Name = "Status"
        tbTB.Width = 40
        tbTB.Visible = True
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(tbTB)

        'add a next column with value of PersonalHdcp - this will house replaced PersonalHdcp value 
        '(if there is one - in case of multiday league when hdcp cutoff for scoring is whatever) 

        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "PersonalHdcp"
        tbTB.Name = "PersonalHdcp"
        tbTB.Width = 40
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(tbTB)
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

        ' The import paths rebuild myMasterList from the grid with CreateMasterList, and
        ' ImportFutureEvent adds the guests itself. With no selection, the roster stays empty.
        If myEventData.UseFutureEvents And Not bUseVersaTab Then  'future events  
            Dim SelectedItem As New EventInfo
            SelectedItem = DirectCast(ToolStripComboBox1.SelectedItem, EventInfo)
            If Not SelectedItem Is Nothing Then
                ImportFutureEvent(SelectedItem.ID)
                CreateMasterList()
            End If
        ElseIf myEventData.UseFutureEvents And bUseVersaTab Then  'future events  
            If myFutureEvent.ID > -1 Then  'selection made
                ImportFutureEvent(myFutureEvent.ID)
                CreateMasterList()
            End If
        Else
            Dim ray As String()
            Dim teetimes As New ArrayList
            If bPreviousData Then
                ' Saved roster records are separated by '~' and use '|' between fields. The pipes
                ' become commas so the records split like the fetched lines.
                ray = Split(myEventData.RosterStatus.Replace("|", ","), "~")
            Else
                LoadArrayFromPage("/GetPlayingStatus.asp?", teetimes, False)
                ray = CType(teetimes.ToArray(GetType(String)), String())
            End If

            Dim stHdcp As String
            For Each Line As String In ray
                Dim row As String() = Line.Split(","c)
                ' Seven-field lines swap fields 3 and 5. The incoming field 5, or field 6 with
                ' personal handicaps, goes to the Hdcp column, and incoming field 3 goes to
                ' Status. For 'MN,Last,First,A,Tee,B,P' without personal handicaps, the row shows
                ' Hdcp B and Status A. Lines with any other field count are dropped.
                If UBound(row) = 6 Then
                    'reverse ranked values in Status and Tee columns
                    stHdcp = row(3)
                    If myEventData.UsePersonalHdcp Then
                        row(3) = row(6)
                    Else
                        row(3) = row(5)
                    End If
                    row(5) = stHdcp
                    DataGridView1.Rows.Add(row)
                    'built a master list of players that can't be changed
                    myMasterList.Add(row(0) & "|" & row(1) & "|" & row(2) & "|" & row(3) & "|" & row(4) & "|" & row(5) & "|" & row(6))
                ElseIf UBound(row) = 7 Then  'handles case with players on both rosters (therefore the additional column for seniors game or womens game
                    'reverse ranked values in Status and Tee columns and PersonalHdcp
                    stHdcp = row(3)
                    If myEventData.UsePersonalHdcp Then
                        row(3) = row(6)
                    Else
                        row(3) = row(5)
                    End If
                    row(5) = stHdcp
                    DataGridView1.Rows.Add(row)
                    'built a master list of players that can't be changed
                    myMasterList.Add(row(0) & "|" & row(1) & "|" & row(2) & "|" & row(3) & "|" & row(4) & "|" & row(5) & "|" & row(6) & "|" & row(7))
                End If
            Next

            ' Guests are added only after all members, because each guest needs its host's member
            ' row in DataGridView1.
            Call AddGuestToGrid()
        End If

        If myEventData.LeagueType = LeagueTypes.Slope Then
            Me.DataGridView1.Columns("Hdcp").HeaderText = "Slope"
        End If
        If myEventData.LeagueType = LeagueTypes.Quota Then
            Me.DataGridView1.Columns("Hdcp").HeaderText = "Quota"
        End If

        ' The handicap column uses the numeric comparison in DataGridView1_SortCompare; last names
        ' sort as text.
        DataGridView1.Sort(DataGridView1.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)

        ' Tee times cannot be created until the sheet is filled again. With several flights,
        ' Append and Send are enabled only once some flight HTML exists.
        ToolStripButton1.Enabled = False
        If myFlights.qty > 1 Then
            If sHTML = "" Then
                btnCreate1.Enabled = False
                btnAppend.Enabled = False
                btnSend.Enabled = False
            Else
                btnCreate1.Enabled = False
                btnAppend.Enabled = True
                btnSend.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds myMasterList from DataGridView1, one string per row, by joining the row's cells
    ''' with '|'. Errors are logged, leaving the list partly rebuilt.
    ''' </summary>
    Private Sub CreateMasterList()
        Try
            myMasterList.Clear() 'clear this list
            Dim sTemp As String
            Dim iX As Integer
            For Each row As DataGridViewRow In DataGridView1.Rows
                'Master List: 0=MN; 1=Last; 2=First; 3=Hdcp; 4=Tee; 5=Status; 6=PersonalHdcp
                sTemp = ""
                ' When the loop ends, iX equals the last column index, so the last cell is
                ' appended without a trailing pipe. With seven columns, the loop covers 0 to 5 and
                ' iX = 6 adds PersonalHdcp last.
                For iX = 0 To DataGridView1.Columns.Count - 2
                    sTemp = sTemp & row.Cells(iX).Value & "|"
                Next
                sTemp = sTemp & row.Cells(iX).Value
                myMasterList.Add(sTemp)
            Next
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Adds each guest whose host is already in DataGridView1 as a row with member number '0' and
    ''' status 'Yes', and records it in myMasterList. Guests come from the event's guest page when
    ''' future events are used, otherwise from the page for the round date. Both requests use
    ''' myFutureEvent, and nothing is added when the page returns no lines.
    ''' </summary>
    Private Sub AddGuestToGrid()

        Dim myList As New ArrayList
        Dim counter As Integer
        If myEventData.UseFutureEvents Then
            counter = Functions.LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & myFutureEvent.ID.ToString, myList, False)
        Else
            counter = Functions.LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), myList, False)
        End If
        Dim names As String() = CType(myList.ToArray(GetType(String)), String())
        Dim sTemp As String() = New String(7) {}
        Dim tArray As String()
        Dim bFound As Boolean = False
        If counter > 0 Then
            For Each player As String In names
                Dim row As String() = player.Split("|"c)
                ' Guest lines are split on '|' and need 8 or 9 fields, with the host's member
                ' number in field 0.
                If UBound(row) = 7 Or UBound(row) = 8 Then 'allow for empty string to be added
                    bFound = False
                    ' A guest is kept only if its host's member number matches an MN cell in
                    ' DataGridView1. The scan runs through every row, even after a match.
                    For Each gridRow As DataGridViewRow In DataGridView1.Rows
                        If gridRow.Cells("MN").Value.ToString.Trim = Trim(row(0)) Then
                            bFound = True
                        End If
                    Next
                    If bFound Then
                        '0=MN; 1=Last; 2=First; 3=Hdcp; 4=Tee; 5=Status; 6=PersonalHdcp

                        sTemp(0) = "0" '0 means Guest
                        sTemp(1) = row(2) 'Member Last Name
                        sTemp(2) = row(1) 'Member First Name
                        sTemp(3) = row(4)  'Member Hdcp

                        If row(5) <> "" Then
                            sTemp(4) = row(5)  'Tee
                        Else
                            sTemp(4) = ""   ' not the previous guest's tee
                            'scan the master list for the tee
                            For i = 0 To myMasterList.Count - 1
                                tArray = Split(myMasterList(i), "|")
                                If tArray(0) = row(0) Then
                                    sTemp(4) = tArray(4)
                                End If
                            Next
                        End If
                        If sTemp(4) = "" Then
                            sTemp(4) = "White"
                        End If

                        sTemp(5) = "Yes"
                        sTemp(6) = row(3) 'Member PersonalHdcp
                        ' sTemp is reused for every guest. Rows.Add copies its values, so earlier
                        ' guest rows are not changed.
                        DataGridView1.Rows.Add(sTemp)
                        myMasterList.Add(sTemp(0) & "|" & sTemp(1) & "|" & sTemp(2) & "|" & sTemp(3) & "|" & sTemp(4) & "|" & sTemp(5) & "|" & sTemp(6))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Turning Matches on or off persists the value as True or False text, which SetUpDialog reads
    ''' back with CBool. Both grids are then rebuilt, which discards any placements on the sheet.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.CheckState = CheckState.Checked Then
            bMatches = True
        Else
            bMatches = False
        End If
        WriteIniSetting(bMatches, sIniFileName, "Settings", "Matches")
        ResetGrid1()
        ConfigureDataGrid2()
    End Sub

    ''' <summary>
    ''' Four-ball forces Matches on. That assignment runs CheckBox1's handler, which persists and
    ''' rebuilds first; this handler then persists and rebuilds again. Turning four-ball off leaves
    ''' Matches as it is.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.CheckState = CheckState.Checked Then
            b4Ball = True
            CheckBox1.Checked = True
        Else
            b4Ball = False
        End If
        WriteIniSetting(b4Ball, sIniFileName, "Settings", "4Ball")
        ResetGrid1()
        ConfigureDataGrid2()
    End Sub

    Private Sub DataGridView1_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseDoubleClick
        ' Double-clicking a roster row header acts like btnAdd, moving that player into the
        ' current sheet slot.
        btnAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Makes the first empty player slot at or below the current row current. If there is none, it
    ''' searches from the top through the current row. A row counts as empty when its first two
    ''' cells are both empty, which rules out 'Time n' rows, 'Versus' rows and filled slots.
    ''' Example: current row 5 is filled, row 6 is 'Time 2' and row 7 is blank, so row 7 becomes
    ''' current.
    ''' </summary>
    Private Sub FindNextOpenRow()
        Dim i As Integer
        Dim bDoneOnce As Boolean = False
        Dim currentRow As Integer
        If DataGridView2.CurrentCell IsNot Nothing Then
            If DataGridView2.Rows.Count > 0 Then
                bDoneOnce = False
                currentRow = DataGridView2.CurrentRow.Index
                'look from 'currentRow' to the bottom of the grid looking for the row next row.
                'if it's empty, select it and exit the loop
                For i = currentRow To DataGridView2.Rows.Count - 1
                    ' A cell holding Nothing also compares equal to the empty string in this test.
                    If DataGridView2.Rows(i).Cells(0).Value = "" And DataGridView2.Rows(i).Cells(1).Value = "" Then 'find the first row that is empty
                        DataGridView2.Rows(i).Selected = True
                        DataGridView2.CurrentCell = DataGridView2.Rows(i).Cells(0)
                        bDoneOnce = True
                        Exit For
                    End If
                Next
                If Not bDoneOnce Then
                    'look from beginning to currentRow + 1 looking for a an empty row
                    For i = 0 To DataGridView2.CurrentRow.Index
                        If DataGridView2.Rows(i).Cells(0).Value = "" And DataGridView2.Rows(i).Cells(1).Value = "" Then 'find the first row that is empty
                            DataGridView2.Rows(i).Selected = True
                            DataGridView2.CurrentCell = DataGridView2.Rows(i).Cells(0)
                            Exit Sub
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView2_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.RowHeaderMouseDoubleClick
        ' Double-clicking a sheet row header acts like btnRemove, returning that slot's player to
        ' the roster.
        btnRemove.PerformClick()
    End Sub

    ''' <summary>
    ''' Moves the selected roster player into the current sheet slot, but only if the slot is
    ''' neither a green Time row nor a salmon Versus row and holds no player; otherwise it beeps.
    ''' Sheet columns differ from roster columns: Status moves from roster 5 to sheet 4, MN from 0
    ''' to 5, Tee from 4 to 6, and PersonalHdcp from 6 to 7. The player leaves DataGridView1 but
    ''' stays in myMasterList.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Me.DataGridView1.CurrentRow IsNot Nothing Then
            If Me.DataGridView1.Rows.Count > 0 Then
                If Trim(Me.DataGridView1.CurrentRow.Cells(1).Value) <> "" Then
                    If Me.DataGridView2.CurrentRow IsNot Nothing Then
                        If Me.DataGridView2.CurrentRow.DefaultCellStyle.BackColor <> Color.Salmon And Me.DataGridView2.CurrentRow.DefaultCellStyle.BackColor <> Color.LightGreen And Trim(Me.DataGridView2.CurrentRow.Cells(1).Value) = "" Then
                            Me.DataGridView2.CurrentRow.Cells(1).Value = Me.DataGridView1.CurrentRow.Cells(1).Value
                            Me.DataGridView2.CurrentRow.Cells(2).Value = Me.DataGridView1.CurrentRow.Cells(2).Value
                            Me.DataGridView2.CurrentRow.Cells(3).Value = Me.DataGridView1.CurrentRow.Cells(3).Value
                            Me.DataGridView2.CurrentRow.Cells(4).Value = Me.DataGridView1.CurrentRow.Cells(5).Value
                            Me.DataGridView2.CurrentRow.Cells(5).Value = Me.DataGridView1.CurrentRow.Cells(0).Value
                            Me.DataGridView2.CurrentRow.Cells(6).Value = Me.DataGridView1.CurrentRow.Cells(4).Value
                            Me.DataGridView2.CurrentRow.Cells(7).Value = Me.DataGridView1.CurrentRow.Cells(6).Value
                            Me.DataGridView1.Rows.Remove(Me.DataGridView1.CurrentRow)
                            DataGridView1.Sort(DataGridView1.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                            FindNextOpenRow()
                        Else
                            Beep()
                            FindNextOpenRow()
                        End If
                    End If
                Else
                    Beep()
                    FindNextOpenRow()
                End If
            End If
            ' This completion check runs after every Add, even a refused one. bDone stays True
            ' only if no sheet row has text in either of its first two cells. Every block starts
            ' with a 'Time n' row, so whenever blocks exist, creation is enabled by DataGridView1
            ' becoming empty.
            Dim bDone As Boolean = True
            For i = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2.Rows(i).Cells(0).Value <> "" Or DataGridView2.Rows(i).Cells(1).Value <> "" Then
                    bDone = False
                    Exit For
                End If
            Next

            ' With one flight, only ToolStripButton1 is enabled. With several, the first flight
            ' enables btnCreate1, and later ones enable Append and Send because sHTML already
            ' holds earlier flights.
            If DataGridView1.Rows.Count = 0 Or bDone Then
                ToolStripButton1.Enabled = True
                If myFlights.qty > 1 Then
                    If sHTML = "" Then
                        btnCreate1.Enabled = True
                        btnAppend.Enabled = False
                        btnSend.Enabled = False
                    Else
                        btnCreate1.Enabled = False
                        btnAppend.Enabled = True
                        btnSend.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the player in the current sheet slot to DataGridView1 and empties the slot; a marker
    ''' row or an empty slot just beeps. Any removal disables tee-time creation until the sheet is
    ''' full again.
    ''' </summary>
    Private Sub BtnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If Me.DataGridView2.CurrentRow IsNot Nothing Then
            If Me.DataGridView2.CurrentRow.DefaultCellStyle.BackColor <> Color.Salmon And Me.DataGridView2.CurrentRow.DefaultCellStyle.BackColor <> Color.LightGreen And Trim(Me.DataGridView2.CurrentRow.Cells(1).Value) <> "" Then

                ' Rebuilds the roster row in DataGridView1 column order (MN, Last, First, Hdcp,
                ' Tee, Status, PersonalHdcp) by joining with commas and then splitting. A comma
                ' inside any value would shift the fields that follow it.
                Dim tempStr As String() = String.Concat(DataGridView2.CurrentRow.Cells(5).Value, ",", DataGridView2.CurrentRow.Cells(1).Value, _
                                                            ",", DataGridView2.CurrentRow.Cells(2).Value, ",", DataGridView2.CurrentRow.Cells(3).Value, _
                                                            ",", DataGridView2.CurrentRow.Cells(6).Value, ",", DataGridView2.CurrentRow.Cells(4).Value, _
                                                            ",", DataGridView2.CurrentRow.Cells(7).Value).Split(","c)

                Me.DataGridView1.Rows.Add(tempStr)
                DataGridView1.Sort(DataGridView1.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                ' Cells 1 to 6 are cleared. Cell 7 keeps its PersonalHdcp until the next Add
                ' overwrites it.
                Me.DataGridView2.CurrentRow.Cells(1).Value = ""
                Me.DataGridView2.CurrentRow.Cells(2).Value = ""
                Me.DataGridView2.CurrentRow.Cells(3).Value = ""
                Me.DataGridView2.CurrentRow.Cells(4).Value = ""
                Me.DataGridView2.CurrentRow.Cells(5).Value = ""
                Me.DataGridView2.CurrentRow.Cells(6).Value = ""
                ToolStripButton1.Enabled = False
                ' While players remain in the roster and several flights are in use, all three
                ' flight buttons are disabled, whether or not sHTML has content.
                If Me.DataGridView1.Rows.Count > 0 Then
                    If myFlights.qty > 1 Then
                        If sHTML = "" Then
                            btnCreate1.Enabled = False
                            btnAppend.Enabled = False
                            btnSend.Enabled = False
                        Else
                            btnCreate1.Enabled = False
                            btnAppend.Enabled = False
                            btnSend.Enabled = False
                        End If
                    End If
                End If
            Else
                Beep()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Creates one tee sheet from DataGridView2. It saves the course, date, first time and tee-time
    ''' count into myEventData, assigns handicap bands through the sorted master list, records the
    ''' playing order, builds the HTML and hands it to the main form as the current document. With
    ''' no course selected, DirectCast gives Nothing, and reading its ID throws.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim iChoice As Integer
        Dim myCourse As CourseInfo = DirectCast(Me.cmbCourses.SelectedItem, CourseInfo)
        myEventData.NextCourseNum = myCourse.ID
        If myEventData.UseFutureEvents Then
            ' With future events, the course's tee list is loaded into frmVersaTab, and that form
            ' is told which DataGridView3 row is current.
            Call GetTeeList(frmVersaTab.listCurrentTees, myCourse.ID)
            frmVersaTab.iIndex = DataGridView3.CurrentCell.RowIndex
        End If

        ' Nothing is created while the main form's status label reads 'Tees - None'.
        If frmMain.ToolStripStatusLabel3.Text <> "Tees - None" Then
            ' The game dialog is shown only when no game is selected yet. bCreatedOwnPairings is
            ' raised before it opens and lowered when this handler ends.
            If Not bGameSelected Then

                bCreatedOwnPairings = True
                frmSelectGame.ShowInTaskbar = False
                frmSelectGame.bEditMode = False
                frmSelectGame.chkAlwaysRandom.Enabled = False

                If myFutureEvent.ID > -1 Then 'assume sql server version
                    ' A note that contains a colon and the word flight adds its text before the
                    ' first colon to the title. A note 'Flight A: late' with league 'Spring' gives
                    ' 'Spring Flight A'.
                    If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then 'sql server
                        frmSelectGame.sGameTitle = myEventData.LeagueName & " " & myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":"))
                    Else
                        frmSelectGame.sGameTitle = myEventData.LeagueName
                    End If
                Else
                    frmSelectGame.sGameTitle = myEventData.LeagueName
                End If

                frmSelectGame.ShowDialog()
            End If

            ' iChoice is read from the dialog even when the dialog was not shown this time.
            iChoice = CType(frmSelectGame.iSelection, Integer)

            myCourse = DirectCast(Me.cmbCourses.SelectedItem, CourseInfo)
            myEventData.NextCourseNum = myCourse.ID
            myEventData.NextCourseName = myCourse.Name
            myEventData.NextDate = CType(DateTimePicker1.Text, Date)
            myEventData.Notes = ""
            myEventData.FirstTime = DateTimePicker2.Text
            myEventData.Times = CInt(cmbNumOfTimes.Text)
            Dim myListOfMembers As New ArrayList
            Call LoadArrayFromGrid(Me.DataGridView2, myListOfMembers)

            ' Sorts by handicap, lowest first, so a player's position in the list decides its
            ' band.
            Call SortArrayListByFieldValueLowToHigh(myMasterList, 3, "|") 'low to high hdcp

            ' Band size is (players + 1) / iChoice, rounded by CInt. For example, 11 players with
            ' iChoice 3 give 12 / 3 = 4 players per band.
            Dim iTeesheet As Integer = CInt((myMasterList.Count + 1) / iChoice)
            Dim iTeeSheetCount As Integer = 1
            Dim dHdcp As Double = 1.0
            Dim ray As String()
            Dim iRow As Integer = 0
            Dim lstHdcps As New ArrayList  'ignore 0
            Dim iMax As Integer = 0
            ' lstHdcps is indexed by member number, so it gets the highest number plus two
            ' entries, each starting at 1.0. A top number of 57 gives 59 entries, indices 0 to 58.
            ' Guests' '0' and any other non-positive number are stored at index 1.
            For i = 0 To myMasterList.Count - 1
                ray = Split(myMasterList(i), "|")
                If Int(ray(0).Trim) > iMax Then
                    iMax = CInt(ray(0).Trim)
                End If
            Next

            If iMax <= 0 Then iMax = 1
            For i = 0 To iMax + 1
                lstHdcps.Add(1.0)
            Next

            For i = 0 To myMasterList.Count - 1
                ray = Split(myMasterList(i), "|")
                ' Bands 1 to 4 select Hdcps.a to Hdcps.d. Past band 4, the value from the previous
                ' player is kept.
                Select Case iTeeSheetCount
                    Case 1
                        dHdcp = Hdcps.a
                    Case 2
                        dHdcp = Hdcps.b
                    Case 3
                        dHdcp = Hdcps.c
                    Case 4
                        dHdcp = Hdcps.d
                End Select
                iRow = CInt(Val(ray(0)))
                If iRow <= 0 Then iRow = 1
                lstHdcps(iRow) = dHdcp
                ' Only Slope leagues advance bands. With a band size of 4, the count rises after
                ' the 4th and 8th players, so players 1-4 get the first value and 5-8 the second.
                ' Other leagues keep band 1 for everyone and round the handicap instead: 12.3 +
                ' 0.5 = 12.8 becomes 13.
                If myEventData.LeagueType = LeagueTypes.Slope Then 'slope
                    ray(3) = CStr(Val(ray(3)))
                    If (iTeesheet) * (iTeeSheetCount) = (i + 1) Then
                        iTeeSheetCount = iTeeSheetCount + 1
                    End If
                Else 'quota creates golfers court handicap
                    Dim iHdcp As Integer
                    iHdcp = CInt(Val(Trim(ray(3))) + 0.5) 'round it up
                    ray(3) = iHdcp.ToString
                End If
                ' Rebuilt with seven fields, so the eighth field from an eight-field roster line
                ' is dropped here.
                myMasterList(i) = ray(0) & "|" & ray(1) & "|" & ray(2) & "|" & ray(3) & "|" & ray(4) & "|" & ray(5) & "|" & ray(6)
            Next
            sSavedScoreCards = "" 'clear it for round 2 or any roundx up to numOfRounds
            sScoreCardText = "" 'this clears extra text and page breaks used for 9 hole or Shamble games

            Dim s As String = ""
            sPlayingOrder = ""
            For i = 0 To myListOfMembers.Count - 1
            Next

            Dim ss As String = ""
            ' The playing order is stored under myFutureEvent.ID. With -1, SavePlayingOrder only
            ' builds sPlayingOrder.
            SavePlayingOrder(myListOfMembers, myFutureEvent.ID)
            ' ss receives the function's last argument and is not used afterwards; the returned
            ' string is the tee sheet.
            s = CreateTeeTimeHTMLFromPairings(sSelectedGame, myEventData.FirstTime, myListOfMembers, True, myCourse.ID.ToString, lstHdcps, ss)
            ' Removes a trailing empty h6 line break and carriage return from the end of the
            ' sheet.
            If s.EndsWith("<h6><br/></h6>" & vbCr) Then
                s = s.Substring(0, s.Length - Len("<h6><br/></h6>" & vbCr))
            End If

            If bObtainedGoodEventData Then
                Call UpdateEventData()
            End If

            ' The HTML is handed over through shared variables, and the main form switches to the
            ' VersaTab or CreateTeeTimes tab to show it.
            bTeeTimesGeneratedButNotPosted = True
            sCurrentDocument = "TeeTimes"
            sMyHTMLString = s
            If bUseVersaTab Then
                frmMain.TabControl1.SelectTab("VersaTab")
            Else
                frmMain.TabControl1.SelectTab("CreateTeeTimes")
            End If

        Else
            MB("There are no Tees Set for the Selected Venue. No TeeTimes Created.", False, 0)
        End If
        System.Windows.Forms.Application.DoEvents()
        bCreatedOwnPairings = False
    End Sub

    ''' <summary>
    ''' Adds one flight's tee sheet to sHTML. bFirst starts a new multi-flight sheet: the counter
    ''' goes to 1, and saved score cards, score card text and sHTML are cleared. Later flights add a
    ''' page break to the score card text. The steps match ToolStripButton1_Click, but the game
    ''' dialog always opens and the order is saved under iID. With three flights, Create gives count
    ''' 1 and two Appends bring it to 3, which offers to send.
    ''' </summary>
    Private Sub CreateMultipleEvents(ByVal bFirst As Boolean, ByVal iID As Integer)
        ' Incremented before the bFirst reset, so a first flight ends at 1 and each Append adds
        ' one.
        iFlightCount += 1
        If bFirst Then
            'reset varibles for saving score cards and other
            iFlightCount = 1
            sSavedScoreCards = ""
            sScoreCardText = ""
            sHTML = ""
        Else
            sScoreCardText = sScoreCardText & HTMLInsertPageBreakH6()
        End If
        If frmMain.ToolStripStatusLabel3.Text <> "Tees - None" Then 'there are tees for this venue
            bCreatedOwnPairings = True
            frmSelectGame.ShowInTaskbar = False
            frmSelectGame.bEditMode = False
            frmSelectGame.chkAlwaysRandom.Enabled = False
            If myFutureEvent.ID > -1 Then 'assume sql server version
                If myFutureEvent.Note.Contains(":") And myFutureEvent.Note.Trim.ToLower.Contains("flight") Then
                    frmSelectGame.sGameTitle = myEventData.LeagueName & " " & myFutureEvent.Note.Substring(0, myFutureEvent.Note.IndexOf(":"))
                Else
                    frmSelectGame.sGameTitle = myEventData.LeagueName
                End If
            Else
                frmSelectGame.sGameTitle = myEventData.LeagueName
            End If

            frmSelectGame.ShowDialog()
            bCreatedOwnPairings = False

            Dim iChoice As Integer = CType(frmSelectGame.iSelection, Integer)

            Dim myCourse As CourseInfo = DirectCast(Me.cmbCourses.SelectedItem, CourseInfo)
            myEventData.NextCourseNum = myCourse.ID
            myEventData.NextCourseName = myCourse.Name
            myEventData.NextDate = CType(DateTimePicker1.Text, Date)
            myEventData.Notes = ""
            myEventData.FirstTime = DateTimePicker2.Text
            myEventData.Times = CInt(cmbNumOfTimes.Text)
            Dim myListOfMembers As New ArrayList
            Call LoadArrayFromGrid(Me.DataGridView2, myListOfMembers)

            Call SortArrayListByFieldValueLowToHigh(myMasterList, 3, "|") 'low to high hdcp

            Dim iTeesheet As Integer = CInt((myMasterList.Count + 1) / iChoice)
            Dim iTeeSheetCount As Integer = 1
            Dim dHdcp As Double = 0.0
            Dim ray As String()
            Dim iRow As Integer = 0
            Dim lstHdcps As New ArrayList  'ignore 0
            Dim iMax As Integer = 0
            For i = 0 To myMasterList.Count - 1
                ray = Split(myMasterList(i), "|")
                If Int(ray(0).Trim) > iMax Then
                    iMax = CInt(ray(0).Trim)
                End If
            Next

            If iMax <= 0 Then iMax = 1
            For i = 0 To iMax + 1
                lstHdcps.Add(1.0)
            Next

            For i = 0 To myMasterList.Count - 1
                ray = Split(myMasterList(i), "|")
                Select Case iTeeSheetCount
                    Case 1
                        dHdcp = Hdcps.a
                    Case 2
                        dHdcp = Hdcps.b
                    Case 3
                        dHdcp = Hdcps.c
                    Case 4
                        dHdcp = Hdcps.d
                End Select
                iRow = CInt(Val(ray(0)))
                If iRow <= 0 Then iRow = 1
                lstHdcps(iRow) = dHdcp
                If myEventData.LeagueType = LeagueTypes.Slope Then 'slope
                    ray(3) = CStr(Val(ray(3)))
                    If (iTeesheet) * (iTeeSheetCount) = (i + 1) Then
                        iTeeSheetCount = iTeeSheetCount + 1
                    End If
                Else 'quota creates golfers court handicap
                    Dim iHdcp As Integer
                    iHdcp = CInt(Val(Trim(ray(3))) + 0.5) 'round it up
                    ray(3) = iHdcp.ToString
                End If
                myMasterList(i) = ray(0) & "|" & ray(1) & "|" & ray(2) & "|" & ray(3) & "|" & ray(4) & "|" & ray(5) & "|" & ray(6)
            Next

            sPlayingOrder = ""
            For i = 0 To myListOfMembers.Count - 1
            Next

            SavePlayingOrder(myListOfMembers, iID)
            ' The return value is not kept. sHTML is passed as the last argument, and BtnSend
            ' later sends sHTML.
            CreateTeeTimeHTMLFromPairings(sSelectedGame, myEventData.FirstTime, myListOfMembers, True, myCourse.ID.ToString, lstHdcps, sHTML)

        Else
            MB("There are no Tees Set for the Selected Venue. No TeeTimes Created.", False, 0)
        End If
        ' After a flight, only Send stays enabled. BtnAdd re-enables Append once the next sheet is
        ' filled.
        If myFlights.qty > 1 Then
            If sHTML = "" Then
                btnCreate1.Enabled = False
                btnAppend.Enabled = False
                btnSend.Enabled = False
            Else
                btnCreate1.Enabled = False
                btnAppend.Enabled = False
                btnSend.Enabled = True
            End If
        End If

        If bFirst Then
            MB("First Event Complete. Select another Event to Add or Click '3) Send to Viewer >>' if Done.", False, 0)
        Else
            If iFlightCount = myFlights.qty Then
                ' A reply of 6 clicks btnSend for the user, publishing all flights at once.
                If MB("Flights Complete. Would you like to send your Tee Sheet to the Viewer?", 4, "Send to Viewer?") = 6 Then 'is yes
                    btnSend.PerformClick()
                End If
            Else
                MB("Event Complete. Select another Event to Add or Click '3) Send to Viewer >>' if Done.", False, 0)
            End If
        End If

    End Sub

#Region "Playing Order Code"
    ''' <summary>
    ''' Matches each sheet row to its master-list player by member number (sheet field 5), last name
    ''' and first name. It rewrites the row as 'time,MN Last, First,hdcp,status,tee' using the
    ''' banded master handicap. Matches are appended to sPlayingOrder and strPair, separated by '~'
    ''' and each carrying the tee and myEventData.NextCourseNum; an entry for the final list row has
    ''' no trailing '~'. Rows that match nothing, such as Time and Versus rows, are left as they
    ''' were.
    ''' </summary>
    Private Sub SavePlayingOrder(ByVal mylist As ArrayList, Optional ByVal iID As Integer = -1)
        '-1 is the default or player initiated
        'fix playing order so that it contains hdcps
        Dim methodArray As String()
        Dim ray As String()
        Dim strPair As String = ""
        For iX = 0 To mylist.Count - 1
            methodArray = Split(mylist(iX), ",")
            For iY = 0 To myMasterList.Count - 1
                ray = Split(myMasterList(iY), "|")
                If methodArray(5) = ray(0) And methodArray(1) = ray(1) And methodArray(2) = ray(2) Then
                    methodArray(3) = ray(3)
                    mylist(iX) = methodArray(0) & "," & ray(0) & " " & methodArray(1) & ", " & methodArray(2) & "," & methodArray(3) & "," & methodArray(4) & "," & methodArray(6)
                    If iX < mylist.Count - 1 Then
                        sPlayingOrder = sPlayingOrder & ray(0) & " " & ray(1) & "," & ray(2) & "," & ray(4) & "," & myEventData.NextCourseNum & "~"
                        strPair = strPair & ray(0) & "|" & ray(1) & "|" & ray(2) & "|" & ray(4) & "|" & myEventData.NextCourseNum & "~"
                    Else
                        sPlayingOrder = sPlayingOrder & ray(0) & " " & ray(1) & ", " & ray(2) & "," & ray(4) & "|" & myEventData.NextCourseNum
                        strPair = strPair & ray(0) & "|" & ray(1) & "|" & ray(2) & "|" & ray(4) & "|" & myEventData.NextCourseNum
                    End If
                End If
            Next
        Next

        'now add playing order to a mySavedOrder list

        If iID <> -1 Then
            ' Saved as the event ID, a comma and the pairs, only for a real event ID; the default
            ' -1 skips saving.
            mySavedOrders.Add(iID.ToString & "," & strPair)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Changing the tee-time count rebuilds both grids, except while ImportFutureEvent is setting
    ''' it.
    ''' </summary>
    Private Sub CmbNumOfTimes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumOfTimes.SelectedIndexChanged
        If bImportingFutureEvent Then Exit Sub
        ResetGrid1()
        ConfigureDataGrid2()
    End Sub

    Private Sub FrmCreatePairings_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Stores the chosen course in myEventData and saves it when good event data was obtained.
    ''' ImportFutureEvent's course selection also runs this handler.
    ''' </summary>
    Private Sub CmbCourses_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCourses.SelectedIndexChanged
        Dim myCourse As CourseInfo
        myCourse = DirectCast(cmbCourses.SelectedItem, CourseInfo)
        myEventData.NextCourseNum = myCourse.ID
        myEventData.NextCourseName = myCourse.Name

        If bObtainedGoodEventData Then
            Call UpdateEventData()
        End If
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sends the F1 key so the help request is handled the same way as pressing F1.
        System.Windows.Forms.SendKeys.Send("{F1}")
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Reloads the roster from the saved RosterStatus string instead of the web page and marks that
    ''' mode with a peach background. When RosterStatus is empty, the grids are left untouched.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If myEventData.RosterStatus <> "" Then
            bPreviousData = True
            Using _WaitCursor As New WaitCursor
                _WaitCursor.SetCursorAllForms(Cursors.WaitCursor)
                Me.BackColor = Color.FromArgb(255, 224, 192)
                SetUpDialog()
                ConfigureDataGrid2()
            End Using
        Else
            MB("No Saved Data exists until you Create Tee Times and send them to the site for the first time.", False, 0)
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Returns to the live roster with the green background. bPreviousData is lowered before
        ' SetUpDialog, so ResetGrid1 fetches the page.
        bPreviousData = False
        Using _WaitCursor As New WaitCursor
            _WaitCursor.SetCursorAllForms(Cursors.WaitCursor)
            Me.BackColor = Color.FromArgb(192, 255, 192)
            SetUpDialog()
            ConfigureDataGrid2()
        End Using

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Sorts the handicap column numerically: '9' against '12' gives -1, where text order would put
    ''' '12' first. Equal values return 1, never 0. Other columns keep the default text comparison.
    ''' </summary>
    Private Sub DataGridView1_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles DataGridView1.SortCompare
        Try
            If e.Column.Index = 3 Then
                e.SortResult = If(Val(e.CellValue1) < Val(e.CellValue2), -1, 1)
                e.Handled = True
            End If
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Repeats the full setup. SetUpDialog itself ends by building DataGridView2, so no
        ' separate rebuild is needed here.
        Me.AutoSize = True
        Using _WaitCursor As New WaitCursor
            _WaitCursor.SetCursorAllForms(Cursors.WaitCursor)
            Me.BackColor = Color.FromArgb(192, 255, 192)
            SetUpDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Extra tee times rebuild both grids, but only after loading has finished.
    ''' </summary>
    Private Sub CmbAdd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbAdd.SelectedIndexChanged
        If bIsLoaded Then
            ResetGrid1()
            ConfigureDataGrid2()
        End If
    End Sub

    ''' <summary>
    ''' Refills the toolbar event combo from myFutureEventList. It adds one EventInfo per entry that
    ''' has a date and at least seven fields, named by long date, short time and any flight prefix
    ''' taken from the note.
    ''' </summary>
    Public Sub FillEventsCombo()
        Try
            Using WaitCursor As New WaitCursor
                Dim ray As String()
                Dim evInfo As EventInfo
                Dim sName As String = ""

                ToolStripComboBox1.Items.Clear()
                For i = 0 To myFutureEventList.Count - 1
                    'ray(0)= id (string) []
                    'ray(1)= event AwayDate (string)[YYYY-MM-DD]
                    'ray(2)= event Data (string) - 1stTime~Flight~Tees~Foursome Groups in "1_2_3|4_5_6" format
                    'ray(3)= event Course (string)
                    'ray(4)= event Time (string)[can be in am pm or 24-hour format]
                    'ray(5)= event TeeTimes (int)
                    'ray(6)= event Note (optional)          
                    ray = Split(myFutureEventList(i), "|")
                    'ad hoc fix to add blank record
                    If ray.Length = 6 Then myFutureEventList(i) = myFutureEventList(i) & "|"
                    ' Entries are changed in place, so the padded form stays in the shared list
                    ' for FillEventsGrid and other readers.
                    ray = Split(myFutureEventList(i), "|")
                    ' Entries need a date and seven fields. A note containing a colon and the word
                    ' flight contributes its text before the first colon. A bad date or
                    ' non-numeric ID throws and ends the fill in the catch block.
                    If ray(1) <> "" And (ray.Length >= 7) Then
                        If ray(6).Contains(":") And ray(6).Trim.ToLower.Contains("flight") Then
                            sName = " " & ray(6).Substring(0, ray(6).IndexOf(":"))
                        Else
                            sName = ""
                        End If
                        evInfo = New EventInfo
                        evInfo.Name = Convert.ToDateTime(ray(1)).ToLongDateString & " " & Convert.ToDateTime(ray(4)).ToShortTimeString & sName
                        evInfo.ID = CLng(ray(0))
                        ToolStripComboBox1.Items.Add(evInfo)
                    End If
                Next
                ' The placeholder text is set once per Enter, since Enter resets bEventComboSet
                ' before calling this.
                If bEventComboSet = False Then
                    ToolStripComboBox1.Text = "<Select to Import Roster>"
                    bEventComboSet = True
                End If
                ' Hidden when there are no events or VersaTab is in use; the selection handler
                ' ignores a hidden combo.
                If (myFutureEventList.Count = 0) Or bUseVersaTab Then
                    ToolStripComboBox1.Visible = False
                Else
                    ToolStripComboBox1.Visible = True
                End If
            End Using  'using WaitCursor
        Catch ex As Exception
            MB("Error: " & ex.Message, False, 0)
            Using WaitCursor As New WaitCursor
            End Using
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' A real selection imports that event's roster, rebuilds myMasterList and rebuilds the sheet.
    ''' The placeholder text or a hidden combo is ignored.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged

        Try
            If ToolStripComboBox1.Visible Then 'Is this control active
                If ToolStripComboBox1.Text <> "<Select to Import Roster>" Then 'the user made a real selection
                    Dim SelectedItem As New EventInfo
                    SelectedItem = DirectCast(ToolStripComboBox1.SelectedItem, EventInfo)
                    If Not SelectedItem Is Nothing Then
                        ImportFutureEvent(SelectedItem.ID)

                        CreateMasterList()
                    End If
                    ConfigureDataGrid2()
                End If
            End If
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the event with EventID through SetFutureEvent, selects its course, and copies its
    ''' date, tee-time count and first time. It then rebuilds DataGridView1 from the active-member
    ''' page, adding each member once per EventData entry 'MN_tee_status' with its number. For
    ''' example, '42_Blue_Yes' gives member 42 with tee Blue and status Yes. Guests are added last.
    ''' On any error, myFutureEvent.ID becomes -1 and the import flag is cleared.
    ''' </summary>
    Public Sub ImportFutureEvent(ByVal EventID As Long)

        Try
            Using WaitCursor As New WaitCursor
                SetFutureEvent(myFutureEventList, EventID)
                'Get the row for EventID - SHould return one row only

                If myFutureEvent.ID > -1 Then
                    ' Selecting the course raises CmbCourses_SelectedIndexChanged, which stores
                    ' the course and may save it. The search stops at the first ID match.
                    For i = 0 To cmbCourses.Items.Count - 1
                        CI = New CourseInfo
                        CI = DirectCast(cmbCourses.Items(i), CourseInfo)
                        If CI.ID = myFutureEvent.EventCourse Then
                            cmbCourses.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

                ' Raised before cmbNumOfTimes.Text is set below, so that change does not run
                ' ResetGrid1 and re-enter the import.
                bImportingFutureEvent = True

                CI = New CourseInfo
                CI = DirectCast(cmbCourses.SelectedItem, CourseInfo)
                If Not CI Is Nothing Then
                    ' If the selected course still differs from the event's course, the search is
                    ' repeated.
                    If myFutureEvent.EventCourse <> CI.ID Then
                        For i = 0 To cmbCourses.Items.Count - 1
                            CI = New CourseInfo
                            CI = DirectCast(cmbCourses.Items(i), CourseInfo)
                            If CI.ID = myFutureEvent.EventCourse Then
                                cmbCourses.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    End If
                End If

                DateTimePicker1.Value = DateTime.Parse(myFutureEvent.EventDate)
                cmbNumOfTimes.Text = myFutureEvent.TeeTimes.ToString
                DateTimePicker2.Value = DateTime.Parse(myFutureEvent.EventTime)

                Dim iRoster As New ArrayList
                Dim counter As Integer
                counter = Functions.LoadArrayFromPage("/GetActiveMembers.asp?", iRoster, False)  'this gets all members of the website

                CI = New CourseInfo
                CI = DirectCast(cmbCourses.SelectedItem, CourseInfo)

                ''''''''If this code is moved, remember to move the long version in FrmCreatePairingsSupport as well
                DataGridView1.Rows.Clear()

                Dim sEntries() As String = Split(myFutureEvent.EventData, "~")
                Dim sRow() As String
                For Each member As String In iRoster
                    sRow = Split(member, ",")
                    For Each sEntry As String In sEntries
                        Dim sEntryParts() As String = Split(sEntry, "_")
                        ' Only entries with exactly three '_' parts count. A member listed in
                        ' several entries is added several times.
                        If sEntryParts(0) = sRow(0) And sEntryParts.Length = 3 Then
                            ' Order matters: the default handicap is copied from member field 5
                            ' before field 5 is overwritten with the event's status. With personal
                            ' handicaps, field 6 replaces it.
                            sRow(3) = sRow(5)
                            sRow(4) = sEntryParts(1)
                            sRow(5) = sEntryParts(2)
                            If myEventData.UsePersonalHdcp Then
                                sRow(3) = sRow(6)
                            End If
                            DataGridView1.Rows.Add(sRow)
                        End If
                    Next
                Next

                AddGuestToGrid()

                bImportingFutureEvent = False
            End Using
        Catch ex As Exception
            MB("Error: " & ex.Message, False, 0)
            myFutureEvent.ID = -1
            bImportingFutureEvent = False
            Using WaitCursor As New WaitCursor
            End Using
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Reloads myFutureEventList, clears DataGridView3 and DataGridView2, and fills DataGridView3
    ''' with one row per dated entry. Its eight columns match entry fields 0 ID, 1 date, 2 data, 3
    ''' course, 4 time, 5 tee times, 6 note, 7 flight; only date, course and time are visible. It
    ''' then reselects row iIndex, or the first row when iIndex is -1, which raises SelectionChanged
    ''' and imports that event.
    ''' </summary>
    Public Sub FillEventsGrid()
        GetFutureEvents(myFutureEventList)
        bFillingGrid = True
        DataGridView3.Rows.Clear()
        DataGridView3.Columns.Clear()
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dim tbTB As New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "ID"
        tbTB.Name = "ID"
        tbTB.Width = 50
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event date
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Date"
        tbTB.Name = "EventDate"
        tbTB.Width = 150
        tbTB.Visible = True
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event data
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Event Data"
        tbTB.Name = "EventData"
        tbTB.Width = 80
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event course
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Course"
        tbTB.Name = "EventCourse"
        tbTB.Width = 220
        tbTB.Visible = True
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event First Tee Time
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Time"
        tbTB.Name = "EventTime"
        tbTB.Width = 60
        tbTB.Visible = True
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event Tee Times
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Tee Times"
        tbTB.Name = "TeeTimes"
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        'event Note
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Note"
        tbTB.Name = "Note"
        tbTB.Width = 50
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'event Flight
        tbTB = New DataGridViewTextBoxColumn()
        tbTB.HeaderText = "Flight"
        tbTB.Name = "Flight"
        tbTB.Width = 50
        tbTB.Visible = False
        tbTB.ReadOnly = True
        tbTB.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.Columns.Add(tbTB)
        DataGridView3.Columns.Item("EventCourse").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Dim ray() As String
        Dim Course As CourseInfo
        For i = 0 To myFutureEventList.Count - 1
            ray = Split(myFutureEventList(i), "|")
            'ad hoc fix to add blank record
            If ray.Length = 6 Then myFutureEventList(i) = myFutureEventList(i) & "|"
            ray = Split(myFutureEventList(i), "|")
            If ray(1) <> "" And ray.Length >= 7 Then 'exclude records with no date record
                '0=ID; 1=EventDate; 2=EventData; 3=EventCourse; 4=EventTime; 5=TeeTimes; 6=note;7=Flight
                'convert date and time fields
                ray(1) = Convert.ToDateTime(ray(1)).ToLongDateString
                ray(4) = Convert.ToDateTime(ray(4)).ToShortTimeString
                'get and set course name
                For iX = 0 To cmbCourses.Items.Count - 1
                    Course = DirectCast(cmbCourses.Items(iX), CourseInfo)
                    ' The course ID is compared with the field text. A match shows the ID, a comma
                    ' and the course name; with no match, the bare ID stays.
                    If Course.ID = ray(3) Then
                        ray(3) = Course.ID & ", " & Course.Name
                        Exit For
                    End If
                Next
                DataGridView3.Rows.Add(ray)
            End If
        Next
        bFillingGrid = False
        ' Reselection needs the form loaded and a current row. Before Load finishes, the grid
        ' keeps whatever selection adding rows produced.
        If iIndex = -1 Then
            If bIsLoaded And Not DataGridView3.CurrentRow Is Nothing And DataGridView3.RowCount > 0 Then
                DataGridView3.CurrentCell = DataGridView3.Rows(0).Cells("EventCourse")
                SelectRowInGrid(DataGridView3, 0)
            End If
        Else
            If bIsLoaded And Not DataGridView3.CurrentRow Is Nothing And DataGridView3.RowCount > 0 Then
                DataGridView3.CurrentCell = DataGridView3.Rows(iIndex).Cells("EventCourse")
                SelectRowInGrid(DataGridView3, iIndex)
            End If
        End If
        ' Puts Time at display position 3, so it shows between Date and Course.
        DataGridView3.Columns("EventTime").DisplayIndex = 3
    End Sub

    ''' <summary>
    ''' Publishes the accumulated flights. It trims the trailing h6 break, saves event data if
    ''' available, refreshes the event list, hands sHTML to the main form as the tee-time document,
    ''' empties it, disables the flight buttons and switches tabs.
    ''' </summary>
    Private Sub BtnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Using WaitCursor As New WaitCursor
                If sHTML.EndsWith("<h6><br/></h6>" & vbCr) Then
                    sHTML = sHTML.Substring(0, sHTML.Length - Len("<h6><br/></h6>" & vbCr))
                End If
                If bObtainedGoodEventData Then
                    Call UpdateEventData()
                End If
                GetFutureEvents(myFutureEventList)
                bTeeTimesGeneratedButNotPosted = True
                sCurrentDocument = "TeeTimes"
                sMyHTMLString = sHTML
                sHTML = ""
                ' sHTML was just emptied, so with several flights all three buttons are disabled.
                If myFlights.qty > 1 Then
                    If sHTML = "" Then
                        btnCreate1.Enabled = False
                        btnAppend.Enabled = False
                        btnSend.Enabled = False
                    End If
                End If
                If bUseVersaTab Then
                    frmMain.TabControl1.SelectTab("VersaTab")
                Else
                    frmMain.TabControl1.SelectTab("CreateTeeTimes")
                End If
            End Using
        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new multi-flight sheet for the current DataGridView3 event, loading the course's
    ''' tee list first when future events are used.
    ''' </summary>
    Private Sub BtnCreate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate1.Click
        If myEventData.UseFutureEvents Then
            Dim mycourse As CourseInfo
            mycourse = DirectCast(Me.cmbCourses.SelectedItem, CourseInfo)
            myEventData.NextCourseNum = mycourse.ID
            Call GetTeeList(frmVersaTab.listCurrentTees, mycourse.ID)
        End If
        Call CreateMultipleEvents(True, CInt(Me.DataGridView3.CurrentRow.Cells.Item("ID").Value))
    End Sub

    ''' <summary>
    ''' Adds another flight to sHTML for the current DataGridView3 event, loading the course's tee
    ''' list first when future events are used.
    ''' </summary>
    Private Sub BtnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        If myEventData.UseFutureEvents Then
            Dim mycourse As CourseInfo
            mycourse = DirectCast(Me.cmbCourses.SelectedItem, CourseInfo)
            myEventData.NextCourseNum = mycourse.ID
            Call GetTeeList(frmVersaTab.listCurrentTees, mycourse.ID)
        End If
        Call CreateMultipleEvents(False, CInt(Me.DataGridView3.CurrentRow.Cells.Item("ID").Value))
    End Sub

    ''' <summary>
    ''' Applies the chosen number of flights. More than one flight shows the flight buttons and
    ''' disables ToolStrip1, and DataGridView3 appears only with future events. The count is stored
    ''' in the Flights row with FlightNumber 0: updated when exactly one real row came back,
    ''' otherwise inserted.
    ''' </summary>
    Private Sub CboFlights_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFlights.SelectedIndexChanged
        myFlights.qty = CInt(cboFlights.Text.ToString)

        If myFlights.qty > 1 Then
            btnAppend.Visible = True
            btnSend.Visible = True
            btnCreate1.Visible = True
            ToolStrip1.Enabled = False
            Label8.Visible = True
        Else
            btnAppend.Visible = False
            btnSend.Visible = False
            btnCreate1.Visible = False
            ToolStrip1.Enabled = True
            Label8.Visible = False
        End If
        If myEventData.UseFutureEvents Then
            DataGridView3.Visible = True
        Else
            DataGridView3.Visible = False
        End If
        'update database with qty of Flights
        Dim strSql As String = ""
        Dim mylist As New ArrayList
        strSql = "SELECT * FROM Flights WHERE FlightNumber = 0"
        LoadArrayFromTable(strSql, mylist)
        ' A single 'NoData' entry is treated as no row, so an insert follows.
        If mylist.Count = 1 And mylist(0) <> "NoData" Then 'row already exists
            strSql = "UPDATE Flights Set FlightData = '" & myFlights.qty.ToString & "' WHERE FlightNumber = 0"
            SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, strSql)
        Else 'insert row in table
            strSql = "INSERT INTO Flights (FlightNumber, FlightData) VALUES (0,'" & myFlights.qty.ToString & "')"
            SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, strSql)
        End If
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    ''' <summary>
    ''' Selecting one event row imports its roster, rebuilds myMasterList and rebuilds the sheet.
    ''' With several flights, Create and Append are then disabled until the sheet is filled, and
    ''' Send stays enabled only while earlier flights wait in sHTML.
    ''' </summary>
    Private Sub DataGridView3_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView3.SelectionChanged
        Try
            If DataGridView3.SelectedRows.Count = 1 Then
                ImportFutureEvent(CLng(DataGridView3.CurrentRow.Cells("ID").Value))
                CreateMasterList()
            End If
            ConfigureDataGrid2()
            If DataGridView1.Rows.Count > 0 Then
                If myFlights.qty > 1 Then
                    If sHTML = "" Then
                        btnCreate1.Enabled = False
                        btnAppend.Enabled = False
                        btnSend.Enabled = False
                    Else
                        btnCreate1.Enabled = False
                        btnAppend.Enabled = False
                        btnSend.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            Dim log As New ErrorLogger
            log.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub
End Class
