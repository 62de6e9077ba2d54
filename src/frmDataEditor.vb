Public Class frmDataEditor
    ''' <summary>
    ''' Holds the text of the grid-one cell as it was when editing began. CellEndEdit compares the
    ''' edited value against it to decide whether the row must be sent back.
    ''' </summary>
    Dim original_value1 As String = Nothing
    ''' <summary>
    ''' Holds the text of the grid-two (scores) cell as it was when editing began, for the same
    ''' comparison in DataGridView2_CellEndEdit.
    ''' </summary>
    Dim original_value2 As String = Nothing
    ''' <summary>
    ''' Column (X) and row (Y) of the last combo-box cell whose drop-down CellMouseClick opened. A
    ''' repeat click on that same cell sends no key. The point starts at (0,0), so that cell counts
    ''' as already handled until another combo cell is clicked.
    ''' </summary>
    Dim pWhichHasFocus As Point
    ''' <summary>
    ''' Tells whether grid two's CourseID text column has already been swapped for a combo-box
    ''' column. Enter resets it, so the next row change rebuilds the combo items from the reloaded
    ''' course list.
    ''' </summary>
    Dim bColChanged As Boolean = False
    ''' <summary>
    ''' Kept False while grid one is being rebuilt. Adding rows moves the current cell, and
    ''' CurrentCellChanged uses this flag to skip score lookups for a half-filled grid.
    ''' </summary>
    Dim bGridLoaded As Boolean = False
    ''' <summary>
    ''' Course lines split on commas. Field 0 is read with CInt as the course ID and field 1 is
    ''' shown as tooltip text in grid two.
    ''' </summary>
    Dim myList As New ArrayList

    ''' <summary>
    ''' The grid is refilled only when bDataEditorNeedsRefreshed is set. The course list is always
    ''' reloaded.
    ''' </summary>
    Private Sub FrmDataEditor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        'From TeeSheetOptions Popup Menu in DataGrid
        If bDataEditorNeedsRefreshed Then FillMainDataGrid(CheckBox1.Checked)
        'From Popup Menu in DataGrid
        'Refresh course list here because otherwise new courses created in the menu are lost. Not quite sure why.
        myList.Clear()
        ' Clearing the flag makes the next CurrentCellChanged remove and re-create the CourseID
        ' combo column, so its items match the reloaded list.
        bColChanged = False
        ' myList was cleared just above, so this load does not append to stale entries.
        LoadArrayFromPage("/GetCourses.asp?", myList, True)
        ' Orders the course lines by field 0, which sets the order of the CourseID combo items
        ' built later.
        SortArrayListByFieldValueLowToHigh(myList, 0, ",")
    End Sub

    ''' <summary>
    ''' Rebuilds grid one from scratch and empties grid two. Columns are made from the header line
    ''' of the member data, then one row is added per member line. bShowAll picks which member page
    ''' is read. Grid two is refilled only when CurrentCellChanged fires afterwards.
    ''' </summary>
    Private Sub FillMainDataGrid(ByVal bShowAll As Boolean)
        Dim ar As New ArrayList
        Dim tees As New ArrayList
        Dim x As Integer
        Dim s() As String
        Dim cbc As DataGridViewComboBoxColumn
        Dim c2 As DataGridViewTextBoxColumn
        Dim cbc2 As DataGridViewCheckBoxColumn
        Dim bNoEdit As Boolean = False

        ' Columns and rows of both grids are cleared, so repeated calls never stack duplicate
        ' columns.
        If (DataGridView1.Columns.Count > 0) Then DataGridView1.Columns.Clear()
        If (DataGridView1.Rows.Count > 0) Then DataGridView1.Rows.Clear()
        If (DataGridView2.Columns.Count > 0) Then DataGridView2.Columns.Clear()
        If (DataGridView2.Rows.Count > 0) Then DataGridView2.Rows.Clear()

        ' Removing before adding keeps exactly one subscription however often the grid is
        ' refilled. RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler DataGridView1.CellMouseClick, AddressOf DataGridView1_CellMouseClick
        AddHandler DataGridView1.CellMouseClick, AddressOf DataGridView1_CellMouseClick

        ' The distinct tee values become the items of the "tee" combo column, so any tee found in
        ' the data has a matching choice.
        LoadArrayFromPage("/GetDistinctTees.asp?", tees, False)

        ' bShowAll comes from CheckBox1.
        If bShowAll Then
            LoadArrayFromPage("/GetAllPersonalDataInactive.asp?", ar, False)
        Else
            LoadArrayFromPage("/GetAllPersonalData.asp?", ar, False)
        End If

        'add columns to data grid
        If (ar.Count > 2) Then ' more than just field names listed
            ' Only ar(0) is the header line. Data lines start at index 2 and index 1 is skipped.
            ' Each pipe-separated name becomes one column whose Name and HeaderText are that name,
            ' so later lookups such as Columns("LastName") depend on the header spelling. Column
            ' order equals field order, so the fixed indexes 18 and 22 below rely on the header's
            ' layout.
            For y = 0 To 0 'remember, this file has valid field names, use them to create the grid; only have to do once
                s = Split(CStr(ar(y)), "|")
                For Each str As String In s

                    ' LCase makes the match case-insensitive, while the column Name keeps the
                    ' header's original casing.
                    Select Case LCase(str)
                        Case "playingstatus"
                            ' The fixed-choice combo cells need their values to be in Items. A
                            ' value outside the list raises DataError, which the empty handler
                            ' absorbs.
                            cbc = New DataGridViewComboBoxColumn
                            cbc.HeaderText = str
                            cbc.Name = str
                            cbc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbc.Visible = True
                            cbc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                            cbc.Items.Add("Yes")
                            cbc.Items.Add("No")
                            cbc.Items.Add("Early")
                            cbc.Items.Add("Late")
                            DataGridView1.Columns.Add(cbc)
                        ' The data loop maps "LG" to "L" and "X" to "XL", so those values land on
                        ' these items.
                        Case "shirtsize"
                            cbc = New DataGridViewComboBoxColumn
                            cbc.HeaderText = str
                            cbc.Name = str
                            cbc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbc.Visible = True
                            cbc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                            cbc.Items.Add("S")
                            cbc.Items.Add("M")
                            cbc.Items.Add("L")
                            cbc.Items.Add("XL")
                            cbc.Items.Add("XXL")
                            cbc.Items.Add("XXXL")
                            DataGridView1.Columns.Add(cbc)
                        ' The items come from the distinct-tees page loaded above.
                        Case "tee"
                            cbc = New DataGridViewComboBoxColumn
                            cbc.HeaderText = str
                            cbc.Name = str
                            cbc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbc.Visible = True
                            cbc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            For Each o In tees
                                cbc.Items.Add(o)
                            Next
                            DataGridView1.Columns.Add(cbc)
                        ' Single-letter Y/N choices.
                        Case "birdiestatus"
                            cbc = New DataGridViewComboBoxColumn
                            cbc.HeaderText = str
                            cbc.Name = str
                            cbc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbc.Visible = True
                            cbc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                            cbc.Items.Add("Y")
                            cbc.Items.Add("N")
                            DataGridView1.Columns.Add(cbc)
                        ' The status field becomes a check box headed "Active" while its Name
                        ' stays the header text, so code that looks the column up by name still
                        ' finds it.
                        Case "status"
                            cbc2 = New DataGridViewCheckBoxColumn
                            cbc2.HeaderText = "Active"
                            cbc2.Name = str
                            cbc2.Visible = True
                            cbc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                            DataGridView1.Columns.Add(cbc2)

                        ' Every other field is a plain text column.
                        Case Else ' all other
                            c2 = New DataGridViewTextBoxColumn
                            c2.HeaderText = str
                            c2.Name = str
                            c2.Visible = True
                            c2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Columns.Add(c2)

                    End Select
                Next
            Next
            ' CurrentCellChanged exits early while this is False, so adding rows below triggers no
            ' score queries.
            bGridLoaded = False
            'fill the data
            Dim b As Boolean = False
            ' Each data line must split into at least 23 fields, or s(22) and s(18) throw.
            For y = 2 To ar.Count - 1
                s = Split(CStr(ar(y)), "|")
                ' Upper-casing first lets the mappings below ignore case: "lg" becomes "LG" and
                ' then "L", and "x" becomes "X" and then "XL".
                s(22) = UCase(s(22))
                If s(22) = "LG" Then s(22) = "L" 'shirt size
                If s(22) = "X" Then s(22) = "XL" 'shirt size
                ' The field is converted to Boolean for the checkbox column, which ticks a Boolean only.
                ' A value that VB cannot convert to Boolean throws here.
                b = s(18)
                ' The array slot is rewritten as "True" or "False" to match the Boolean placed in
                ' the cell.
                s(18) = CStr(b)
                ' Rows.Add(s) fills the cells in column order and returns the new row's index.
                ' Cell 18 is then overwritten with the Boolean so the check box shows the right
                ' state.
                DataGridView1.Rows(DataGridView1.Rows.Add(s)).Cells(18).Value = b
            Next
            ' From here on, row changes load that member's scores into grid two.
            bGridLoaded = True

            'cosmetics
            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
            ' Hidden columns remain in the grid, and CellEndEdit still includes their values when
            ' it joins a row for saving.
            For x = 0 To DataGridView1.ColumnCount - 1
                Select Case DataGridView1.Columns(x).Name
                    Case "ID", "PW", "Question", "Answer", "GHINNumber" 'PW,ID,question,answer
                        DataGridView1.Columns(x).Visible = False
                    Case "MemberNumber"
                        DataGridView1.Columns(x).ReadOnly = True
                        DataGridView1.Columns(x).HeaderText = "#"
                        DataGridView1.Columns(x).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                    Case "Clearance", "SlopeIndex", "GHINHandicap", "PersonalHandicap", "USGA"
                        DataGridView1.Columns(x).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '31Aug
                End Select
                ' Each column is sized to all its cells after the rows exist, so the widths
                ' reflect real data.
                DataGridView1.AutoResizeColumn(x, DataGridViewAutoSizeColumnMode.AllCells)
            Next
            ' Only the header text changes with the league type. The column Name stays SlopeIndex,
            ' so lookups by name keep working.
            If myEventData.LeagueType = LeagueTypes.Slope Then
                DataGridView1.Columns("SlopeIndex").HeaderText = "Slope Index"
            End If
            If myEventData.LeagueType = LeagueTypes.Quota Then
                DataGridView1.Columns("SlopeIndex").HeaderText = "Quota"
            End If
            ' The current cell is moved to column 1 of row 0, but only when a current cell already
            ' exists.
            If Not DataGridView1.CurrentCell Is Nothing Then
                If DataGridView1.RowCount > 0 Then DataGridView1.CurrentCell = DataGridView1.Item(1, 0)
            End If


            ' DisplayIndex changes only the on-screen order. Cells(x) still follows field order,
            ' so the joined string in CellEndEdit keeps the server's layout.
            DataGridView1.Columns("LastName").DisplayIndex = 1
            ' Freezing this column keeps it, and every column displayed to its left, fixed during
            ' horizontal scrolling.
            DataGridView1.Columns("FirstName").Frozen = True
        Else ' nothing to display
            ' Reached when the page returned no member lines beyond the first two entries.
            MB("No Data to Display", False, 0)
        End If
    End Sub

    ''' <summary>
    ''' Opens the help file that sits beside the executable at the data topic. Setting Handled stops
    ''' the form passing the request further.
    ''' </summary>
    Private Sub frmDataEditor_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/data.htm")
        hlpevent.Handled = True
    End Sub

    ''' <summary>
    ''' When edits or scores were changed (flag set in the CellEndEdit handlers and on delete),
    ''' leaving the form shows a reminder.
    ''' </summary>
    Private Sub frmDataEditor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If bMiscScoresOrEdited Then
            MB("If you edited data that would affect handicaps you should select 'Update Documents with Current Data' in the 'Utilities' menu before creating a Tee Sheet or Closing GarraRo.", False, 0)
        End If
    End Sub

    ''' <summary>
    ''' The form stays hidden while it is built. The course list is loaded before the grid so the
    ''' CourseID combo items exist when the first row change fills grid two.
    ''' </summary>
    Private Sub frmDataEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'form sizing stuff
        Me.Visible = False
        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.AutoSize = True
        DataGridView1.Dock = DockStyle.Fill
        DataGridView2.Dock = DockStyle.Fill

        ' If the box was checked, clearing it raises CheckedChanged, which fills the grid once
        ' before the call below does it again.
        CheckBox1.Checked = False
        'fill data grids
        Using myWaitCursor As New WaitCursor
            LoadArrayFromPage("/GetCourses.asp?", myList, True)
            SortArrayListByFieldValueLowToHigh(myList, 0, ",")
            ' Every form shows the wait cursor for the length of the Using block.
            myWaitCursor.SetCursorAllForms(Cursors.WaitCursor)

            FillMainDataGrid(CheckBox1.Checked)
        End Using
        Me.Visible = True
        frmMain.PictureBox2.Visible = False
        ' DoEvents lets the now-visible form paint before the message box appears.
        Application.DoEvents()
        MB("Caution: All edits on this dialog are done in real time when you press <Enter> or leave a cell.", False, 0)
        ' The first row is selected so UpdateSelectedPlayerHandicap and the label have a row to
        ' work on.
        If DataGridView1.SelectedRows.Count = 0 AndAlso DataGridView1.RowCount > 0 Then
            DataGridView1.Rows(0).Selected = True
        End If


    End Sub
    ''' <summary>
    ''' An empty handler stops the grid's default error dialog for values it cannot show or parse,
    ''' such as a combo value missing from Items.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

    End Sub

    ''' <summary>
    ''' When user highlights member in grid 1 and the row changes pull up their scores in grid 2
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
        ' bGridLoaded is False while FillMainDataGrid is still adding rows.
        If bGridLoaded = False Then Exit Sub 'if pulled up from popup
        Dim bs As BindingSource
        Dim dt As DataTable
        Dim leaguetype As Integer
        Dim s As String = ""

        If Not DataGridView1.CurrentRow Is Nothing Then
            ' The member number is sent as the query string value for the score lookup.
            s = CStr(DataGridView1.CurrentRow.Cells("MemberNumber").Value)
            Label1.Text = "Scores for " & DataGridView1.CurrentRow.Cells("FirstName").Value & " " & DataGridView1.CurrentRow.Cells("LastName").Value & " Member Number " & DataGridView1.CurrentRow.Cells("MemberNumber").Value & " Slope Index " & DataGridView1.CurrentRow.Cells("SlopeIndex").Value

            ' A value of 1 hides the Points column and a value of 2 hides the Score column in the
            ' loop below.
            leaguetype = myEventData.LeagueType
            bs = New BindingSource
            ' The returned table is bound through a BindingSource. Grid two's columns are
            ' generated from the table, so their Names are the table's column names matched below.
            dt = ReadDataToDataset("/GetPlayerScores.asp?membernumber=" & s)
            bs.DataSource = dt
            DataGridView2.DataSource = bs

            ' Each column is checked by name: ID and MemberNumber are hidden, the rating headers
            ' are relabelled, and P1 through P6 take their headers from myPools.P(0) through P(5).
            For x = 0 To DataGridView2.ColumnCount - 1
                Select Case DataGridView2.Columns(x).Name
                    Case "ID", "MemberNumber"
                        DataGridView2.Columns(x).Visible = False
                    Case "Points"
                        If leaguetype = 1 Then DataGridView2.Columns(x).Visible = False
                    Case "Score"
                        If leaguetype = 2 Then DataGridView2.Columns(x).Visible = False
                    Case "SlopeRating"
                        DataGridView2.Columns(x).HeaderText = "Course Rating"
                    Case "CourseRating"
                        DataGridView2.Columns(x).HeaderText = "Slope Rating"
                    Case "P1"
                        DataGridView2.Columns(x).HeaderText = myPools.P(0).name
                    Case "P2"
                        DataGridView2.Columns(x).HeaderText = myPools.P(1).name
                    Case "P3"
                        DataGridView2.Columns(x).HeaderText = myPools.P(2).name
                    Case "P4"
                        DataGridView2.Columns(x).HeaderText = myPools.P(3).name
                    Case "P5"
                        DataGridView2.Columns(x).HeaderText = myPools.P(4).name
                    Case "P6"
                        DataGridView2.Columns(x).HeaderText = myPools.P(5).name
                End Select

                ' Every score column is centered and sized to its contents.
                DataGridView2.Columns(x).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView2.AutoResizeColumn(x, DataGridViewAutoSizeColumnMode.AllCells)
            Next

            '31Aug
            DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            'replace CourseID with combobox; because the std textbox saus the data has to be numeric, but some member data includes letters (c-11) which didn't look good
            If bColChanged = False And DataGridView2.ColumnCount > 0 Then
                ' Width and position are saved first so the combo column replaces the text column
                ' in the same place and size.
                Dim w As Integer = DataGridView2.Columns("CourseID").Width
                Dim x As Integer = DataGridView2.Columns("CourseID").Index
                DataGridView2.Columns.Remove("CourseID")
                Dim cbc2 = New DataGridViewComboBoxColumn
                With cbc2
                    .Width = w
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Items are added as Integers from field 0 of each course line, for example
                    ' "12,…" gives 12, so they match the integer CourseID values in the table. A
                    ' non-numeric field 0 makes CInt throw.
                    For y = 0 To myList.Count - 1
                        Dim str() As String = myList(y).Split(","c)
                        .Items.Add(CInt(str(0)))
                    Next
                    ' Binding by DataPropertyName makes the combo show and edit the table's
                    ' CourseID value.
                    .DataPropertyName = "CourseID"
                    .HeaderText = "CourseID"
                    .Name = "CourseID"
                End With
                DataGridView2.Columns.Insert(x, cbc2)
                ' Setting the flag means later row changes keep this column instead of rebuilding
                ' it.
                bColChanged = True
            End If
            ' Only the local reference is dropped. The grid keeps using the BindingSource it was
            ' given.
            bs = Nothing

        End If
    End Sub
    ''' <summary>
    ''' keep track of changes so other windows can be updated
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' Convert.ToString turns Nothing into an empty string, matching the empty string
        ' CellEndEdit puts in place of Nothing.
        If (DataGridView1.CurrentCell IsNot Nothing) Then
            original_value1 = Convert.ToString(DataGridView1.CurrentCell.Value)
        End If
    End Sub
    ''' <summary>
    ''' set flag to alert other windows that they nead to be refreshed from the data base (since a member update can affect other windows indirectly)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If (DataGridView1.CurrentCell IsNot Nothing) Then
            ' Replacing Nothing with "" lets ToString run and compare equal to an empty original.
            If DataGridView1.CurrentCell.Value Is Nothing Then DataGridView1.CurrentCell.Value = ""
            ' Only a real text change is saved: "M" to "L" is sent, while re-entering "M" is not.
            If (DataGridView1.CurrentCell.Value.ToString <> original_value1) Then
                'save change
                Dim s As String = ""
                Dim x As Integer = 0
                ' The loop joins every column but the last with "|", including hidden ones, in
                ' column index order. After the loop x equals ColumnCount - 1, so the last value
                ' is added without a trailing separator. Three cells a, b, c give "a|b|c", the
                ' same pipe layout the rows were read from.
                For x = 0 To DataGridView1.ColumnCount - 2
                    s &= DataGridView1.CurrentRow.Cells(x).Value & "|"
                Next
                s &= DataGridView1.CurrentRow.Cells(x).Value
                ' The whole row is sent, not just the changed cell.
                UpdatePersonalData(s)
                ' The flag drives the reminder in frmDataEditor_Leave.
                bMiscScoresOrEdited = True
            End If
        End If
    End Sub

    Private Sub DataGridView2_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit
        If (DataGridView2.CurrentCell IsNot Nothing) Then
            ' Stores the cell's text before editing for the comparison in
            ' DataGridView2_CellEndEdit.
            original_value2 = DataGridView2.CurrentCell.Value.ToString
        End If
    End Sub
    ''' <summary>
    ''' If a score/member is edited update everything related
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        If (DataGridView2.CurrentCell IsNot Nothing) Then
            ' Nothing becomes "" so the ToString comparison below can run.
            If DataGridView2.CurrentCell.Value Is Nothing Then DataGridView2.CurrentCell.Value = ""
            If (DataGridView2.CurrentCell.Value.ToString <> original_value2) Then
                'save change
                Dim ar As New ArrayList
                'build this because want cell to change in grid even if input cell changes (e.g. selecting locking screen)
                Dim r As New Round
                ' The Round is built from every field of the current row, not only the edited
                ' cell. CInt rounds to the nearest even integer on a half, so a Score of 72.5
                ' becomes 72.
                r.rd = CStr(DataGridView2.CurrentRow.Cells("RoundDate").Value)
                r.score = CInt(DataGridView2.CurrentRow.Cells("Score").Value)
                r.points = CInt(DataGridView2.CurrentRow.Cells("Points").Value)
                r.sr = CDbl(DataGridView2.CurrentRow.Cells("SlopeRating").Value)
                r.cr = CInt(DataGridView2.CurrentRow.Cells("CourseRating").Value)
                ' CourseID is read from the combo column bound to the table's CourseID.
                r.cn = CInt(DataGridView2.CurrentRow.Cells("CourseID").Value)
                r.p1 = CDbl(DataGridView2.CurrentRow.Cells("P1").Value)
                r.p2 = CDbl(DataGridView2.CurrentRow.Cells("P2").Value)
                r.p3 = CDbl(DataGridView2.CurrentRow.Cells("P3").Value)
                r.p4 = CDbl(DataGridView2.CurrentRow.Cells("P4").Value)
                r.p5 = CDbl(DataGridView2.CurrentRow.Cells("P5").Value)
                r.p6 = CDbl(DataGridView2.CurrentRow.Cells("P6").Value)
                ' ID identifies which stored round the update applies to.
                r.id = CInt(DataGridView2.CurrentRow.Cells("ID").Value)
                ar.Add(r)
                'want to do before updating member Slope Index
                UpdateScore(ar)
                ' The handicap is recomputed for the rows selected in grid one, and their
                ' SlopeIndex and USGA cells are refreshed.
                UpdateSelectedPlayerHandicap()
                ' The flag drives the reminder in frmDataEditor_Leave.
                bMiscScoresOrEdited = True
            End If
        End If
    End Sub
    'corrects a bug with drop down combobox
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' Attached by AddHandler in FillMainDataGrid rather than by Handles. Clicks on headers,
        ' which have index -1, are ignored.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            If Not DataGridView1.Item(e.ColumnIndex, e.RowIndex).EditType Is Nothing Then
                ' The cell's editor type is compared by its full type name to detect combo-box
                ' cells.
                If DataGridView1.Item(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then
                    ' F4 opens the drop-down of the active combo editor, so one click selects the
                    ' cell and shows its list. The position is recorded so a repeat click on the
                    ' same cell does not send F4 again.
                    If Not pWhichHasFocus.X = e.ColumnIndex Or Not pWhichHasFocus.Y = e.RowIndex Then
                        SendKeys.Send("{F4}")
                        pWhichHasFocus.X = e.ColumnIndex
                        pWhichHasFocus.Y = e.RowIndex
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView2_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellMouseEnter
        ' Only header rows and columns other than index 6 are skipped. Tooltips are set on column
        ' 6 alone.
        If e.RowIndex = -1 Or e.ColumnIndex <> 6 Then Exit Sub 'or need rows to start at 0
        ' A DBNull CourseID clears the tooltip. An ID with no matching course line leaves the
        ' tooltip unchanged.
        If Not IsDBNull(DataGridView2.Item("CourseID", e.RowIndex).Value) Then
            For y As Integer = 0 To myList.Count - 1
                Dim str() As String = Split(CStr(myList(y)), ",")
                ' The first course line whose field 0 equals the row's CourseID supplies the
                ' tooltip from field 1. The search stops there.
                If CInt(str(0)) = CInt(DataGridView2.Rows(e.RowIndex).Cells("CourseID").Value) Then
                    DataGridView2.Item(e.ColumnIndex, e.RowIndex).ToolTipText = str(1)
                    Exit Sub
                End If
            Next
        Else
            DataGridView2.Item(e.ColumnIndex, e.RowIndex).ToolTipText = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Left empty so that bad values in grid two never show the grid's default error dialog.
    ''' </summary>
    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        'handles problems with bad dates, etc. preventing user from editing
    End Sub

    ''' <summary>
    ''' Delete removes every selected score from storage after a confirmation, then removes those
    ''' rows from the grid.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        Dim s As String
        If DataGridView2.SelectedRows.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                If DataGridView2.SelectedRows.Count > 1 Then
                    s = "Are you sure yo want to Delete these Scores? This cannot be reversed!"
                Else
                    s = "Are you sure yo want to Delete this Score? This cannot be reversed!"
                End If
                If MB(s, 4, "Are You Sure?") = DialogResult.Yes Then
                    For Each r As DataGridViewRow In DataGridView2.SelectedRows
                        ' bLocalVersion selects between a local SQL delete and the remote delete
                        ' page.
                        If bLocalVersion Then
                            Dim scoreId As Long
                            ' The command is sent only when the ID parses as a Long. Only that
                            ' parsed number is placed in the SQL text, and an unparsable ID is
                            ' skipped.
                            If Long.TryParse(Convert.ToString(r.Cells("ID").Value), scoreId) Then
                                UpdateLocally("DELETE FROM RoundData WHERE ID = " & CStr(scoreId))
                            End If
                        Else
                            ' The remote page receives the ID cell's value as the id parameter.
                            SendQueryToAspPage("/DeleteScore.asp?", "id=" & r.Cells("ID").Value)
                        End If
                    Next
                    bMiscScoresOrEdited = True
                    ' Rows are removed from the last selected index down, because each removal
                    ' shrinks SelectedRows. A forward loop would skip rows.
                    For x As Integer = DataGridView2.SelectedRows.Count - 1 To 0 Step -1
                        DataGridView2.Rows.Remove(DataGridView2.SelectedRows(x))
                    Next
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.MouseLeave
        ' Under Mono the editing control shown under the pointer raises MouseLeave too: the pointer has not left.
        If DataGridView2.ClientRectangle.Contains(DataGridView2.PointToClient(Cursor.Position)) Then Exit Sub
        ' EndEdit commits any open edit, which raises CellEndEdit and saves the change before the
        ' update button runs.
        DataGridView2.EndEdit()
        BtnUpdate.PerformClick()
    End Sub
    Private Sub DataGridView2_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView2.UserDeletingRow
        ' Built-in row deletion is always cancelled, so rows leave grid two only through the
        ' confirmed path in KeyDown.
        e.Cancel = True
    End Sub
    Private Sub DataGridView1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.MouseLeave
        ' Under Mono the editing control shown under the pointer raises MouseLeave too: the pointer has not left.
        If DataGridView1.ClientRectangle.Contains(DataGridView1.PointToClient(Cursor.Position)) Then Exit Sub
        ' Commits the open edit, which saves it through CellEndEdit, before pressing the update
        ' button.
        DataGridView1.EndEdit()
        BtnUpdate.PerformClick()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The course editor opens non-modally, so this form stays usable. Enter reloads the course
        ' list when focus returns.
        FrmCourseEditor.Show()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' The transfer dialog is modal.
        frmDataTransfer.ShowDialog()
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sending F1 raises HelpRequested, which frmDataEditor_HelpRequested handles.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub SplitContainer3_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer3.Panel1.Paint

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Checking the box reloads grid one from the page that includes inactive members.
        FillMainDataGrid(CheckBox1.Checked)
    End Sub
    ''' <summary>
    ''' sort by player ID not especially useful but having a unique remembered sort is
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles DataGridView1.SortCompare
        ' Only column 0 gets a custom comparison, made as integers: 5 against 12 gives -1, so 5
        ' sorts first where text order would put "12" first. Equal values give 1. If CInt throws,
        ' Handled stays False and the grid's default comparison is used.
        Dim x As Integer = 0
        If e.Column.Index = 0 Then
            Try
                x = IIf(CInt(e.CellValue1) < CInt(e.CellValue2), -1, 1)
                e.SortResult = x
                e.Handled = True
            Catch
            End Try
        End If

    End Sub

    Private Sub tsBtnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCut.Click
        ' Scrolls grid one so the Status column is the first visible scrolling column before the
        ' message explains deactivation.
        DataGridView1.FirstDisplayedScrollingColumnIndex = DataGridView1.Columns("Status").Index
        MB("You cannot 'Delete' a Members Data, instead you can simply make a Member 'Inactive'. Uncheck the 'Status' box to deactivate a Member. This will eliminate the Member from all of your other pages and list and you can re-activate them at any time.", False, 0)
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub ToolStripRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripRefresh.Click
        ' The picture on the main form is shown only when bShowPhotos is set, and is hidden again
        ' at the end.
        If bShowPhotos Then
            frmMain.PictureBox2.Visible = True
        End If
        Application.DoEvents()
        ' Controls are copied to an array first because Controls.Clear changes the collection.
        ' Disposing them from the array avoids iterating a collection while it changes.
        Dim oldControls(Me.Controls.Count - 1) As Control
        Me.Controls.CopyTo(oldControls, 0)
        Me.Controls.Clear()
        For Each oldControl As Control In oldControls
            oldControl.Dispose()
        Next
        InitializeComponent()
        ' The Load handler ignores its arguments, so passing e for both is enough to run it
        ' directly.
        frmDataEditor_Load(e, e)
        frmMain.PictureBox2.Visible = False
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' same as MdiForm function except just change grid one
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateSelectedPlayerHandicap()
        Dim lbltxt As String = frmMain.ToolStripStatusLabel5.Text
        Dim ar As ArrayList
        Dim strArr() As String
        For Each r As DataGridViewRow In DataGridView1.SelectedRows
            ar = New ArrayList
            ' Trimming removes padding from the member number before the computation.
            ComputeAndUpdateSingleHandicap(r.Cells("MemberNumber").Value.ToString.Trim, ar)
            ' The result is applied only when the computation returns exactly one entry.
            If ar.Count = 1 Then ' only displays the warning once
                UpdateHandicaps(ar)
                strArr = Split(CStr(ar(0)), ",")
                ' The entry must split into three comma-separated fields: "a,12.4,10.8" puts 12.4
                ' in SlopeIndex and 10.8 in USGA.
                If strArr.Length = 3 Then
                    r.Cells("SlopeIndex").Value = strArr(1)
                    r.Cells("USGA").Value = strArr(2)
                    ' The label is rebuilt from CurrentRow, not from r, so it shows the row that
                    ' has focus.
                    Label1.Text = "Scores for " & DataGridView1.CurrentRow.Cells("FirstName").Value & " " & DataGridView1.CurrentRow.Cells("LastName").Value & " Member Number " & DataGridView1.CurrentRow.Cells("MemberNumber").Value & " Slope Index " & DataGridView1.CurrentRow.Cells("SlopeIndex").Value
                End If
            End If
        Next
        ' Restores the status text saved at the start, replacing whatever the calls above left
        ' there.
        frmMain.ToolStripStatusLabel5.Text = lbltxt

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub
End Class
