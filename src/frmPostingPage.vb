''' <summary>
''' Posts a round's scores and pool winnings. DataGridView1 holds a row per participant with tee,
''' course, score and six pool amounts, and DataGridView2 holds a row per pool plus a closing totals
''' row. ResetColumnsAndRows rebuilds both grids from saved strings, a saved order, member pages or
''' guest lists, and SetTeesInGrid then assigns and colours the tees. Each pool edit reaches
''' UpdateCellWithColumnTotal, which writes the column's sum and the pot remainder into the matching
''' pools row. ToolStripButton4_Click checks the rows, flattens them for PostScoresAndWinnings and
''' moves the shared event state forward.
''' </summary>
Public Class frmPostingPage

    ' ****************MODULE LEVEL CONSTANTS/VARIABLES *********************
    Public sNewParticipant As String = ""
    ''' <summary>
    ''' The grid is created in code, not by the designer, so PostingPage_Load must add it to
    ''' Controls before it can be seen. WithEvents lets the Handles clauses below bind to it. After
    ''' ResetColumnsAndRows its columns are: 0 MemberNumber, 1 LastName, 2 FirstName, 3 Tee, 4
    ''' Status, 5 Course, 6 Score, and 7 to 12 the six pools. Many handlers index these positions
    ''' directly, so reordering the columns breaks them.
    ''' </summary>
    Public WithEvents DataGridView1 As New GarraRo.GARMENIX.Windows.Forms.GARMENIXDataGridView
    ''' <summary>
    ''' SetupForNormalPosting and ResetForMiscPosting set this once the page has loaded.
    ''' ResetColumnsAndRows reads it to load saved posting data with 3 instead of -1 as the last
    ''' argument, and then clears it.
    ''' </summary>
    Private bCourseChanged As Boolean = False
    Private CI As GALVOVIOVariables.CourseInfo
    Private iLeagueType As Integer
    Private item As ToolStripMenuItem
    ''' <summary>
    ''' X holds the column and Y the row of the combo cell last clicked. DataGridView1_CellEnter
    ''' starts editing at once only when the entered combo cell differs from this one.
    ''' </summary>
    Private pWhichHasFocus As Point ' for datagridview1
    ''' <summary>
    ''' Limits the pool-size hint in dataGridView1_CellValueChanged to one showing. The
    ''' miscellaneous branch of ToolStripButton4_Click holds it True while it zeroes cells, then
    ''' clears it for the next posting.
    ''' </summary>
    Private bHasPotDlgBeenDisplayed = False
    ''' <summary>
    ''' Holds the comma-separated tee records of the selected course; zero-based field 3 of each
    ''' record is the tee name shown in the Tee column. SetTeesInGrid, AddGuestsToGrid and the
    ''' course-change handler all read this one list.
    ''' </summary>
    Private listCurrentTees As New ArrayList
    ''' <summary>
    ''' True once a majority tee has been applied, so frmGetMajorityTee is not shown again. Both
    ''' cmbCourses_SelectedIndexChanged and ResetParticipantList clear it.
    ''' </summary>
    Private bMajorityTeeSet As Boolean = False
    Private bPostDateChanged As Boolean = False
    ''' <summary>
    ''' While this is True: cmbCourses_SelectedIndexChanged skips SetTeesInGrid, PostingPage_Load
    ''' skips the score-card import, and posting does not re-sort by last name. This lets rows
    ''' loaded from saved strings keep their tees and order. SetTeesInGrid and ResetColumnsAndRows
    ''' clear it.
    ''' </summary>
    Private bLoadingSavedData As Boolean = False
    ''' <summary>
    ''' CellBeginEdit of either grid captures the cell text here. The matching CellEndEdit compares
    ''' against it to decide whether bDataHasChanged is set.
    ''' </summary>
    Private original_value As String = ""
    ''' <summary>
    ''' Once set, the missing-tee warning at the end of SetTeesInGrid is never shown again for this
    ''' form instance, because nothing here resets it.
    ''' </summary>
    Private bMissingTeesDisplayed As Boolean = False
    ''' <summary>
    ''' True only while SetTeesInGrid clears and refills the Tee column's item list.
    ''' </summary>
    Private bReplacingItems As Boolean = False
    Private lblTot(10) As Label
    Private lblPot(10) As Label
    Private TB(10) As TextBox
    ''' <summary>
    ''' This is -1 until ResetColumnsAndRows adds the pool columns, then 6.
    ''' UpdateCellWithColumnTotal writes only when iCol - 6 &lt;= iColAdded. With -1, a pool column
    ''' such as 7 gives 1 &lt;= -1, so nothing is written. With 6, columns 7 to 12 pass.
    ''' </summary>
    Private iColAdded As Integer = -1
    ''' <summary>
    ''' Set while ImportFutureEvent runs. The miscellaneous-posting click it triggers then skips the
    ''' add-participants dialog and the date prompt.
    ''' </summary>
    Private bImportingFutureEvent As Boolean = False

    ' ************These constants will change the mode of the ComboBox************************
    Private Const USE_DATASOURCE As Boolean = False
    ''' <summary>
    ''' With this mode, PostingPage_Load attaches dataGridView1_CellValidating.
    ''' dataGridView1_EditingControlShowing also calls NotifyCurrentCellDirty and re-totals the pool
    ''' column being edited.
    ''' </summary>
    Private MODE As CBO_MODE = CBO_MODE.EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY

    ''' <summary>
    ''' Lets HandleComboBoxItemNotInList add a typed value to an editable column's list instead of
    ''' cancelling the edit with Escape.
    ''' </summary>
    Private Const ALLOW_ADDS As Boolean = True

    ''' <summary>
    ''' Only MODE uses these values. EDITABLE and EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY both attach
    ''' the validating handler that adds typed values to combo lists; only the latter also marks the
    ''' cell dirty when its editor appears.
    ''' </summary>
    Public Enum CBO_MODE
        NORMAL = 0
        EDITABLE
        EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY
    End Enum

    ''' <summary>
    ''' Hides the page while it refreshes. If another part of the program has set
    ''' bPostingsNeedsRefreshed, this runs a full PostingPage_Load; otherwise UpdateEvent only
    ''' realigns the date, the course and the current scheduled event.
    ''' </summary>
    Private Sub frmPostingPage_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Visible = False
        Application.DoEvents()
        If bPostingsNeedsRefreshed Then
            ' The flag is cleared before loading, so later entries only call UpdateEvent until
            ' something sets it again.
            bPostingsNeedsRefreshed = False
            PostingPage_Load(sender, e)
        Else
            UpdateEvent()
        End If
        ' The scheduled-events combo is refilled on every entry, so it always matches
        ' myFutureEventList as it stands at that moment.
        If myEventData.UseFutureEvents Then FillEventsCombo()
        Visible = True
    End Sub

    Private Sub frmPostingPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stores Minimized as the saved window state, along with both grid sizes. ArrangeControls
        ' also writes the sizes and locations, and PostingPage_Load reads them back.
        My.Settings.frmPostingPageState = FormWindowState.Minimized
        My.Settings.PPGrid1Size = DataGridView1.Size
        My.Settings.PPGrid2Size = DataGridView2.Size
    End Sub

    ''' <summary>
    ''' Sets the picker date and course for the coming posting, then makes current any scheduled
    ''' event on that date at that course. In miscellaneous mode it uses today and the first course;
    ''' otherwise it uses myEventData's next course and next date.
    ''' </summary>
    Private Sub UpdateEvent()
        ' The empty Catch means any failure, such as an unparsable date field, quietly ends the
        ' update and keeps whatever was set before it.
        Try
            If bIsMiscPosting Then
                DateTimePicker1.Value = DateTime.Parse(Today)
                If cmbCourses.Items.Count > 0 Then cmbCourses.SelectedIndex = 0
            Else
                FunctionsProprietary.SelectCourseInCombo(cmbCourses, myEventData.NextCourseName, CI)
                DateTimePicker1.Value = DateTime.Parse(CStr(myEventData.NextDate))
            End If
            Dim sFields() As String
            ' Each future-event record is '|'-separated, with field 0 the ID, field 1 the date and
            ' field 3 the course ID. A six-field record gets an empty seventh field written back
            ' into myFutureEventList, so later reads of field 6, as in FillEventsCombo, find it.
            For i As Integer = 0 To myFutureEventList.Count - 1       ' convert to backwards compatability
                sFields = Split(myFutureEventList.Item(i), "|")
                If sFields.Length = 6 Then
                    myFutureEventList.Item(i) = myFutureEventList.Item(i) & "|"
                End If
                sFields = Split(myFutureEventList.Item(i), "|")
                If Not sFields(1) = "" And sFields.Length >= 7 Then
                    ' Both dates are compared as long date strings, so only the day counts. For
                    ' example, events at 9:00 and 14:30 on the same day both match the picker.
                    If Convert.ToDateTime(DateTimePicker1.Text).ToLongDateString = Convert.ToDateTime(sFields(1)).ToLongDateString Then
                        CI = cmbCourses.SelectedItem
                        ' Only an event at the selected course qualifies. SetFutureEvent, given
                        ' that ID, then makes it myFutureEvent. A later match in the loop replaces
                        ' an earlier one.
                        If sFields(3) = CI.ID Then
                            myFutureEvent.ID = sFields(0)
                            If myFutureEventList.Count > 0 Then SetFutureEvent(myFutureEventList, myFutureEvent.ID)
                        End If
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both grids from scratch (columns, layout and rows) and always returns 0. Errors
    ''' only reach the console, so a failure partway leaves the grids partly built. In miscellaneous
    ''' mode the rows are the active members. Otherwise they come from the saved grid strings if the
    ''' user accepts them, or from the saved playing order, falling back to the playing list plus
    ''' guests. Callers follow it with SetTeesInGrid, which fills in tee defaults and row colours.
    ''' </summary>
    Public Function ResetColumnsAndRows() As Integer

        Try
            bLoadingSavedData = False
            ' Use this if this can be used for scores other than golf.
            If DataGridView1.RowCount > 0 Then DataGridView1.Rows.Clear()
            If DataGridView2.RowCount > 0 Then DataGridView2.Rows.Clear()

            ' use DataGridView1.Columns.Clear() if there are columns in the designer
            If DataGridView1.ColumnCount > 0 Then DataGridView1.Columns.Clear()
            If DataGridView2.ColumnCount > 0 Then DataGridView2.Columns.Clear()

            DateTimePicker1.Width = 205

            DataGridView1.RowHeadersVisible = False ' do not display the extra column at the beginning which usually shows which row is selected,  but this is not needed for this DGV

            DataGridView1.ColumnHeadersHeight = 40

            DataGridView1.Left = cmbCourses.Left
            ' The grid sits under the course combo and the playing-order check box, with a
            ' 15-pixel gap.
            DataGridView1.Top = cmbCourses.Top + cmbCourses.Height + chkPlayingOrder.Height + 15
            DataGridView1.AllowUserToAddRows = False ' disable 'add rows by the user' in the datagridView

            DataGridView1.AllowUserToOrderColumns = False

            DateTimePicker1.Left = DataGridView1.Left + DataGridView1.Width + 10

            BtnUpdate.Left = DateTimePicker1.Left
            DataGridView2.Left = DateTimePicker1.Left
            DataGridView2.Top = DataGridView1.Top
            DataGridView2.ColumnHeadersHeight = 40

            ' Holds the six pool columns built below; index 6 of the array is never filled.
            Dim combo(6) As DataGridViewComboBoxColumn

            Dim iTee As Integer = 0
            Dim bUsed As Boolean = False
            Dim textbox As New DataGridViewTextBoxColumn

            ' MemberNumber is hidden, but SetTeesInGrid and ResetParticipantList read column 0 to
            ' identify each member. Guest rows carry '0' here.
            textbox.HeaderText = "Mem #"
            textbox.Name = "MemberNumber"
            textbox.Width = 50
            textbox.Visible = False
            textbox.ReadOnly = True
            DataGridView1.Columns.Add(textbox)

            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Last"
            textbox.Name = "LastName"
            textbox.Width = 65
            textbox.ReadOnly = True
            DataGridView1.Columns.Add(textbox)

            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "First"
            textbox.Name = "FirstName"
            textbox.Width = 55
            textbox.ReadOnly = True
            DataGridView1.Columns.Add(textbox)

            Dim [paramArray] As String()
            Dim tbx As New DataGridViewComboBoxColumn

            tbx.HeaderText = "Tee"
            tbx.Width = 60
            tbx.Name = "Tee"
            tbx.ReadOnly = False

            'load the Tees based on the selected course
            Dim cci As GALVOVIOVariables.CourseInfo
            ' The Tee column offers the tee names (field 3) of the selected course. Choosing the
            ' course here also records it as myEventData.NextCourseNum. A cell value missing from
            ' this list raises DataError, which the empty handlers below swallow.
            cci = cmbCourses.SelectedItem
            myEventData.NextCourseNum = cci.ID

            FunctionsProprietary.LoadAllTeesIntoList(listCurrentTees, cci.ID.ToString)
            iTee = 0
            For iTee = 0 To listCurrentTees.Count - 1
                [paramArray] = listCurrentTees(iTee).Split(","c)
                tbx.Items.Add(Trim([paramArray](3)))
            Next

            DataGridView1.Columns.Add(tbx)

            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Status"
            textbox.Name = "Status"
            textbox.Width = 55
            textbox.ReadOnly = True
            textbox.Visible = False
            DataGridView1.Columns.Add(textbox)

            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Course"
            ' Course, like Status, is hidden. It stores each row's course ID. Posting reads it row
            ' by row and refuses to post while any row's Course is Nothing.
            textbox.Name = "Course"
            textbox.Width = 55
            textbox.ReadOnly = True
            textbox.Visible = False
            DataGridView1.Columns.Add(textbox)

            Dim tbx3 As New DataGridViewComboBoxColumn
            tbx3.Width = 45
            tbx3.MaxDropDownItems = 40
            ' The score choices depend on the league type. Slope leagues get 0 plus 25 to 100 for
            ' nine holes or 55 to 200 otherwise. Points leagues get 0 to 40 or 0 to 80. The column
            ' is named Score either way; only the header says Points, so other code finds it by
            ' that name.
            If iLeagueType = LeagueTypes.Slope Then
                tbx3.Items.Add("0")
                If myEventData.NineHoleLeague Then
                    For iTee = 25 To 100
                        tbx3.Items.Add(CStr(iTee))
                    Next
                Else
                    For iTee = 55 To 200
                        tbx3.Items.Add(CStr(iTee))
                    Next
                End If
                tbx3.Name = "Score"
                tbx3.HeaderText = "Score"
            Else
                If myEventData.NineHoleLeague Then
                    For iTee = 0 To 40
                        tbx3.Items.Add(CStr(iTee))
                    Next
                Else
                    For iTee = 0 To 80
                        tbx3.Items.Add(CStr(iTee))
                    Next
                End If
                tbx3.Name = "Score"
                tbx3.HeaderText = "Points"
            End If
            tbx3.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
            DataGridView1.Columns.Add(tbx3)
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            DataGridView1.AutoResizeColumns()
            DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' DataGridView2 has four columns: 0 pool name, 1 pool size (the only editable one,
            ' shaded light coral), 2 the amount posted in DataGridView1, and 3 what remains for
            ' the pot. UpdateCellWithColumnTotal writes columns 2 and 3 by index.
            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Pool Name"
            textbox.Name = "PoolName"
            textbox.Width = 65
            textbox.Visible = True
            textbox.ReadOnly = True
            textbox.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Columns.Add(textbox)
            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Pool Size"
            textbox.Name = "PoolSize"
            textbox.Width = 45
            textbox.ReadOnly = False
            textbox.DefaultCellStyle.BackColor = Color.LightCoral
            textbox.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Columns.Add(textbox)
            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "Posted to Grid"
            textbox.Name = "Posted"
            textbox.Width = 45
            textbox.ReadOnly = True
            textbox.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Columns.Add(textbox)
            textbox = New DataGridViewTextBoxColumn
            textbox.HeaderText = "For Pot"
            textbox.Name = "ForPot"
            textbox.Width = 45
            textbox.ReadOnly = True
            textbox.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Columns.Add(textbox)
            Dim iColumn As Integer
            iColAdded = 0
            ' All six pool columns (grid columns 7 to 12) are always added, one per myPools.P
            ' entry. Only pools marked used are shown, so the column indices stay fixed whichever
            ' pools are active. Each column offers 0 to 500 and is tagged 'editable', which lets
            ' the editing handlers accept typed amounts.
            For iColumn = 0 To 5
                combo(iColumn) = New DataGridViewComboBoxColumn
                combo(iColumn).DefaultCellStyle.Tag = "editable"
                combo(iColumn).DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                combo(iColumn).HeaderText = myPools.P(iColumn).name
                bUsed = myPools.P(iColumn).used
                combo(iColumn).Width = 50
                combo(iColumn).MaxDropDownItems = 31
                For iTee = 0 To 500
                    combo(iColumn).Items.Add(CStr(iTee))
                Next
                combo(iColumn).AutoComplete = False
                iColAdded = iColAdded + 1
                If bUsed Then
                    combo(iColumn).Visible = True
                Else
                    combo(iColumn).Visible = False
                End If
                DataGridView1.Columns.Add(combo(iColumn))
            Next

            ' The form widens by one pool column width per count in iColAdded. For example, six
            ' 50-pixel columns add 300 pixels.
            Width = Width + combo(0).Width * iColAdded
            ' Positions are recomputed because adding the pool columns changed DataGridView1's
            ' width; ArrangeControls adjusts them again later.
            DataGridView2.Left = DataGridView1.Left + DataGridView1.Width + 10
            cmbCourses.Width = DataGridView1.Width
            DateTimePicker1.Left = DataGridView2.Left
            BtnUpdate.Left = DateTimePicker1.Left
            Label10.Left = DataGridView2.Left
            Label5.Left = DataGridView2.Left
            Dim iBtnPress As Integer
            With myEventData
                ' 7 equals MsgBoxResult.No. So the fresh-load branch below runs unless the
                ' saved-data question is asked and answered Yes.
                iBtnPress = 7
            End With

            Dim iRows As Integer = 0

            Application.DoEvents()

            ' Miscellaneous posting lists every active member, with the Score and pool cells
            ' (column 6 onward) set to '0'.
            If bIsMiscPosting Then
                FunctionsProprietary.ReadPoolsToDataGrid(DataGridView2)

                Dim sList As New ArrayList
                Functions.ReadDataToDataGrid("/GetActive.asp?", DataGridView1, -1, False, sList)

                For i As Integer = 0 To sList.Count - 1
                    sList(i) = sList(i) & ",0"
                Next

                For r As Integer = 0 To DataGridView1.Rows.Count - 1
                    For c As Integer = 6 To DataGridView1.Columns.Count - 1
                        DirectCast(DataGridView1.Rows(r).Cells(c), DataGridViewComboBoxCell).Value = "0"
                    Next
                Next
            Else
                ' Normal posting offers the strings saved by closing, leaving, ToolStripButton5 or
                ' a completed post, but only while myEventData.DataIsSaved is set.
                If myEventData.DataIsSaved Then
                    iBtnPress = Functions.MB("You have Saved Data. Do you want to Import that Data?", MsgBoxStyle.YesNo, "Use Saved Data")
                End If
                If iBtnPress = MsgBoxResult.Yes Then
                    ' Saved rows are made unsortable so they keep their stored order.
                    For Each column As Object In DataGridView1.Columns
                        column.SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                    Application.DoEvents()
                    bLoadingSavedData = True
                    ' The pools grid first, so that each loaded pool cell's re-total finds its row.
                    If sSavedPoolData <> "" Then Functions.LoadDGVFromDelimitedString(sSavedPoolData, DataGridView2, "~", -1)
                    ' After a course change, the saved posting rows are loaded with 3 as the last
                    ' argument; otherwise with -1.
                    If bCourseChanged Then
                        Functions.LoadDGVFromDelimitedString(sSavedPostingData, DataGridView1, "~", 3)
                    Else
                        Functions.LoadDGVFromDelimitedString(sSavedPostingData, DataGridView1, "~", -1)
                    End If
                    ' Loaded rows with no course take the selected course ID, so the course check
                    ' in ToolStripButton4_Click passes for them.
                    For r As Integer = 0 To DataGridView1.Rows.Count - 1
                        Dim cCourse As DataGridViewTextBoxCell = DataGridView1.Rows(r).Cells("Course")
                        If cCourse.Value = "" Then
                            cCourse.Value = CStr(cci.ID)
                        End If
                    Next
                    bCourseChanged = False
                Else
                    Dim sList As New ArrayList
                    myEventData.DataIsSaved = False
                    FunctionsProprietary.ReadPoolsToDataGrid(DataGridView2)
                    ' When a scheduled event is current, its saved order replaces sSavedOrder
                    ' before the roster is read from it.
                    If myEventData.UseFutureEvents And myFutureEvent.ID > -1 Then
                        sSavedOrder = myFutureEvent.SavedOrder
                    End If
                    iRows = Functions.ReadMemoToDataGrid(GALVOVIOVariables.sSavedOrder, DataGridView1, -1, False)
                    ' Rows are sorted by last name unless tee-sheet order is checked. In that case
                    ' sorting is switched off so the order as read is kept.
                    If Not chkPlayingOrder.Checked And Not bLoadingSavedData Then
                        DataGridView1.Sort(DataGridView1.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                    Else
                        For Each column As Object In DataGridView1.Columns
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                        Next
                    End If
                    ' If the saved order gave no rows, the playing list is read and guests are
                    ' appended; iRows counts both.
                    If iRows = 0 Then
                        iRows = Functions.ReadDataToDataGrid("/GetPlaying.asp?", DataGridView1, -1, False, sList)
                        iRows = iRows + AddGuestsToGrid()
                    End If
                    ' Every fresh row gets '0' in Score and in each pool, and the selected course
                    ' when its Course is empty.
                    For r As Integer = 0 To DataGridView1.Rows.Count - 1
                        For c As Integer = 6 To DataGridView1.Columns.Count - 1
                            DirectCast(DataGridView1.Rows(r).Cells(c), DataGridViewComboBoxCell).Value = "0"
                        Next
                        Dim cCourse As DataGridViewTextBoxCell = DataGridView1.Rows(r).Cells("Course")
                        If cCourse.Value = "" Then
                            cCourse.Value = CStr(cci.ID)
                        End If
                    Next
                End If
            End If
            ' Filling the grids does not count as an edit, so no save prompt appears until the
            ' user changes a cell.
            bDataHasChanged = False
            Application.DoEvents()

        Catch ex As Exception
            Console.WriteLine("The process failed: {0}.", ex.ToString())
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Refreshes the Tee column's list, then gives each row a tee. A row gets the member's own tee
    ''' when the course has it; otherwise the majority tee is used. Rows are then coloured by tee,
    ''' and a one-time warning appears if any tee is still blank.
    ''' </summary>
    Private Sub SetTeesInGrid(ByVal listCurrentTees As ArrayList)

        Dim str As String = ""
        Dim bTeeExists As Boolean = False
        Dim iSetCount As Integer = 0
        Dim bSomeMissing As Boolean = False
        Dim sMemberNum As String = "'"
        Dim bWarningPosted As Boolean = False

        Dim cboTee As DataGridViewComboBoxColumn
        cboTee = DataGridView1.Columns("Tee")
        bReplacingItems = True
        cboTee.Items.Clear()
        For iTee As Integer = 0 To listCurrentTees.Count - 1
            Dim [paramArray]() As String = listCurrentTees.Item(iTee).Split(","c)
            cboTee.Items.Add(Trim([paramArray](3)))
        Next
        bReplacingItems = False

        If listCurrentTees.Count > 0 And DataGridView1.Rows.Count > 0 Then

            frmMain.ToolStripProgressBar1.Maximum = 200
            ' Step is 200 divided by the row count, converted to Integer. For example, 40 rows
            ' give 5 and 3 rows give 67. The bar is reset to 0 at the end.
            frmMain.ToolStripProgressBar1.Step = 200 / DataGridView1.Rows.Count

            ' The status text is kept here and restored after the tee lookup.
            Dim sMsg = frmMain.ToolStripStatusLabel5.Text
            frmMain.ToolStripStatusLabel5.Text = "Getting Tee Data......."
            Application.DoEvents()
            Dim sDefaultTee As String = ""
            Dim listTees As New ArrayList

            ' Member tees are fetched once into listTees; GetMemberTee then looks up each row's
            ' member number in that list.
            LoadArrayFromPage("/GetMembersTees.asp?", listTees, False)
            For Each row As DataGridViewRow In DataGridView1.Rows
                sMemberNum = row.Cells(0).Value
                str = FunctionsProprietary.GetMemberTee(sMemberNum, listTees)
                bTeeExists = False
                For i As Integer = 0 To listCurrentTees.Count - 1
                    ' Tee names are compared trimmed and case-insensitively, but the cell receives
                    ' the member's string as returned. For example, 'blue' matches the course tee
                    ' 'Blue' and is stored as 'blue', which the case-sensitive colour switch below
                    ' paints light grey.
                    If LCase(Trim(Split(listCurrentTees.Item(i), ",")(3))) = LCase(Trim(str)) Then
                        row.Cells("Tee").Value = str
                        sDefaultTee = str
                        iSetCount += 1
                        bTeeExists = True
                        Exit For
                    End If
                Next
                ' Guest rows, whose member number is '0' as AddGuestsToGrid writes, get the tee of
                ' the last member matched above them, when there is one.
                If sMemberNum = "0" And sDefaultTee <> "" Then
                    row.Cells("Tee").Value = sDefaultTee
                End If
                If Not bTeeExists And Not bSomeMissing Then
                    bSomeMissing = True
                End If
            Next
            ' When no row got its own tee, the course is handed to frmGetMajorityTee through the
            ' sSelectedCourse globals. The dialog opens only if no majority tee has been set yet
            ' and the course has more than one tee. Otherwise sMajorityTee keeps the course-change
            ' value, which is the last tee in the list.
            If iSetCount = 0 Then
                frmMain.ToolStripStatusLabel5.Text = "Setting Majority Tee......."
                Application.DoEvents()
                Dim cci As GALVOVIOVariables.CourseInfo
                cci = cmbCourses.SelectedItem
                sSelectedCourseFromPosting = cci.Name
                sSelectedCourseIDFromPosting = cci.ID
                If Not bMajorityTeeSet And listCurrentTees.Count > 1 Then frmGetMajorityTee.ShowDialog()

                ' A non-empty sMajorityTee goes to every row. An empty one leaves the rows blank,
                ' and a message follows if any member lacked a tee.
                If sMajorityTee <> "" Then
                    bMajorityTeeSet = True
                    For Each row As DataGridViewRow In DataGridView1.Rows
                        row.Cells("Tee").Value = sMajorityTee
                    Next
                Else
                    If bSomeMissing Then
                        Functions.MB("A Tee must be set for some or all Participants", False, 0)
                    End If
                End If
            End If
            frmMain.ToolStripProgressBar1.Value = 0
            frmMain.ToolStripStatusLabel5.Text = sMsg
            Application.DoEvents()
        Else
            ' With no tees loaded or no rows, every row present gets sMajorityTee, which may be
            ' empty.
            For Each row As DataGridViewRow In DataGridView1.Rows
                row.Cells("Tee").Value = sMajorityTee
            Next
        End If

        For iRow As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim col As Color
            Dim sTee As String = DataGridView1.Rows.Item(iRow).Cells("Tee").Value

            ' The colour depends on the exact, case-sensitive tee name, and anything else,
            ' including blank, gives light grey. EditingComboBox_SelectedIndexChanged and
            ' MenuClick repeat this same mapping, so a change here must be made there too.
            Select Case sTee
                Case "Blue"
                    col = Color.LightBlue
                Case "White"
                    col = Color.White
                Case "Gold"
                    col = Color.Gold
                Case "Green"
                    col = Color.LightGreen
                Case "Red"
                    col = Color.Salmon
                Case "Silver"
                    col = Color.Silver
                Case Else
                    col = Color.LightGray
            End Select
            DataGridView1.Rows.Item(iRow).DefaultCellStyle.BackColor = col
            If Trim(DataGridView1.Rows.Item(iRow).Cells("Tee").Value) = "" Then
                bWarningPosted = True
            End If
        Next
        If bWarningPosted And Not bMissingTeesDisplayed Then
            Functions.MB("A Tee must be set for some Participants", False, 0)
            bMissingTeesDisplayed = True
        End If
        ' Clearing the flag ends the saved-data protection that ResetColumnsAndRows started, so
        ' later course changes set tees again.
        bLoadingSavedData = False
    End Sub

    ''' <summary>
    ''' On closing in normal mode with unsaved edits, offers to keep both grids as '|'-joined
    ''' strings in sSavedPostingData and sSavedPoolData. DataIsSaved then makes the next
    ''' ResetColumnsAndRows offer them back. Closing is never cancelled here.
    ''' </summary>
    Private Sub frmPostingPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sOrder As String
        If Not bIsMiscPosting Then
            If bDataHasChanged Then
                If Functions.MB("Do you want to Save the Posting Data in your Grids?", MsgBoxStyle.YesNo, "Save Data") = MsgBoxResult.Yes Then
                    Dim sCourseResults As String
                    sCourseResults = Functions.SaveDGVToString(DataGridView1, "|")
                    sSavedPostingData = sCourseResults
                    sCourseResults = Functions.SaveDGVToString(DataGridView2, "|")
                    sSavedPoolData = sCourseResults
                    myEventData.DataIsSaved = True
                    bDataHasChanged = False
                End If
            End If
        End If
    End Sub

    Private Sub frmPostingPage_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the posting-page topic of the help file next to the executable; setting Handled
        ' stops the default help processing.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/postpage.htm")
        hlpevent.Handled = True
    End Sub

    ''' <summary>
    ''' Makes the same save offer as closing does. Here, answering No also clears bDataHasChanged,
    ''' so the question is not repeated on the next leave or close.
    ''' </summary>
    Private Sub frmPostingPage_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Dim iResponse As Integer = 0
        If Not bIsMiscPosting Then
            If bDataHasChanged Then
                iResponse = Functions.MB("Do you want to Save the Posting Data in your Grids?", MsgBoxStyle.YesNo, "Save Data")
                If iResponse = vbYes Then
                    Dim sCourseResults As String
                    sCourseResults = Functions.SaveDGVToString(DataGridView1, "|")
                    sSavedPostingData = sCourseResults
                    sCourseResults = Functions.SaveDGVToString(DataGridView2, "|")
                    sSavedPoolData = sCourseResults
                    myEventData.DataIsSaved = True
                    bDataHasChanged = False
                Else
                    bDataHasChanged = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares the page: restores the layout, attaches the grid handlers, loads the courses and
    ''' matches the next event. When the next action is posting results, it also fills Score from a
    ''' single active score-card record for the next date. frmPostingPage_Enter and
    ''' ToolStripMenuItem1_Click call it directly, and each run's AddHandler calls add a further
    ''' subscription to the grid events.
    ''' </summary>
    Private Sub PostingPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.AutoSize = True
            cboConditions.Text = "0"
            Using busyCursor As New WaitCursor
                Me.Visible = False
                Application.DoEvents()
                busyCursor.SetCursorAllForms(Cursors.WaitCursor)

                If myEventData.UseFutureEvents Then
                    If myFutureEventList.Count = 0 Then
                        ' The scheduled-event combo is shown only when future events are in use
                        ' and at least one exists.
                        ToolStripComboBox1.Visible = False
                    Else
                        ToolStripComboBox1.Visible = True
                    End If
                Else
                    ToolStripComboBox1.Visible = False
                End If
                DataGridView1.Visible = True
                BtnUpdate.SendToBack()
                ' bPostingIsLoaded stays False until setup finishes. Meanwhile, restoring
                ' chkPlayingOrder does not trigger a rebuild in its CheckedChanged handler, and
                ' SetupForNormalPosting leaves bCourseChanged unset.
                bPostingIsLoaded = False
                DataGridView1.Height = Me.Height - 150
                ' Saved locations and sizes are restored only when DataGridView1 has already been
                ' positioned (Left is not 0).
                If DataGridView1.Left <> 0 Then
                    DataGridView1.Location = My.Settings.PPGrid1Location
                    DataGridView2.Location = My.Settings.PPGrid2Location
                    DataGridView1.Size = My.Settings.PPGrid1Size
                    DataGridView2.Size = My.Settings.PPGrid2Size
                End If
                DataGridView1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Left
                chkPlayingOrder.Checked = CBool(GetIniSetting("False", sIniFileName, "Settings", "TeeSheetOrder"))

                ToolStripButton3.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                ToolStripButton4.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                Me.BackColor = Color.FromArgb(192, 255, 192)
                iLeagueType = myEventData.LeagueType
                Label5.Text = "Total Pot to Date = " & Format(myEventData.Pot, "$0.00")
                ' The code-created grid appears on the form only after this Add.
                Controls.Add(DataGridView1)
                If bIsMiscPosting Then
                    Label9.Text = "Event Course"
                    Label10.Text = "Event Date"
                Else
                    Label9.Text = "Last Event Course"
                    Label10.Text = "Last Event Date"
                End If

                ' ComboBoxItemNotInList is an event of the GARMENIX grid. The other handlers are
                ' standard DataGridView events attached here because they have no Handles clause.
                AddHandler DataGridView1.ComboBoxItemNotInList, AddressOf Me.HandleComboBoxItemNotInList
                AddHandler DataGridView1.EditingControlShowing, AddressOf dataGridView1_EditingControlShowing
                AddHandler DataGridView1.CellMouseClick, AddressOf dataGridView1_CellMouseClick

                AddHandler DataGridView1.DataError, AddressOf DataGridView1_DataError
                AddHandler DataGridView1.CellValueChanged, AddressOf dataGridView1_CellValueChanged
                ' MODE is a constant set to the dirty-notify mode, so the validating handler is
                ' always attached.
                If MODE = CBO_MODE.EDITABLE Or MODE = CBO_MODE.EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY Then
                    AddHandler DataGridView1.CellValidating, AddressOf dataGridView1_CellValidating
                End If

                UpdateCourses(cmbCourses, "No String")
                UpdateEvent()
                If cmbCourses.SelectedIndex >= 0 Then
                    Dim ccTemp As CourseInfo = cmbCourses.SelectedItem
                    Dim sCourse As String = ccTemp.Name
                    Dim iCourseID As String = ccTemp.ID
                End If

                ' From here on, course and playing-order changes rebuild the grid.
                bPostingIsLoaded = True
                ToolStripMenuItem1.Checked = True
                MiscellaneousPostingToolStripMenuItem.Checked = False
                Dim viewStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
                viewStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
                cmbCourses.Focus()
                Application.DoEvents()
                ArrangeControls()

                If myEventData.NextAction = "Post Results" And Not DataGridView1.CurrentCell Is Nothing And DataGridView1.Rows.Count > 0 Then
                    ' The next event date, formatted as yyyy-MM-dd, selects the matching RoundDate
                    ' in ActiveScoreCards.
                    Dim dt As String = Convert.ToDateTime(myEventData.NextDate).ToString("yyyy-MM-dd")
                    Dim sList As New ArrayList
                    Dim scoreGrid As String(,) = New String(0, 0) {}
                    Functions.LoadArrayFromTable("SELECT ScoreData FROM ActiveScoreCards Where RoundDate = '" & dt & "'", sList)
                    ' Scores are imported only when exactly one record matched and the rows did
                    ' not come from saved data.
                    If sList.Count = 1 And Not bLoadingSavedData Then
                        ' The record is a '|'-separated list of cards, each split on '~'. Field 0
                        ' is 'Last,First' and the remaining fields are summed with Val. For
                        ' example, 'Last,First(2)~4~5~3' totals 12, and the first name is cut at
                        ' '(' to 'First'.
                        Dim primaryArray() As String = Split(sList(0), "|")
                        Dim SecondaryArray() As String
                        ' Each card gets 20 slots: fields fill from slot 0, and slot 19 then holds
                        ' the total.
                        scoreGrid = New String(primaryArray.Length - 1, 19) {}
                        Dim iScore As Integer = 0
                        For k As Integer = 0 To UBound(primaryArray)
                            iScore = 0
                            SecondaryArray = Split(primaryArray(k), "~")
                            For j As Integer = 0 To UBound(SecondaryArray)
                                scoreGrid(k, j) = SecondaryArray(j)
                                If j > 0 Then iScore += CInt(Val(SecondaryArray(j)))
                            Next j
                            scoreGrid(k, 19) = CStr(iScore)
                            Dim s As String()
                            s = Split(SecondaryArray(0), ",")
                            For Each Row As DataGridViewRow In DataGridView1.Rows
                                ' Only names with exactly one comma are matched. Score is set on
                                ' every row whose trimmed first and last names both equal the
                                ' card's.
                                If s.Length = 2 Then
                                    If s(1).Contains("(") Then
                                        Dim iIndex As Integer = s(1).IndexOf("(")
                                        s(1) = s(1).Substring(0, iIndex)
                                    End If
                                    If Row.Cells("FirstName").Value.ToString.Trim = s(1).Trim And Row.Cells("LastName").Value.ToString.Trim = s(0).Trim Then
                                        Row.Cells("Score").Value = scoreGrid(k, 19)
                                    End If
                                End If
                            Next
                        Next k
                    End If
                End If
                Me.Visible = True
                Application.DoEvents()
            End Using

        Catch ex As Exception
            ' On any error, the page is made visible again, the message is shown and the error is
            ' logged.
            Me.Visible = True
            Functions.MB("Error: " & ex.Message, False, 0)
            Using busyCursor As New WaitCursor

            End Using
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' CellValueChanged fires as each cell commits, and CurrentCellDirtyStateChanged commits at
    ''' once. For the current pool column, it shows the one-time hint when the pools' total size
    ''' still reads '$0.00', then re-totals the committed column.
    ''' </summary>
    Private Sub dataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If DataGridView1.CurrentCell.ColumnIndex > 6 Then
            ' The last DataGridView2 row is the totals row, and its column 1 is the summed pool
            ' size.
            If DataGridView2.Rows(DataGridView2.Rows.Count - 1).Cells(1).Value.ToString = "$0.00" And bHasPotDlgBeenDisplayed = False Then
                Dim d = New PopupMessage("Pro Note", "If you fill in the Red boxes in the Accounting Grid, it can help check to be sure you have posted correctly.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                bHasPotDlgBeenDisplayed = True
            End If
        End If
        ' The handler is on the grid, so the committed cell's own column is re-totalled, wherever
        ' the current cell has gone; as for a pool size edit, hidden pools are left alone.
        If e.ColumnIndex > 6 AndAlso DataGridView1.Columns(e.ColumnIndex).Visible Then UpdateCellWithColumnTotal(e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Filters keys typed into the combo editor. In Score and pool columns (index above 5), only
    ''' digits, '.', Backspace and Enter pass; in column 5, '.' is refused too. Setting KeyChar to
    ''' ChrW(0) discards the key, so typing 'x' into a pool cell changes nothing.
    ''' </summary>
    Private Sub EditingComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        'For a DatagridViewcomboBox column, valid values are the items in the list or null
        If DataGridView1.CurrentCell IsNot Nothing Then
            If DataGridView1.CurrentCell.ColumnIndex > 5 AndAlso "0123456789.".IndexOf(e.KeyChar) = -1 AndAlso Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) AndAlso Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                e.KeyChar = ChrW(0) 'handled 
            End If
            If DataGridView1.CurrentCell.ColumnIndex = 5 AndAlso "0123456789".IndexOf(e.KeyChar) = -1 AndAlso Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) AndAlso Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                e.KeyChar = ChrW(0) 'handled 
            End If


        End If
    End Sub

    ''' <summary>
    ''' Enter on the bottom row of a Score or pool column moves the current cell up one row in the
    ''' same column. With only one row, it moves one column left instead. For example, with 10 rows,
    ''' Enter at column 8, row 9 moves to column 8, row 8.
    ''' </summary>
    Private Sub MyComboBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        If e.KeyCode = Keys.Enter Then
            If DataGridView1.CurrentCell IsNot Nothing Then
                If DataGridView1.CurrentCell.ColumnIndex > 5 And DataGridView1.CurrentCell.RowIndex = DataGridView1.RowCount - 1 Then
                    If DataGridView1.RowCount > 1 Then
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex - 1)
                    Else
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex - 1, DataGridView1.CurrentCell.RowIndex)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked text into the cell straight away instead of waiting for the edit to end,
    ''' and re-totals a pool column. It then recolours every row, since the pick may have been a
    ''' tee.
    ''' </summary>
    Private Sub EditingComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not DataGridView1.CurrentCell Is Nothing Then
            Dim comboBox1 As ComboBox = TryCast(sender, ComboBox)
            If Not comboBox1 Is Nothing Then
                DataGridView1.CurrentCell.Value = comboBox1.Text
                If DataGridView1.CurrentCell.ColumnIndex > 6 Then
                    UpdateCellWithColumnTotal(DataGridView1.CurrentCell.ColumnIndex)
                End If

                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    Dim cellValue As String = CStr(DataGridView1.Rows.Item(i).Cells("Tee").Value)
                    Dim col As Color
                    Select Case cellValue
                        Case "Blue"
                            col = Color.LightBlue
                        Case "White"
                            col = Color.White
                        Case "Gold"
                            col = Color.Gold
                        Case "Green"
                            col = Color.LightGreen
                        Case "Red"
                            col = Color.Salmon
                        Case "Silver"
                            col = Color.Silver
                        Case Else
                            col = Color.LightGray
                    End Select
                    DataGridView1.Rows.Item(i).DefaultCellStyle.BackColor = col
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A combo cell whose value is not among its column's items raises DataError. Adding the typed
    ''' text to the items first lets values outside the built list be kept, such as a score of 201
    ''' or a pool amount of 750.
    ''' </summary>
    Private Sub dataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        If TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
            Dim cboColumn As DataGridViewComboBoxColumn
            cboColumn = dgv.Columns(e.ColumnIndex)
            'if the column does not contain the value - add it.
            If Not cboColumn.Items.Contains(e.FormattedValue) Then
                cboColumn.Items.Add(e.FormattedValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For pool columns and Score, switches the editor to DropDown style so amounts can be typed,
    ''' not only picked. It then marks the cell dirty and re-totals a pool column. For every editor
    ''' it attaches the selection, Enter-key and key-filter handlers.
    ''' </summary>
    Private Sub dataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)

        If DataGridView1.CurrentCell IsNot Nothing Then

            ' Under Mono a list takes each typed key alone ("85" finds 80, then 55), so the Score
            ' editor takes typed text as the pool editors do; only its items are kept.
            If e.CellStyle.Tag = "editable" Or DataGridView1.CurrentCell.OwningColumn.Name = "Score" Then

                Dim dgv As DataGridView = DirectCast(sender, DataGridView)

                If TypeOf e.Control Is ComboBox Then
                    Dim cbo As ComboBox = DirectCast(e.Control, ComboBox)

                    If Not cbo Is Nothing Then
                        cbo.DropDownStyle = ComboBoxStyle.DropDown
                        ' Under Mono the text is no longer selected after the style changes, so typing
                        ' would go in front of the amount shown instead of replacing it.
                        cbo.SelectAll()

                        ' Setting NotifyCurrentCellDirty to 'true' 
                        ' causes the OnEditingControlShowing() event  
                        ' to fire each time the value is changed in a combobox column.  
                        If MODE = CBO_MODE.EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY Then
                            dgv.NotifyCurrentCellDirty(True)
                            If dgv.CurrentCell.ColumnIndex > 6 Then
                                UpdateCellWithColumnTotal(dgv.CurrentCell.ColumnIndex)
                            End If
                        End If
                    End If
                End If

            End If

            ' Both variables refer to the same editing control, and the cast assumes the shown
            ' editor is a combo box.
            Dim editor As ComboBox = DirectCast(e.Control, ComboBox)
            Dim editor1 As ComboBox = DirectCast(e.Control, ComboBox)
            If (Not editor Is Nothing) Then
                AddHandler editor.SelectedIndexChanged, AddressOf EditingComboBox_SelectedIndexChanged
                AddHandler editor1.PreviewKeyDown, AddressOf MyComboBox_PreviewKeyDown

                AddHandler editor.KeyPress, AddressOf EditingComboBox_KeyPress
            End If


        End If
    End Sub

    ''' <summary>
    ''' Handles the GARMENIX grid's not-in-list event. In an editable pool column without a data
    ''' source, the typed value is added to both the column and the open editor, then selected. With
    ''' a data source, the entry is refused with a message.
    ''' </summary>
    Private Sub HandleComboBoxItemNotInList(ByVal dgv As DataGridView, ByVal cbo As ComboBox, ByVal cboColumn As DataGridViewComboBoxColumn, ByVal e As DataGridViewCellValidatingEventArgs)

        If ALLOW_ADDS And cboColumn.DefaultCellStyle.Tag = "editable" Then

            If cbo.DataSource Is Nothing Then
                cboColumn.Items.Add(e.FormattedValue)
                cbo.Items.Add(e.FormattedValue)

                cbo.SelectedIndex = cbo.FindStringExact(cbo.Text.Trim)
            Else
                ' Remove this code it if you don't want to display a MsgBox
                Functions.MB("Invalid Entry", False, 0)
                e.Cancel = True
            End If

        Else
            ' Escape abandons the edit, and Cancel keeps the cell from being left with the
            ' unlisted value.
            SendKeys.Send("{ESC}")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Records the clicked combo cell in pWhichHasFocus. Clicks on headers, where an index is -1,
    ''' are ignored.
    ''' </summary>
    Private Sub dataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

        'TRAP ONLY - mouse clicks inside a DataGridViewCell
        'A cell click   MUST be within the bounds of a cell
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            'The CellMouseEventArgs object  specifies which cell was clicked
            ' -- and is RAISED immediately after the mouse press.

            'Test whether  this is presently a combo box cell  
            '-- if so - then set the dropdown style if not already in place
            If Not (DataGridView1(e.ColumnIndex, e.RowIndex).EditType Is Nothing) _
                            AndAlso DataGridView1(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then

                '  'combo box control is not in focus and this has just been clicked
                ' --  this happens when a combo box cell has been clicked on from a cell elsewhere 
                '       within the datagrid
                '..0r - it may  be another combo box cell within the same DGV
                '..OR it may be a DGV in another panel.....
                If Not (pWhichHasFocus.X = e.ColumnIndex) Or Not (pWhichHasFocus.Y = e.RowIndex) Then
                    pWhichHasFocus.X = e.ColumnIndex
                    pWhichHasFocus.Y = e.RowIndex
                End If
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sums pool column iCol and writes the pool's posted and remaining amounts, then the totals
    ''' row. For example, column 9 maps to pools row 2. With pool size 50 and cells 20 and 15,
    ''' Posted becomes 35 and ForPot 15.
    ''' </summary>
    Private Sub UpdateCellWithColumnTotal(ByVal iCol As Integer)
        Dim total As Double = 0.0
        Dim bValuesSet As Boolean = False
        Try
            For Each row As DataGridViewRow In DataGridView1.Rows
                Dim cell As DataGridViewCell = row.Cells(iCol)
                ' Empty cells are skipped, and other values are added as numbers. A non-numeric
                ' value raises an error that the Catch logs, leaving the pools grid unchanged. A
                ' column with only empty cells writes nothing.
                If cell.Value <> "" Then
                    total = total + cell.Value
                    bValuesSet = True
                End If
            Next
            If bValuesSet And iCol - 6 <= iColAdded Then
                ' The pool size is read with Val, so text that does not start with a number counts
                ' as 0.
                DataGridView2.Rows.Item(iCol - 7).Cells(2).Value = CStr(total)
                DataGridView2.Rows.Item(iCol - 7).Cells(3).Value = CStr(Val(DataGridView2.Rows.Item(iCol - 7).Cells(1).Value) - total)
                ' The totals row is recomputed for columns 1 to 3 from all rows above it.
                DataGridView2.Rows.Item(DataGridView2.Rows.Count - 1).Cells(1).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView2, 1)
                DataGridView2.Rows.Item(DataGridView2.Rows.Count - 1).Cells(2).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView2, 2)
                DataGridView2.Rows.Item(DataGridView2.Rows.Count - 1).Cells(3).Value = Functions.GetTotalValueOfDataGridColumnLessLastRow(DataGridView2, 3)
            End If
        Catch ex As Exception
            Using busyCursor As New WaitCursor

            End Using
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Stores both grids as '|'-joined strings and sets DataIsSaved, so the next
    ''' ResetColumnsAndRows offers them back, then closes the form.
    ''' </summary>
    Private Sub SaveDataForLaterPostingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sCourseResults As String
        sCourseResults = Functions.SaveDGVToString(DataGridView1, "|")
        sSavedPostingData = sCourseResults
        sCourseResults = Functions.SaveDGVToString(DataGridView2, "|")
        sSavedPoolData = sCourseResults
        myEventData.DataIsSaved = True
        bDataHasChanged = False
        Me.Close()
    End Sub

    Private Sub DataGridView2_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit
        If DataGridView2.CurrentCell.Value IsNot Nothing Then
            ' Save the original value of the data grid cell to compare later
            original_value = DataGridView2.CurrentCell.Value.ToString
        Else
            original_value = ""
        End If
    End Sub

    ''' <summary>
    ''' Marks the data as changed when the text differs, then re-totals every visible pool column,
    ''' because a new pool size changes each ForPot value.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        If DataGridView2.CurrentCell IsNot Nothing Then
            If DataGridView2.CurrentCell.Value Is Nothing Then DataGridView2.CurrentCell.Value = ""
            If original_value <> DataGridView2.CurrentCell.Value.ToString Then
                bDataHasChanged = True
            End If
            For n As Integer = 7 To 12
                If DataGridView1.Columns.Item(n).Visible = True Then
                    UpdateCellWithColumnTotal(n)
                End If
            Next
        End If
    End Sub

    Private Sub DataGridView2_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellLeave
        ' Commits the edited value into the cell as soon as focus leaves it.
        DataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Reloads the tees for the newly selected course and chooses a fallback majority tee. Normal
    ''' mode then rebuilds the grids and sets tees; miscellaneous mode keeps the columns, clears the
    ''' rows and refills them from ParticipantList.
    ''' </summary>
    Private Sub cmbCourses_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCourses.SelectedIndexChanged
        Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
        Dim sCourse As String = "1"

        bMajorityTeeSet = False

        sCourse = cc.ID
        ' myFlights.data becomes a single record, '1,A,<course ID>,<first time>'.
        myFlights.data = "1,A," & sCourse & "," & myEventData.FirstTime
        Dim tempList As New ArrayList
        Dim bChangedTees As Boolean = False
        ' The previous tee list is copied so it can be compared after reloading.
        For i As Integer = 0 To listCurrentTees.Count - 1
            tempList.Add(listCurrentTees.Item(i))
        Next
        FunctionsProprietary.LoadAllTeesIntoList(listCurrentTees, cc.ID.ToString)
        Dim list1() As String

        ' The tees count as changed when the count differs or any field 3 differs at the same
        ' position; for example, Blue,White against Blue,Red is a change.
        If tempList.Count = listCurrentTees.Count Then
            For i As Integer = 0 To tempList.Count - 1
                Dim primaryArray() As String = Split(tempList.Item(i), ",")
                list1 = Split(listCurrentTees.Item(i), ",")
                If primaryArray(3) <> list1(3) Then
                    bChangedTees = True
                    Exit For
                End If
            Next
        Else
            bChangedTees = True
        End If

        If bChangedTees Then
            FunctionsProprietary.LoadAllTeesIntoList(listCurrentTees, cc.ID.ToString)
        End If

        ' sMajorityTee ends as the last tee's trimmed name; for example, tees Blue, White and Red
        ' leave 'Red'.
        For i As Integer = 0 To listCurrentTees.Count - 1
            Dim [paramArray]() As String = listCurrentTees.Item(i).Split(","c)
            sMajorityTee = Trim([paramArray](3))
        Next
        If Not bIsMiscPosting Then
            SetupForNormalPosting()
            ' Saved rows keep their own tees, so SetTeesInGrid is skipped while they are loading.
            If Not bLoadingSavedData Then SetTeesInGrid(listCurrentTees)
        Else
            ' In miscellaneous mode the rows are cleared and the course is recorded as the last
            ' one used. ResetForMiscPosting then rebuilds the tee menu and re-adds
            ' ParticipantList.
            DataGridView1.Rows.Clear()
            Dim cboCourse As DataGridViewComboBoxColumn
            cboCourse = TryCast(DataGridView1.Columns("Course"), DataGridViewComboBoxColumn)
            myEventData.LastCourseName = cc.Name
            myEventData.LastCourseNum = cc.ID
            If cboCourse IsNot Nothing Then ' the Course column is a text column (ResetColumnsAndRows)
            cboCourse.Items.Clear()
            Dim [paramArray]() As String
            Dim str() As String
            str = Split(myFlights.data, "|")
            Dim lp As Integer = 0
            For lp = 0 To str.Length - 1
                [paramArray] = Split(str(lp), ",")
                cboCourse.Items.Add([paramArray](2))
            Next
            End If
            ResetForMiscPosting()
            SetTeesInGrid(listCurrentTees)
        End If
        ArrangeControls()
    End Sub

    ''' <summary>
    ''' Fits DataGridView1 to its visible columns, then sizes and places the pools grid, labels and
    ''' date picker, and saves the sizes and locations to settings. Nothing happens before
    ''' ResetColumnsAndRows has built at least 11 columns, or while the width already fits.
    ''' </summary>
    Public Sub ArrangeControls()
        DataGridView1.Controls(1).Visible = True  'show the Horizontal scroll bar if hidden
        Using busyCursor As New WaitCursor

            busyCursor.SetCursorAllForms(Cursors.WaitCursor)
            If DataGridView1.ColumnCount >= 11 Then
                Dim iWidth As Integer = 0
                For column As Integer = 0 To DataGridView1.ColumnCount - 1
                    If DataGridView1.Columns.Item(column).Visible = True Then
                        iWidth = iWidth + DataGridView1.Columns.Item(column).Width
                    End If
                Next
                ' If the visible widths sum to 400 and the scroll bar is 17 wide, the width
                ' settles at 421. At 404 it is first set to 400, and the next call moves it to
                ' 421. At 421 nothing below runs, so the pools grid and labels keep their places.
                If Not DataGridView1.Width = iWidth + 4 Then iWidth = iWidth + 4 + SystemInformation.VerticalScrollBarWidth
                If Not DataGridView1.Width = iWidth Then
                    DataGridView1.Width = iWidth
                    iWidth = 0

                    For column As Integer = 0 To DataGridView2.ColumnCount - 1
                        If DataGridView2.Columns.Item(column).Visible = True Then
                            iWidth = iWidth + DataGridView2.Columns.Item(column).Width
                        End If
                    Next
                    ' The pools grid is as wide as its visible columns plus 4, and as tall as its
                    ' header plus visible rows plus 2.
                    If Not DataGridView2.Width = iWidth + 4 Then DataGridView2.Width = iWidth + 4
                    DataGridView2.Left = DataGridView1.Left + DataGridView1.Width + 10
                    If bPostingIsLoaded Then Label5.Visible = True
                    Label10.Left = DataGridView2.Left
                    DateTimePicker1.Left = DataGridView1.Left + DataGridView1.Width + 10
                    BtnUpdate.Left = DateTimePicker1.Left
                    cmbCourses.Width = DataGridView1.Width
                    Dim iHeight As Integer = DataGridView2.ColumnHeadersHeight
                    For row As Integer = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Rows.Item(row).Visible = True Then
                            iHeight += DataGridView2.Rows.Item(row).Height
                        End If
                    Next
                    If Not DataGridView2.Height = iHeight + 2 Then DataGridView2.Height = iHeight + 2
                    Label5.Top = DataGridView2.Top + DataGridView2.Height + 50
                    Label5.Left = DataGridView2.Left
                    ' These settings are what PostingPage_Load restores and FormClosed updates.
                    My.Settings.PPGrid1Size = DataGridView1.Size
                    My.Settings.PPGrid2Size = DataGridView2.Size
                    My.Settings.PPGrid1Location = DataGridView1.Location
                    My.Settings.PPGrid2Location = DataGridView2.Location
                    DataGridView3.Visible = False
                    cboConditions.Left = DataGridView1.Left + DataGridView1.Width - cboConditions.Width
                    Label6.Left = cboConditions.Left - 55
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Appends guest rows and returns how many were added. Guests come from the current scheduled
    ''' event when future events are used, otherwise from myFutureEvent's date.
    ''' </summary>
    Private Function AddGuestsToGrid() As Integer
        Dim iGuests As Integer = 0
        Dim sList() As String
        Dim b(5) As String '6 items
        If cmbCourses.SelectedIndex >= 0 Then
            Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
            Dim sCourse As String = cc.Name
            Dim iCourseID As String = cc.ID
        End If
        Dim listGuests As New ArrayList
        Dim iCntr As Integer
        If myEventData.UseFutureEvents Then
            iCntr = Functions.LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & myFutureEvent.ID.ToString, listGuests, False)
        Else
            iCntr = Functions.LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), listGuests, False)
        End If
        If iCntr > 0 Then
            For Each s As String In listGuests.ToArray(GetType(String))
                Dim sFields() As String = s.Split(CChar("|"))
                ' Only records with 8 or 9 '|'-separated fields are used. Column 0 gets '0', the
                ' last-name column field 2 and the first-name column field 1. When field 5 names a
                ' course tee, column 3 gets that tee record's field 4 and column 4 gets field 5.
                If UBound(sFields) = 7 Or UBound(sFields) = 8 Then
                    b(0) = "0"
                    b(1) = sFields(2)
                    b(2) = sFields(1)
                    b(3) = ""
                    For i As Integer = 0 To listCurrentTees.Count - 1
                        sList = Split(listCurrentTees.Item(i), ",")
                        If sList(3) = sFields(5) Then
                            b(3) = sList(4)
                            b(4) = sFields(5)
                            Exit For
                        End If
                    Next
                    DataGridView1.Rows.Add(b)
                    iGuests += 1
                End If
            Next
        End If
        Return iGuests
    End Function

    ''' <summary>
    ''' Sets tees from a tee-menu item. The tee name is the text after the last space, so 'Set Blank
    ''' Tees to White' gives 'White'; a name containing spaces yields only its last word. Items
    ''' containing 'Blank' fill empty cells only, and the others overwrite every row. The rows are
    ''' then recoloured.
    ''' </summary>
    Public Sub MenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sTee As String = ""
        Dim iIndex As Integer = InStrRev(Trim(sender.text), " ")
        sTee = Mid(Trim(sender.text), iIndex + 1)

        If InStr(sender.text, "Blank") > 0 Then
            Functions.SetBlankColumnValues(DataGridView1, DataGridView1.Columns("Tee").Index, Trim(sTee))
        Else
            Functions.SetAllColumnValues(DataGridView1, DataGridView1.Columns("Tee").Index, Trim(sTee))
        End If

        For iRow As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim col As Color
            Dim sTeeName As String = DataGridView1.Rows.Item(iRow).Cells("Tee").Value

            Select Case sTeeName
                Case "Blue"
                    col = Color.LightBlue
                Case "White"
                    col = Color.White
                Case "Gold"
                    col = Color.Gold
                Case "Green"
                    col = Color.LightGreen
                Case "Red"
                    col = Color.Salmon
                Case "Silver"
                    col = Color.Silver
                Case Else
                    col = Color.LightGray
            End Select
            DataGridView1.Rows.Item(iRow).DefaultCellStyle.BackColor = col
        Next
    End Sub

    ''' <summary>
    ''' Opens the add-tee dialog with the current course in sAddedCourse. The course combo is
    ''' reloaded only when sAddedCourse comes back non-empty and differs from the current course.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        sAddedCourse = cmbCourses.Text
        frmAddTeeToCourse.ShowDialog()
        If sAddedCourse <> "" And sAddedCourse <> cmbCourses.Text Then
            UpdateCourses(cmbCourses, sAddedCourse)     ' the list gets a new course, and the course is selected
        End If
    End Sub

    ''' <summary>
    ''' Replaces the roster with all active members, sets Score and pool cells to '0' according to
    ''' each column's cell type, then sets tees.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Using busyCursor As New WaitCursor
            busyCursor.SetCursorAllForms(Cursors.WaitCursor)
            Dim sList As New ArrayList
            Functions.ReadDataToDataGrid("/GetActive.asp?", DataGridView1, -1, False, sList)

            For i As Integer = 0 To sList.Count - 1
                sList(i) = sList(i) & ",0"
            Next

            For r As Integer = 0 To DataGridView1.Rows.Count - 1
                For c As Integer = 6 To DataGridView1.Columns.Count - 1
                    If DataGridView1.Columns.Item(c).CellType.ToString = "System.Windows.Forms.DataGridViewTextBoxCell" Then
                        DirectCast(DataGridView1.Rows(r).Cells(c), DataGridViewTextBoxCell).Value = "0"
                    ElseIf DataGridView1.Columns.Item(c).CellType.ToString = "System.Windows.Forms.DataGridViewComboBoxCell" Then
                        DirectCast(DataGridView1.Rows(r).Cells(c), DataGridViewComboBoxCell).Value = "0"
                    End If
                Next
            Next
            SetTeesInGrid(listCurrentTees)
        End Using
    End Sub

    ''' <summary>
    ''' After the add-participants dialog returns OK, the rows are rebuilt from ParticipantList, but
    ''' only if it holds any entries.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim response As Integer
        ' the following code was added because the text was too long in the msgbox
        frmAddParticipant.Text = "Add Participants"
        response = frmAddParticipant.ShowDialog()
        If response = DialogResult.OK Then
            If ParticipantList.Count > 0 Then ResetParticipantList()
        End If
    End Sub

    ''' <summary>
    ''' Adds the ParticipantList entries that are not already in the grid. Rows without a tee get
    ''' the course and zeros, then tees are set.
    ''' </summary>
    Private Sub ResetParticipantList()
        Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
        Dim sCourse As String = "1"
        bMajorityTeeSet = False

        sCourse = cc.ID
        Dim row As Integer = 0
        Dim s As String = ""
        If DataGridView1.Rows.Count > 0 Then ' if no rows exist, disregard as this should not happen
            For row = 0 To DataGridView1.Rows.Count - 1 ' remove the existing players - they should be everyone in the datagridView1
                ' An existing row is matched as 'member,last,first'. ArrayList.Remove drops only
                ' the first equal entry and does nothing when there is none.
                s = DataGridView1.Rows.Item(row).Cells(0).Value & "," & DataGridView1.Rows.Item(row).Cells(1).Value & "," & DataGridView1.Rows.Item(row).Cells(2).Value
                ParticipantList.Remove(s) ' remove the string exactly as it appears even if it does not exist.
            Next
        End If
        For row = 0 To ParticipantList.Count - 1
            Dim [paramArray]() As String
            ' Each remaining entry is split on commas, and its fields fill the row from column 0.
            [paramArray] = Split(ParticipantList(row), ",")
            DataGridView1.Rows.Add([paramArray])

            ' New rows without a tee get the course ID in column 5 and zeros in columns 6 to 12.
            If DataGridView1.Item(3, DataGridView1.Rows.Count - 1).Value = Nothing Then
                DataGridView1.Item(5, DataGridView1.Rows.Count - 1).Value = sCourse
                DataGridView1.Item(6, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(7, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(8, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(9, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(10, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(11, DataGridView1.Rows.Count - 1).Value = "0"
                DataGridView1.Item(12, DataGridView1.Rows.Count - 1).Value = "0"
            End If

        Next
        SetTeesInGrid(listCurrentTees)
    End Sub

    ''' <summary>
    ''' Posts the grid. It checks courses, the date, empty cells, tees and score ranges. It flattens
    ''' each row into text2, asks about duplicates, zero scores and a negative pot, then calls
    ''' PostScoresAndWinnings. Afterwards, normal mode moves on to the next event and tab, while
    ''' miscellaneous mode zeroes the amounts and stays. myFutureEvent.ID is reset to -1 on every
    ''' path except the missing-course exit.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim rowValues((DataGridView1.Columns.Count)) As String
        Dim iUnused As Integer = 0
        Dim iWarningRow As Integer = 0
        Dim iBadRow As Integer = 0
        Dim iTee As Integer = 0
        Dim iColumns As Integer = DataGridView1.Columns.Count
        Dim iRows As Integer = DataGridView1.Rows.Count
        Dim text2(iRows, iColumns) As String
        Dim res As Integer = 0
        Dim sTee As String = ""
        Dim sAbbr As String = ""
        Dim sHandicap As String = ""
        Dim listTees As New ArrayList
        Dim pArray() As String
        Dim bZeroScores As Boolean = False
        Dim bDataInWrongBoxes As Boolean = False
        Dim iBtnPress As Integer

        Try
            ' 6 equals vbYes, so posting proceeds unless the future-date question below is
            ' answered No.
            res = 6
            Dim myDate As Date = CDate(DateTimePicker1.Text)


            ' A current scheduled event is re-resolved from the picker date. A six-field record is
            ' padded to seven before the check.
            If myFutureEvent.ID > -1 Then
                Dim sDate As String = DateTimePicker1.Text
                sDate = Convert.ToDateTime(sDate).ToString("yyyy-MM-dd")
                Dim str1 As String = "Select * From FutureEvents Where EventDate = '" & sDate & "'"
                Dim list As New ArrayList
                list.Clear()
                Functions.LoadArrayFromTable(str1, list)
                If list.Count > 0 Then
                    pArray = Split(list(0), "|")
                    If pArray.Length = 6 Then list(0) = list(0) & "|"
                    pArray = Split(list(0), "|")
                    If pArray.Length >= 7 AndAlso Not pArray(1) = "" Then
                        myFutureEvent.ID = CInt(pArray(0))
                        If myFutureEventList.Count > 0 Then
                            SetFutureEvent(myFutureEventList, myFutureEvent.ID)
                        End If
                    Else
                        ' The site's one-field "NoData": no scheduled event on this date.
                        myFutureEvent.ID = -1
                    End If
                End If
            End If

            ' A row whose Course is Nothing stops the post. The answer to the OK/Cancel message is
            ' not read.
            For i = 0 To iRows - 1
                If DataGridView1.Rows.Item(i).Cells("Course").Value Is Nothing Then
                    Functions.MB("Please Select a Course for all Participants before Posting. Operation Aborted!", MsgBoxStyle.OkCancel, "Course Missing")
                    Exit Sub
                End If
            Next

            If myDate > Today Then
                res = Functions.MB("You seem to be posting for a date that is in the future, GALVOVIO will not recognize this as your 'Last Event Date'. Do you want to continue?", MsgBoxStyle.YesNo, "Continue?")
            End If

            If res = vbYes Then
                Using busyCursor As New WaitCursor
                    busyCursor.SetCursorAllForms(Cursors.WaitCursor)

                    ' Ending both edits first commits any value still being typed.
                    DataGridView1.EndEdit()
                    DataGridView2.EndEdit()

                    ' Blank cells from column 4 onward become '0'. A blank member number, name or
                    ' tee marks the grid as bad and stops the post.
                    For iRow = 0 To iRows - 1
                        For iCol As Integer = 0 To iColumns - 1
                            If String.IsNullOrEmpty(CStr(DataGridView1.Rows(iRow).Cells(iCol).Value)) Then
                                If iCol >= 4 Then
                                    DataGridView1.Rows(iRow).Cells(iCol).Value = "0"
                                Else
                                    bDataInWrongBoxes = True
                                End If
                            End If
                        Next
                    Next
                    If Not bDataInWrongBoxes Then
                        ' Sort based on LastName
                        If Not bLoadingSavedData Then
                            DataGridView1.Sort(DataGridView1.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            For Each column As Object In DataGridView1.Columns
                                column.SortMode = DataGridViewColumnSortMode.NotSortable
                            Next
                        End If
                        ' Normal posting saves both grids and sets DataIsSaved before posting, and
                        ' clears sSavedOrder.
                        If Not bIsMiscPosting Then
                            sSavedOrder = ""
                            Dim sCourseResults As String = Functions.SaveDGVToString(DataGridView1, "|")
                            sSavedPostingData = sCourseResults
                            sCourseResults = Functions.SaveDGVToString(DataGridView2, "|")
                            sSavedPoolData = sCourseResults
                            myEventData.DataIsSaved = True
                            bDataHasChanged = False
                            If bObtainedGoodEventData Then UpdateDataBaseFunctions.UpdateEventData()
                        End If

                        Dim sCourseInfo As String = ""
                        Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
                        Dim course As String = cc.Name
                        sCourseInfo = cc.ID.ToString
                        ' put teeinfo into an arraylist
                        Dim listTeeInfo As New ArrayList
                        Dim cTempColMemberships As DataGridViewTextBoxColumn = DataGridView1.Columns("Course")
                        FunctionsProprietary.LoadAllTeesIntoList(listTeeInfo, sCourseInfo)
                        Dim splitTeesInfo() As String = listTeeInfo.ToArray(GetType(String))

                        iUnused = 0
                        listTees.Clear()

                        ' Tee records with 5, 7 or 8 fields become 'name,field 2,field 1' entries
                        ' in listTees.
                        For Each s As String In splitTeesInfo
                            Dim paramArray1() As String = s.Split(","c)
                            If UBound(paramArray1) = 4 Or UBound(paramArray1) = 6 Or UBound(paramArray1) = 7 Then ' if a record
                                listTees.Add(Trim(paramArray1(3)) & "," & Trim(paramArray1(2)) & "," & Trim(paramArray1(1)))
                            End If
                            iUnused = iUnused + 1
                        Next

                        Dim iFirstTime As Integer = 0
                        If DataGridView1.Rows.Count > 0 Then
                            For i = 0 To iRows - 1
                                ' listTees is rebuilt whenever a row's Course differs from the
                                ' course last loaded, so each row is matched against its own
                                ' course's tees.
                                If sCourseInfo <> DataGridView1.Rows(i).Cells("Course").Value Then
                                    sCourseInfo = DataGridView1.Rows(i).Cells("Course").Value.ToString
                                    FunctionsProprietary.LoadAllTeesIntoList(listTeeInfo, sCourseInfo)
                                    splitTeesInfo = listTeeInfo.ToArray(GetType(String))
                                    iUnused = 0
                                    listTees.Clear()
                                    For Each s As String In splitTeesInfo
                                        Dim paramArray1() As String = s.Split(","c)
                                        If UBound(paramArray1) = 4 Or UBound(paramArray1) = 6 Or UBound(paramArray1) = 7 Then ' if a record
                                            listTees.Add(Trim(paramArray1(3)) & "," & Trim(paramArray1(2)) & "," & Trim(paramArray1(1)))
                                        End If
                                        iUnused = iUnused + 1
                                    Next
                                End If
                                ' text2 shifts the cells left past Course. With 13 columns,
                                ' entries 5 to 10 take cells 6 to 11 (Score and pools), entries 11
                                ' and 12 take cells 11 and 12, and entry 0 is the member number.
                                ' Entries 1 to 4 are then replaced below by the date, the tee
                                ' value, the course and the tee abbreviation.
                                For iCol = 0 To iColumns - 1
                                    rowValues(iCol) = CStr(DataGridView1.Rows(i).Cells(iCol).Value)
                                    If iCol > 4 And iCol < iColumns - 2 Then
                                        text2(i, iCol) = DataGridView1.Rows(i).Cells(iCol + 1).Value
                                    Else
                                        text2(i, iCol) = DataGridView1.Rows(i).Cells(iCol).Value
                                    End If
                                    Select Case iCol
                                        Case 1
                                            text2(i, iCol) = Convert.ToDateTime(DateTimePicker1.Text).ToString("yyyy-MM-dd")
                                        Case 2
                                            sTee = DataGridView1.Rows.Item(i).Cells("Tee").Value
                                            ' sAbbr and sHandicap come from the listTees entry
                                            ' whose name equals the row's tee, as its second and
                                            ' third parts.
                                            For iTee = 0 To listTees.Count - 1
                                                pArray = listTees.Item(iTee).Split(","c)
                                                If pArray(0) = sTee Then
                                                    sAbbr = pArray(1)
                                                    sHandicap = pArray(2)
                                                End If
                                                text2(i, iCol) = sHandicap
                                            Next iTee
                                        Case 3 ' replace with course
                                            text2(i, iCol) = DataGridView1.Rows(i).Cells("Course").Value
                                        Case 4
                                            text2(i, iCol) = sAbbr
                                        Case Else
                                    End Select
                                Next
                                Dim iBadScore As Integer = 0
                                ' iWarningRow ends as the 1-based index of the last row with a
                                ' blank tee, or 0 when every tee is set.
                                For Each row As DataGridViewRow In DataGridView1.Rows
                                    iBadScore = iBadScore + 1
                                    If Trim(row.Cells("Tee").Value) = "" Then
                                        iWarningRow = iBadScore
                                    End If
                                Next
                                ' A slope score passes when it is 0 or strictly between 25 and
                                ' 200, so 85 passes but 25 and 200 fail. Points pass when 0 or
                                ' between 0 and 60, so 65 fails. A 0 only raises the zero-score
                                ' question. A failing row is flagged when any value from column 5
                                ' onward is above zero.
                                If myEventData.LeagueType = LeagueTypes.Slope Then
                                    ' check to be sure there is at least some score
                                    If Val(rowValues(6)) = 0 Or (Val(rowValues(6)) > 25 And Val(rowValues(6)) < 200) Then
                                        iBadRow = 0
                                        If Val(rowValues(6)) = 0 Then bZeroScores = True
                                    Else
                                        For iCol = 5 To DataGridView1.Columns.Count - 1 ' - 6 doesn't include column handicap
                                            If Val(rowValues(iCol)) > 0 Then
                                                iBadRow = i + 1
                                                ' Setting i past the last row makes the outer For
                                                ' end after this pass.
                                                i = DataGridView1.Rows.Count
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Else
                                    ' check to be sure there is at least some score
                                    If Val(rowValues(6)) = 0 Or (Val(rowValues(6)) > 0 And Val(rowValues(6)) < 60) Then
                                        iBadRow = 0
                                        If Val(rowValues(6)) = 0 Then bZeroScores = True
                                    Else
                                        For iCol = 5 To DataGridView1.Columns.Count - 1 ' - 6 doesn't include column handicap
                                            If Val(rowValues(iCol)) > 0 Then
                                                iBadRow = i + 1
                                                i = DataGridView1.Rows.Count
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                            iBtnPress = 6
                            ' CheckScoresForExisting gets the flattened rows, and a False result
                            ' triggers the duplicate question. iBtnPress starts at 6 (Yes), so
                            ' posting continues when there is no duplicate.
                            If Not CheckScoresForExisting(text2, iRows, iColumns + 1) Then
                                iBtnPress = Functions.MB("There will be a Duplicate Score on " & DateTimePicker1.Text & " for at least 1 Particpant. Do you want to Continue?", MsgBoxStyle.YesNo, "Duplicate Scores on Date?")
                            End If
                            If iWarningRow = 0 And iBadRow = 0 And iBtnPress = vbYes Then
                                iBtnPress = 6
                                If bZeroScores Then
                                    iBtnPress = Functions.MB("There are Scores that are Zero. These Scores will not be Posted! Continue?", MsgBoxStyle.YesNo, "Zero Scores")
                                End If
                                If iBtnPress = vbYes Then
                                    Dim dPot As Double = 0
                                    If DataGridView2.RowCount > 0 Then

                                        ' dPot is read from the totals row's ForPot text, after
                                        ' the '$'. For example, '$20.00' gives 20, and '-$12.50'
                                        ' gives 12.5 negated to -12.5 by the leading '-'. Without
                                        ' a '$', the whole text is read with Val.
                                        Dim iIndex As Integer = InStr(DataGridView2.Rows(DataGridView2.Rows.Count - 1).Cells(3).Value.ToString, "$")
                                        dPot = Val(Mid(DataGridView2.Rows(DataGridView2.Rows.Count - 1).Cells(3).Value.ToString, iIndex + 1))

                                        If Mid(DataGridView2.Rows(DataGridView2.Rows.Count - 1).Cells(3).Value.ToString, 1, 1) = "-" Then
                                            dPot = dPot * -1
                                        End If
                                    End If
                                    If dPot < 0 Then
                                        iBtnPress = Functions.MB("Is the Amount to Add to the Pot Correct?", MsgBoxStyle.YesNo, "Pot Correct?")
                                    End If
                                    If iBtnPress = vbYes Then
                                        ' The flattened rows are passed with the column count plus
                                        ' one, the value 5 and the conditions text. The state
                                        ' below changes only when this returns True.
                                        If PostScoresAndWinnings(text2, iRows, iColumns + 1, 5, cboConditions.Text) Then
                                            If Not bIsMiscPosting Then
                                                ' Normal mode records the posted date and course as
                                                ' the last event and flags the next-event page for
                                                ' refresh.
                                                myEventData.LastDate = CDate(DateTimePicker1.Text)
                                                myEventData.LastCourseNum = myEventData.NextCourseNum
                                                myEventData.LastCourseName = myEventData.NextCourseName
                                                bNextEventNeedsRefreshed = True
                                                iBtnPress = Functions.MB("Would you like to Compute and Update all of your Web Site Pages? (Recommended)", MsgBoxStyle.YesNo, "Continue?")
                                                If iBtnPress = vbYes Then
                                                    frmMain.UpdateSiteNoMatchPlay()
                                                    If myEventData.UseFutureEvents Then
                                                        Dim p = New PopupMessage("Pro Note", "Update of all Data and Viewable Files Complete. GALVOVIO will move to the Scheduled Events Tab.", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                    Else
                                                        Dim p = New PopupMessage("Pro Note", "Update of all Data and Viewable Files Complete. GALVOVIO will move to the Setup Events Tab.", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                    End If
                                                Else
                                                    If myEventData.UseFutureEvents Then
                                                        Dim p = New PopupMessage("Pro Note", "GALVOVIO will move to the Scheduled Events Tab without Updating your Web Site.", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                    Else
                                                        Dim p = New PopupMessage("Pro Note", "GALVOVIO will move to the Setup Events Tab without Updating your Web Site..", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                    End If
                                                End If
                                                bMiscScoresOrEdited = False
                                                Application.DoEvents()
                                                Dim dtTempDate As Date = CDate(DateTimePicker1.Text)
                                                Dim sSql As String = ""
                                                ' An event posted on a scheduled date can be
                                                ' deleted; the list is then reloaded.
                                                If myFutureEvent.ID <> -1 Then
                                                    Dim x = Me
                                                    x.Focus()
                                                    iBtnPress = Functions.MB("You posted for the Date of a Scheduled Event. Would you like to Delete that Scheduled Event (Recommended if you Posted scores for it.)", MsgBoxStyle.YesNo, "Delete?")
                                                    If iBtnPress = vbYes Then
                                                        sSql = "Delete From FutureEvents Where ID = " & myFutureEvent.ID.ToString
                                                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSql)
                                                        GetFutureEvents(myFutureEventList)
                                                    End If
                                                End If
                                                myFutureEvent.ID = -1
                                                Dim myDates As New ArrayList
                                                ' The next scheduled event after the posted date
                                                ' becomes current. A first result of 'NoData'
                                                ' instead sets the next date to one week later, for
                                                ' example the 7th gives the 14th.
                                                sSql = "Select * From FutureEvents Where EventDate > '" & Convert.ToDateTime(dtTempDate).ToString("yyyy-MM-dd") & "' Order By EventDate"
                                                LoadArrayFromTable(sSql, myDates)
                                                If myDates(0) = "NoData" Then
                                                    myEventData.NextDate = dtTempDate.AddDays(7).ToShortDateString
                                                Else
                                                    Dim sEventFields() As String = Split(myDates(0), "|")
                                                    If sEventFields.Length >= 4 Then
                                                        myFutureEvent.ID = sEventFields(0)
                                                        myFutureEvent.EventDate = CDate(sEventFields(1))
                                                        myFutureEvent.EventData = sEventFields(2)
                                                        myFutureEvent.EventCourse = sEventFields(3)
                                                        myEventData.NextDate = CDate(myFutureEvent.EventDate.ToShortDateString)
                                                    End If
                                                End If
                                                ' The next action changes and DataIsSaved is
                                                ' cleared, so the saved strings are no longer
                                                ' offered. A placeholder tee sheet for the next
                                                ' course and date is uploaded, and the grids are
                                                ' rebuilt.
                                                myEventData.NextAction = "Create Next Event"
                                                myEventData.DataIsSaved = False
                                                If bObtainedGoodEventData Then UpdateDataBaseFunctions.UpdateEventData()
                                                Dim sCourseListt As String = ReportRoutines.CreateDummyHTMLTeeSheet(myEventData.NextCourseName, myEventData.NextDate)
                                                Functions.BufferUploadTextToFile("DataFiles/TeeTimes.html", sCourseListt, False)
                                                sMyHTMLString = sCourseListt
                                                bTeeSheetNeedsRefreshed = True
                                                frmMain.ToolStripStatusLabel5.Text = "Next - " & myEventData.NextAction
                                                Me.ResetColumnsAndRows()
                                                If myEventData.UseFutureEvents Then
                                                    frmMain.TabControl1.SelectTab("FutureEvents")
                                                Else
                                                    frmMain.TabControl1.SelectTab("NextEvent")
                                                End If
                                            Else
                                                ' this is misc posting which uses absent members
                                                For r As Integer = 0 To DataGridView1.Rows.Count - 1
                                                    ' Miscellaneous mode zeroes Score and pools on the
                                                    ' same roster and reloads the pools, so further
                                                    ' rounds can be posted.
                                                    For c As Integer = 6 To DataGridView1.Columns.Count - 1
                                                        DataGridView1.Rows(r).Cells(c).Value = "0"
                                                        DirectCast(DataGridView1.Rows(r).Cells(c), DataGridViewComboBoxCell).Value = "0"
                                                    Next
                                                Next
                                                FunctionsProprietary.ReadPoolsToDataGrid(DataGridView2)
                                                Dim x = Me
                                                x.Focus()
                                                Functions.MB("Posting for " & DateTimePicker1.Text & " Complete. You may continue to post other scores.", False, 0)
                                                bMiscScoresOrEdited = True
                                                ' The hint flag is held True while RefreshEdit and
                                                ' DoEvents run, so the zeroing does not show the
                                                ' pool hint, and is then cleared.
                                                bHasPotDlgBeenDisplayed = True
                                                DataGridView1.RefreshEdit()
                                                Application.DoEvents()
                                                bHasPotDlgBeenDisplayed = False
                                            End If
                                            ' The running pot grows by dPot once the scores are
                                            ' posted, in both posting modes, and Label5 shows the
                                            ' new total.
                                            myEventData.Pot = myEventData.Pot + dPot
                                            Label5.Text = "Total Pot to Date = " & Format(myEventData.Pot, "$0.00")
                                        End If
                                    End If
                                End If
                            ElseIf iWarningRow > 0 Then
                                ' The last row lacking a tee is selected, so the user can find it.
                                DataGridView1.Rows.Item(iWarningRow - 1).Selected = True
                                Dim x = Me
                                x.Focus()
                                Functions.MB("Tee not set. Please select a Tee for this and all Participants", False, 0)
                            ElseIf iBadRow > 0 Then
                                ' The row that failed the score check is selected before the
                                ' message.
                                DataGridView1.Rows.Item(iBadRow - 1).Selected = True
                                Dim x = Me
                                x.Focus()
                                Functions.MB("Bad score. A participant cannot win money and not have a score, or the score posted is out of range. If no score was turned in, you must decide to post an average or above average score, or set all winnings to '0'.", False, 0)
                            End If
                        End If
                    Else
                        Dim x = Me
                        x.Focus()
                        Functions.MB("There is a bad value in the datagrid. Please study your data to find the error.", False, 0)
                    End If
                    listTees.Clear()
                    ' The scheduled event is dropped after every attempt, so the next post
                    ' re-resolves it from the picker date.
                    myFutureEvent.ID = -1

                End Using
            End If
        Catch ex As Exception
            Dim x = Me
            x.Focus()
            Functions.MB("Error: " & ex.Message, False, 0)
            Using busyCursor As New WaitCursor

            End Using
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
        myFutureEvent.ID = -1
    End Sub

    ''' <summary>
    ''' Offers to save edits in normal mode, switches the menu to normal posting, rebuilds the grids
    ''' and sets tees.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Using busyCursor As New WaitCursor
            busyCursor.SetCursorAllForms(Cursors.WaitCursor)
            If Not bIsMiscPosting Then
                If bDataHasChanged Then
                    If Functions.MB("Do you want to Save the Posting Data in your Grids?", MsgBoxStyle.YesNo, "Save Data") = MsgBoxResult.Yes Then
                        Dim sCourseResults As String
                        sCourseResults = Functions.SaveDGVToString(DataGridView1, "|")
                        sSavedPostingData = sCourseResults
                        sCourseResults = Functions.SaveDGVToString(DataGridView2, "|")
                        sSavedPoolData = sCourseResults
                        myEventData.DataIsSaved = True
                        bDataHasChanged = False
                    End If
                End If
            End If
            ToolStripMenuItem1.Checked = True
            MiscellaneousPostingToolStripMenuItem.Checked = False
            ResetColumnsAndRows()
            SetTeesInGrid(listCurrentTees)
        End Using
    End Sub

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Try
            ' CellBeginEdit records the starting text. A failure records an empty string and is
            ' logged, so CellEndEdit can still compare.
            If DataGridView1.CurrentCell.Value IsNot Nothing Then
                ' Save the original value of the data grid cell to compare later
                original_value = DataGridView1.CurrentCell.Value.ToString
            Else
                original_value = ""
            End If
        Catch ex As Exception
            original_value = ""
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing value becomes an empty string, so ToString works and the comparison with
    ''' original_value holds.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If DataGridView1.CurrentCell IsNot Nothing Then
            If DataGridView1.CurrentCell.Value Is Nothing Then DataGridView1.CurrentCell.Value = ""
            If original_value <> DataGridView1.CurrentCell.Value.ToString Then
                bDataHasChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entering a combo cell other than the one recorded in pWhichHasFocus starts editing at once,
    ''' with the text selected, unless the grid edits only programmatically.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

        'The mouse clickis MUST be within the bounds of a cell
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then

            'Test whether  this is presently a combo box cell  
            '-- if so - then set the dropdown style if not already in place
            If Not (DataGridView1(e.ColumnIndex, e.RowIndex).EditType Is Nothing) _
                            AndAlso DataGridView1(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then

                'combo box control is not in focus and this has just been clicked
                '..OR the click is into a combo box cell in another dgv -- so we catch 
                '  that eventuality as well
                If Not (pWhichHasFocus.X = e.ColumnIndex) Or Not (pWhichHasFocus.Y = e.RowIndex) Then
                    If DataGridView1.EditMode <> DataGridViewEditMode.EditProgrammatically Then
                        DataGridView1.BeginEdit(True)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        If DataGridView1.CurrentCell IsNot Nothing Then
            ' Leaving a cell on the last row sets that same cell as current again.
            If e.RowIndex = DataGridView1.RowCount - 1 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
            End If
        End If
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        ' Commits every change as it is made, so CellValueChanged and the pool totals follow each
        ' selection or keystroke rather than waiting until the cell is left.
        DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Loads the last roster and appends guests. The playing list is read only when neither gave
    ''' any rows, then tees are set.
    ''' </summary>
    Private Sub ToolStripSplitButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.Click
        Using busyCursor As New WaitCursor
            busyCursor.SetCursorAllForms(Cursors.WaitCursor)
            Dim sList As New ArrayList
            Dim iRows As Integer = Functions.ReadMemoToDataGrid(myEventData.LastRoster, DataGridView1, -1, False)
            iRows = iRows + AddGuestsToGrid()
            If iRows = 0 Then
                iRows = Functions.ReadDataToDataGrid("/GetPlaying.asp?", DataGridView1, -1, False, sList)
            End If
            SetTeesInGrid(listCurrentTees)
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the grids for the selected course. A course with no tees opens the add-tee dialog
    ''' and rebuilds only if tees now exist. For each tee it builds a pair of 'Set all' and 'Set
    ''' Blank' menu items, both routed to MenuClick.
    ''' </summary>
    Private Sub SetupForNormalPosting()
        Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
        ' Only a change after loading counts, so ResetColumnsAndRows loads saved rows with the
        ' course-change argument.
        If bPostingIsLoaded Then bCourseChanged = True
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()

        Dim listTees As New ArrayList
        FunctionsProprietary.LoadAllTeesIntoList(listTees, cc.ID.ToString)
        If listTees.Count < 1 Then
            Functions.MB("No Tees are set for this course. You must set up at least one set of Tees", False, 0)
            frmAddTeeToCourse.ShowDialog()
            If cmbCourses.SelectedIndex >= 0 Then
                FunctionsProprietary.LoadAllTeesIntoList(listTees, cc.ID.ToString)
            End If
            If listTees.Count < 1 Then
                Functions.MB("No Tees were Added. Please Add at least one Tee to this Course before Posting", False, 0)
            Else
                ResetColumnsAndRows()
            End If
        Else
            ResetColumnsAndRows()
        End If
        If listTees.Count > 0 Then
            ToolStripDropDownButton1.DropDownItems.Clear()
            Dim s() As String = listTees.ToArray(GetType(String))
            Dim lp As Integer = 0
            For Each sText As String In s
                Dim sFirst() As String = sText.Split(","c)
                ' Only records with 5, 7 or 8 comma fields become menu entries, and field 3 is the
                ' tee name that MenuClick reads back from the item text.
                If UBound(sFirst) = 4 Or UBound(sFirst) = 6 Or UBound(sFirst) = 7 Then ' if a record
                    With ToolStripDropDownButton1
                        ToolStripDropDownButton1.DropDownItems.Add("Set all Tees to " & sFirst(3), Nothing, AddressOf MenuClick)
                        ToolStripDropDownButton1.DropDownItems.Add("Set Blank Tees to " & sFirst(3), Nothing, AddressOf MenuClick)
                        Dim item As New ToolStripSeparator
                        ToolStripDropDownButton1.DropDownItems.Add(item)
                    End With
                End If
                lp = lp + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Miscellaneous counterpart of SetupForNormalPosting. It clears only the rows, keeps the
    ''' columns, and reads the tees from the course's tee page instead. It then rebuilds the tee
    ''' menu and re-adds ParticipantList.
    ''' </summary>
    Private Sub ResetForMiscPosting()
        Dim cc As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
        If bPostingIsLoaded Then bCourseChanged = True
        DataGridView1.Rows.Clear()

        Dim sCourse As String = "1"

        Dim listTees As New ArrayList
        If cmbCourses.SelectedIndex >= 0 Then
            Dim cc1 As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
            Dim sCourse2 As String = cc1.Name
            sCourse = cc1.ID
            LoadArrayFromPage("/GetTees.asp?courseid=" & sCourse, listTees, True)
        End If
        If listTees.Count < 1 Then
            Functions.MB("No Tees are set for this course. You must set up at least one set of Tees", False, 0)
            frmAddTeeToCourse.ShowDialog()
            If cmbCourses.SelectedIndex >= 0 Then
                Dim cc1 As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
                Dim sCourse3 As String = cc1.Name
                sCourse = cc1.ID
                LoadArrayFromPage("/GetTees.asp?courseid=" & sCourse, listTees, True)
            End If
            If listTees.Count < 1 Then
                Functions.MB("No Tees were Added. Please Add at least one Tee to this Course before Posting", False, 0)
            End If
        End If
        If listTees.Count > 0 Then
            ToolStripDropDownButton1.DropDownItems.Clear()
            Dim s() As String = listTees.ToArray(GetType(String))
            Dim lp As Integer = 0
            For Each sText As String In s
                Dim sFirst() As String = sText.Split(","c)
                If UBound(sFirst) = 4 Or UBound(sFirst) = 6 Or UBound(sFirst) = 7 Then ' if a record
                    With ToolStripDropDownButton1
                        ToolStripDropDownButton1.DropDownItems.Add("Set all Tees to " & sFirst(3), Nothing, AddressOf MenuClick)
                        ToolStripDropDownButton1.DropDownItems.Add("Set Blank Tees to " & sFirst(3), Nothing, AddressOf MenuClick)
                        Dim item As New ToolStripSeparator
                        ToolStripDropDownButton1.DropDownItems.Add(item)
                    End With
                End If
                lp = lp + 1
            Next
        End If
        ' ParticipantList is re-added after the rows were cleared above.
        If ParticipantList.Count > 0 Then ResetParticipantList()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If DataGridView1.RowCount > 0 Then DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Switches back to normal posting and reloads the page, but only once it has loaded before.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        bIsMiscPosting = False
        If bPostingIsLoaded Then
            Label9.Text = "Last Event Course"
            Label10.Text = "Last Event Date"
            PostingPage_Load(sender, e)
            ToolStripMenuItem1.Checked = True
            MiscellaneousPostingToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub MiscellaneousPostingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiscellaneousPostingToolStripMenuItem.Click
        ' ResetColumnsAndRows runs while bIsMiscPosting still holds its previous value, and its
        ' rows are then cleared. Only after that is miscellaneous mode set.
        ResetColumnsAndRows()
        Label9.Text = "Round Course"
        Label10.Text = "Round Date"
        ToolStripMenuItem1.Checked = False
        MiscellaneousPostingToolStripMenuItem.Checked = True
        If DataGridView1.RowCount > 0 Then
            DataGridView1.Rows.Clear()
        End If

        bIsMiscPosting = True
        ' A manual switch asks for participants and then for the date and course. An import skips
        ' both because ImportFutureEvent fills the rows itself.
        If Not bImportingFutureEvent Then
            ToolStripButton3.PerformClick()
            Functions.MB("Select Proper Date and Course for Posting", False, 0)
        End If
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sending F1 raises frmPostingPage_HelpRequested.
        System.Windows.Forms.SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid from showing its own error dialog when a combo value is not
    ''' in its list.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
    End Sub

    Private Sub DataGridView1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.MouseLeave
        ' Under Mono the editing control shown under the pointer raises MouseLeave too: the pointer has not left.
        If DataGridView1.ClientRectangle.Contains(DataGridView1.PointToClient(Cursor.Position)) Then Exit Sub
        ' When the pointer really leaves the grid, any edit is committed, BtnUpdate's click is
        ' performed and the layout is refreshed.
        DataGridView1.EndEdit()
        BtnUpdate.PerformClick()
        ArrangeControls()
    End Sub

    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
    End Sub

    Private Sub DataGridView2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.MouseLeave
        ' Under Mono the editing control shown under the pointer raises MouseLeave too: the pointer has not left.
        If DataGridView2.ClientRectangle.Contains(DataGridView2.PointToClient(Cursor.Position)) Then Exit Sub
        ' Commits a pending pool-size edit so CellEndEdit re-totals the pools.
        DataGridView2.EndEdit()
        BtnUpdate.PerformClick()
    End Sub

    Private Sub DataGridView3_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView3.DataError
    End Sub

    Private Sub DataGridView3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.MouseLeave
    End Sub

    Private Sub ToolStripDropDownButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click
    End Sub

    ''' <summary>
    ''' Saves the tee-sheet-order choice and rebuilds the grid in the new order. It does nothing
    ''' during loading, while bPostingIsLoaded is still False.
    ''' </summary>
    Private Sub chkPlayingOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlayingOrder.CheckedChanged
        If bPostingIsLoaded Then
            WriteIniSetting(chkPlayingOrder.CheckState, sIniFileName, "Settings", "TeeSheetOrder")
            ResetColumnsAndRows()
            SetTeesInGrid(listCurrentTees)
        End If
    End Sub

    ''' <summary>
    ''' Lists each valid scheduled event as an EventInfo whose name is the long date, the start time
    ''' from field 4, and an optional flight label. Six-field records are padded first, as
    ''' UpdateEvent does.
    ''' </summary>
    Public Sub FillEventsCombo()
        Try
            Using busyCursor As New WaitCursor
                Dim sFields() As String
                Dim item As EventInfo
                Dim sMsg As String = ""

                ToolStripComboBox1.Items.Clear()

                For i As Integer = 0 To myFutureEventList.Count - 1       ' convert to backwards compatability
                    sFields = Split(myFutureEventList.Item(i), "|")
                    If sFields.Length = 6 Then
                        myFutureEventList.Item(i) = myFutureEventList.Item(i) & "|"
                    End If
                    sFields = Split(myFutureEventList.Item(i), "|")
                    If Not sFields(1) = "" And sFields.Length >= 7 Then
                        ' When field 6 contains ':' and 'flight', the text before the first ':' is
                        ' appended; for example, 'Flight A: 8' gives ' Flight A'.
                        If sFields(6).Contains(":") And sFields(6).Trim.ToLower.Contains("flight") Then
                            sMsg = " " & sFields(6).Substring(0, sFields(6).IndexOf(":"))
                        Else
                            sMsg = ""
                        End If
                        item = New EventInfo
                        item.Name = Convert.ToDateTime(sFields(1)).ToLongDateString & " " & Convert.ToDateTime(sFields(4)).ToShortTimeString & sMsg
                        item.ID = sFields(0)
                        ToolStripComboBox1.Items.Add(item)
                    End If
                Next
                ToolStripComboBox1.Text = "<Select to Import Roster>"
            End Using
        Catch ex As Exception
            Functions.MB("Error: " & ex.Message, False, 0)
            Using busyCursor As New WaitCursor

            End Using
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a scheduled event for miscellaneous posting. It makes the event current, switches
    ''' modes without the participant dialog, and selects the event's course and date. It then adds
    ''' a row for each event member found among the active members.
    ''' </summary>
    Public Sub ImportFutureEvent(ByVal EventID As Long)
        Try
            Using busyCursor As New WaitCursor
                SetFutureEvent(myFutureEventList, EventID)
                bImportingFutureEvent = True
                MiscellaneousPostingToolStripMenuItem.PerformClick()

                CI = New CourseInfo
                CI = cmbCourses.SelectedItem
                ' Courses are compared by ID, and the first combo entry whose ID matches the event
                ' course is selected.
                If Not myFutureEvent.EventCourse = CI.ID Then
                    For i As Integer = 0 To cmbCourses.Items.Count - 1
                        CI = New CourseInfo
                        CI = cmbCourses.Items(i)
                        If CI.ID = myFutureEvent.EventCourse Then
                            cmbCourses.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                DateTimePicker1.Text = CStr(myFutureEvent.EventDate)
                Dim MemList As New ArrayList
                Dim DataList As New ArrayList
                Functions.LoadArrayFromPage("/GetActive.asp?", MemList, False)
                Dim eventData() As String
                ' EventData entries are '~'-separated, and each splits on '_'. For example,
                ' '123_abc' is matched on member number '123', and 'abc' follows the member's
                ' fields. The course ID and seven '0's are appended after that.
                eventData = Split(myFutureEvent.EventData, "~")
                Dim scoreData() As String
                Dim parm() As String
                CI = New CourseInfo
                CI = cmbCourses.SelectedItem
                For i As Integer = 0 To eventData.Length - 1
                    scoreData = Split(eventData(i), "_")
                    For j As Integer = 0 To MemList.Count - 1
                        parm = Split(MemList(j), ",")
                        If scoreData(0) = parm(0) Then ' member numbers equal
                            DataList.Clear()
                            For Each s As String In parm
                                DataList.Add(s)
                            Next
                            DataList.Add(scoreData(1))
                            DataList.Add(CI.ID.ToString)
                            For n As Integer = 5 To 11
                                DataList.Add("0")
                            Next
                            Dim parm2() As String
                            parm2 = DataList.ToArray(GetType(String))
                            DataGridView1.Rows.Add(parm2)
                        End If
                    Next
                Next
                ArrangeControls()
                bImportingFutureEvent = False
            End Using
        Catch ex As Exception
            Functions.MB("Error: " & ex.Message, False, 0)
            ' A failed import drops the scheduled event and clears the flag, so the next
            ' miscellaneous switch behaves normally.
            myFutureEvent.ID = -1
            bImportingFutureEvent = False
            Using busyCursor As New WaitCursor

            End Using
            Dim logger As New ErrorLogger
            logger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
    End Sub

    Private Sub frmPostingPage_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Dim item As New EventInfo
        ' Choosing an event in the combo imports it, and nothing happens when no item is selected.
        item = ToolStripComboBox1.SelectedItem
        If Not item Is Nothing Then ImportFutureEvent(item.ID)
    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.Click
    End Sub
End Class
