' Handles posting a round's scores and winnings, deleting scheduled events, the saved-document and
' score-card views, the flight-count setting and the splitter layout. The posting handler reads
' DataGridView4 (one participant per row, with the score in column 6 and money columns after it)
' and the pool total in DataGridView5. It validates them and builds a string array for
' PostScoresAndWinnings. It then updates the shared GALVOVIOVariables event data and, where the
' user agrees, the web pages, scheduled events and tee sheet. Deletion from the toolbar button or
' the context menu goes through DeleteEvent, which sends DELETE statements on FutureEvents to the
' league database and refills the events grid.
#Region "Imports"

Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports GarraRo.APS.Windows.Forms
Imports System.Drawing.Printing

#End Region

Partial Public Class frmVersaTab
    Inherits Form

    ''' <summary>
    ''' Validates and posts the grid in stages. Every row must have a course, and a future date
    ''' needs confirmation. Blank cells from column 5 on become "0", while a blank in columns 0 to 4
    ''' aborts. The grid is then saved to globals, copied into sArray, range-checked, checked for
    ''' duplicates and posted. MB results are compared with 6, which the code treats as the Yes
    ''' answer of a Yes/No prompt (style 4). iReturn starts at 6, so a prompt that is skipped counts
    ''' as agreement.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        'post scores and winnings 

        Dim rowA(DataGridView4.Columns.Count) As String
        ' j ends as the 1-based position of the first row with a bad score, and k as that of the
        ' last row with a blank Tee, or 0 when there is none; they choose the error message and
        ' the row to select after the loops.
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim c As Integer = DataGridView4.Columns.Count
        Dim r As Integer = DataGridView4.Rows.Count
        ' VB array bounds are upper bounds, so rowA and sArray each have one slot more per
        ' dimension than the grid; sArray is passed on with c + 1 as its column count.
        Dim sArray(r, c) As String
        Dim cn As Integer = 0
        Dim sTee As String = ""
        Dim sRating As String = ""
        Dim sSlope As String = ""
        Dim myArray() As String
        ' Set when any row's column 6 score is 0, which later brings up a warning that those
        ' scores will not be posted.
        Dim bScoreIsZero As Boolean = False
        ' Set when a blank is found in columns 0 to 4, which stops posting with the "bad value"
        ' message.
        Dim bEmptyScore As Boolean = False

        Try
            Dim iReturn As Integer = 6

            ' CDate throws on picker text it cannot parse; the Catch below reports that.
            Dim dDateTextBox2 As DateTime = CDate(DateTimePicker2.Text)
            For rr = 0 To r - 1
                ' A Course cell that was never filled holds Nothing, so posting stops here before
                ' anything is changed.
                If DataGridView4.Rows(rr).Cells("Course").Value Is Nothing Then
                    MB("Please Select a Course for all Participants before Posting. Operation Aborted!", 1, "Course Missing")
                    Exit Sub
                End If
            Next

            If dDateTextBox2 > Today Then
                iReturn = MB("You seem to be posting for a date that is in the future, GALVOVIO will not recognize this as your 'Last Event Date'. Do you want to continue?", 4, "Continue?")
            End If

            If iReturn = 6 Then
                ' The WaitCursor is disposed at End Using, also when an exception leaves the
                ' block.
                Using wc As New WaitCursor()
                    wc.SetCursorAllForms(Cursors.WaitCursor)

                    ' EndEdit commits any cell still being edited so its value is seen by the
                    ' checks and copies below.
                    DataGridView4.EndEdit()
                    DataGridView5.EndEdit()

                    ' check for empty cells and give them a score of 0 and therefore no winnings.

                    For rr = 0 To r - 1
                        For cc = 0 To c - 1
                            ' Convert.ToString gives "" for a cell never filled in, whose value
                            ' is Nothing.
                            If String.IsNullOrEmpty(Convert.ToString(DataGridView4.Rows(rr).Cells(cc).Value)) Then
                                ' Columns 5 and up are numeric score and money columns, so a blank
                                ' there counts as 0; columns 0 to 4 cannot be defaulted.
                                If cc >= 5 Then
                                    DataGridView4.Rows(rr).Cells(cc).Value = ("0")
                                Else
                                    bEmptyScore = True
                                End If

                            End If
                        Next
                    Next
                    If Not bEmptyScore Then

                        ' reorder the datagrid rows to order of data entry, otherwise it jumbles the data that we retrieve it upon loading the for that date after posting....


                        If Not bLoadingSavedData Then
                            ' Sorting happens before SaveDGVToString and the copy into sArray, so
                            ' both follow last-name order. When saved data is being loaded,
                            ' sorting is instead switched off for every column so the loaded order
                            ' stays.
                            DataGridView4.Sort(DataGridView4.Columns("LastName"), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            For Each col In DataGridView4.Columns
                                col.SortMode = DataGridViewColumnSortMode.NotSortable
                            Next
                        End If

                        GALVOVIOVariables.sSavedOrder = ""
                        ' The grid and pool are saved as text with "|" between cells, and
                        ' bDataHasChanged is cleared. This happens before the database post, so
                        ' the saved copy remains even if posting later stops.
                        GALVOVIOVariables.sSavedPostingData = SaveDGVToString(DataGridView4, "|")
                        GALVOVIOVariables.sSavedPoolData = SaveDGVToString(DataGridView5, "|")
                        GALVOVIOVariables.bDataHasChanged = False
                        ' save the datagrid in a global.

                        If GALVOVIOVariables.bObtainedGoodEventData Then
                            ' UpdateEventData runs only when the event data was read successfully,
                            ' so a failed read is not written back.
                            UpdateEventData() ' unchanged, just so we have the datetime right.
                        End If

                        Dim c4 As DataGridViewTextBoxColumn = DataGridView4.Columns("Course")
                        Dim Tees As Integer = 0

                        ' Now to commit this datagridview to the database

                        If DataGridView4.Rows.Count > 0 Then

                            ' Each row is copied twice. rowA keeps the raw cell values for the
                            ' score checks. sArray gets the raw values with columns 1 to 4
                            ' replaced by the posting date, tee rating, course name and slope.
                            For Row = 0 To r - 1
                                For Col = 0 To c - 1
                                    rowA(Col) = DataGridView4.Rows(Row).Cells(Col).Value
                                    sArray(Row, Col) = DataGridView4.Rows(Row).Cells(Col).Value

                                    Select Case Col

                                        Case 1 ' event date

                                            ' The posting date from the picker is written in
                                            ' yyyy-MM-dd form for every row, whatever the cell
                                            ' held.
                                            sArray(Row, Col) = Convert.ToDateTime(DateTimePicker2.Text).ToString("yyyy-MM-dd")

                                        Case 2 ' Tee Name

                                            ' listCurrentTees entries are comma-separated, with
                                            ' the rating in field 1, the slope in field 2 and the
                                            ' tee name in field 3. The entry matching this row's
                                            ' Tee supplies both values, and the last matching
                                            ' entry wins. Column 2 is handled before column 4, so
                                            ' sSlope is already set when the slope column is
                                            ' written. When no entry matches, sRating and sSlope
                                            ' keep the values from an earlier row.
                                            sTee = DataGridView4.Rows(Row).Cells("Tee").Value

                                            For Tees = 0 To listCurrentTees.Count - 1
                                                myArray = listCurrentTees.Item(Tees).Split(","c)
                                                If myArray(3) = sTee Then
                                                    sSlope = myArray(2)
                                                    sRating = myArray(1)
                                                End If
                                                sArray(Row, Col) = sRating
                                            Next
                                        Case 3 ' Course Name

                                            sArray(Row, Col) = DataGridView4.Rows(Row).Cells("Course").Value

                                        Case 4 ' Slope 

                                            sArray(Row, Col) = sSlope

                                        Case Else

                                    End Select
                                Next

                                cn = 0

                                ' Counts rows from 1 and leaves k at the position of the last row
                                ' whose Tee is blank; it runs for every outer row but gives the
                                ' same result each time.
                                For Each dgvRow As DataGridViewRow In DataGridView4.Rows
                                    cn += 1
                                    If Trim(dgvRow.Cells("Tee").Value) = "" Then
                                        k = cn
                                    End If
                                Next

                                ' Slope leagues accept a column 6 score of 0 or 26 to 199. For
                                ' example, 85 passes, while 210 fails and, since column 6 itself
                                ' is above 0, marks the row bad. An out-of-range row is marked bad
                                ' only if some column from 6 on is positive, so a negative score
                                ' with no positive winnings passes.
                                If GALVOVIOVariables.myEventData.LeagueType = LeagueTypes.Slope Then
                                    If (Val(rowA(6)) = 0) Or (Val(rowA(6)) > 25 And Val(rowA(6)) < 200) Then
                                        ' A passing row resets j, but a failing row ends the loop,
                                        ' so j is never cleared once it is set.
                                        j = 0
                                        If Val(rowA(6)) = 0 Then
                                            bScoreIsZero = True
                                        End If
                                    Else
                                        For i = 6 To DataGridView4.Columns.Count - 1
                                            If (Val(rowA(i)) > 0) Then
                                                j = Row + 1
                                                ' Setting the loop variable to the row count ends
                                                ' the outer loop after this row, so j keeps the
                                                ' 1-based position of the first bad row found.
                                                Row = DataGridView4.Rows.Count
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Else
                                    ' Other leagues accept 0 or 1 to 59. For example, 36 passes,
                                    ' and 72 marks the row bad because column 6 itself is
                                    ' positive.
                                    If (Val(rowA(6)) = 0) Or (Val(rowA(6)) > 0 And Val(rowA(6)) < 60) Then
                                        j = 0
                                        If Val(rowA(6)) = 0 Then
                                            bScoreIsZero = True
                                        End If
                                    Else
                                        For i = 6 To DataGridView4.Columns.Count - 1
                                            If (Val(rowA(i)) > 0) Then
                                                j = Row + 1
                                                Row = DataGridView4.Rows.Count
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Next

                            iReturn = 6
                            ' A False result from CheckScoresForExisting leads to the
                            ' duplicate-score prompt. Declining leaves iReturn other than 6, so
                            ' nothing is posted, though the tee and score messages below still
                            ' show if k or j is set.
                            If Not CheckScoresForExisting(sArray, r, c + 1) Then
                                iReturn = MB("There will be a Duplicate Score on " & DateTimePicker2.Text & " for at least 1 Particpant. Do you want to Continue?", 4, "Duplicate Scores on Date?")
                            End If

                            If j = 0 And k = 0 And iReturn = 6 Then ' No bad scores found and tees are set for all participants.
                                iReturn = 6
                                If bScoreIsZero Then
                                    iReturn = MB("There are Scores that are Zero. These Scores will not be Posted! Continue?", 4, "Zero Scores")
                                End If

                                If iReturn = 6 Then

                                    ' Set before posting and checked again before a scheduled
                                    ' event is deleted.
                                    bWeArePosting = True
                                    ' To find the amount that we add to the Pot
                                    ' We need to find the last occurrence of the "$" sign in the total pot. This is 3rd column of last line of Pool. 
                                    ' after that "$" is the numeric value, which may be negative. 

                                    Dim sAddMoney = DataGridView5.Rows.Item(DataGridView5.Rows.Count - 1).Cells.Item(3).Value
                                    ' InStr finds the first "$" in the fourth cell (index 3) of
                                    ' the last pool row, and Val reads the number after it; a
                                    ' leading "-" makes the amount negative. For example, "-$40"
                                    ' gives x = 2 and Val("40") = 40, then -40, which asks for
                                    ' confirmation, while "$25.50" gives 25.5. With no "$", x is 0
                                    ' and Val reads from the first character.
                                    Dim x As Integer = InStr(sAddMoney.ToString, "$")
                                    Dim nAddMoney = Val(Mid(DataGridView5.Rows.Item(DataGridView5.Rows.Count - 1).Cells.Item(3).Value.ToString, x + 1))

                                    If Mid(DataGridView5.Rows.Item(DataGridView5.Rows.Count - 1).Cells.Item(3).Value.ToString, 1, 1) = "-" Then ' then its nagative 
                                        nAddMoney *= -1 ' make it negative
                                    End If
                                    If nAddMoney < 0 Then
                                        iReturn = MB("Is the Amount to Add to the Pot Correct?", 4, "Pot Correct?")
                                    End If

                                    If iReturn = 6 Then
                                        ' PostScoresAndWinnings gets the array, the row count r,
                                        ' the column count c + 1, the value 6 and the ConditionsCB
                                        ' text; a False return skips every later update.
                                        ' bIsMiscPosting then chooses between closing out the
                                        ' event and a miscellaneous posting that leaves the form
                                        ' ready for more.
                                        If PostScoresAndWinnings(sArray, r, c + 1, 6, ConditionsCB.Text) Then
                                            If Not GALVOVIOVariables.bIsMiscPosting Then

                                                ' The posted date and the course that was stored as
                                                ' next become the last event.
                                                GALVOVIOVariables.myEventData.LastDate = CDate(DateTimePicker2.Text)
                                                GALVOVIOVariables.myEventData.LastCourseNum = GALVOVIOVariables.myEventData.NextCourseNum
                                                GALVOVIOVariables.myEventData.LastCourseName = GALVOVIOVariables.myEventData.NextCourseName

                                                GALVOVIOVariables.bNextEventNeedsRefreshed = True
                                                iReturn = MB("Would you like to Compute and Update all of your Web Site Pages? (Recommended)", 4, "Continue?")
                                                If iReturn = 6 Then

                                                    ' Runs only when the user accepts the web-site
                                                    ' update; the popup text depends on UseFutureEvents
                                                    ' and bUseVersaTab.
                                                    frmMain.UpdateSiteNoMatchPlay()

                                                    If GALVOVIOVariables.myEventData.UseFutureEvents Then
                                                        If GALVOVIOVariables.bUseVersaTab Then
                                                            Dim p As New PopupMessage("Pro Note", "Update of all Data and Viewable Files Complete.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                        Else
                                                            Dim p As New PopupMessage("Pro Note", "Update of all Data and Viewable Files Complete. GALVOVIO will move to the Scheduled Events Tab.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                        End If

                                                    Else
                                                        Dim p As New PopupMessage("Pro Note", "Update of all Data and Viewable Files Complete. GALVOVIO will move to the Setup Events Tab.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)

                                                    End If
                                                End If

                                                GALVOVIOVariables.bMiscScoresOrEdited = False

                                                ' Lets queued window messages be processed before
                                                ' the saved-data and scheduled-event steps continue.
                                                Application.DoEvents()

                                                Dim dPostingDate As Date = DateTimePicker2.Text
                                                Dim sBuffer As String = ""

                                                ' After posting saved data, the stored copy is
                                                ' discarded, the saved-data menu disabled and the
                                                ' grid reset; otherwise a scheduled event for this
                                                ' date may be deleted.
                                                If bSavedDataDisplayed Then
                                                    ' get rid of saved zone now
                                                    GALVOVIOVariables.sSavedPostingData = ""
                                                    GALVOVIOVariables.sSavedPoolData = ""
                                                    GALVOVIOVariables.myEventData.DataIsSaved = False
                                                    bSavedDataDisplayed = False
                                                    ddSavedData.Enabled = False
                                                    ResetColumnsAndRows(False)

                                                Else

                                                    ' An ID of -1 marks that no scheduled event is
                                                    ' loaded; it is set back to -1 after this branch
                                                    ' either way.
                                                    If GALVOVIOVariables.myFutureEvent.ID <> -1 Then
                                                        Me.Focus()
                                                        iReturn = MB("You posted for the Date of a Scheduled Event. Would you like to Delete that Scheduled Event (Recommended if you Posted scores for it.)", 4, "Delete?")
                                                        If iReturn = 6 And (bWeArePosting = True) Then ' Yes

                                                            ' The numeric ID is concatenated into the statement.
                                                            ' The database name is the league name lowercased
                                                            ' with spaces removed, e.g. "Tuesday Club" becomes
                                                            ' "tuesdayclub". GetFutureEvents then reloads the
                                                            ' scheduled-event list.
                                                            sBuffer = "Delete From FutureEvents Where ID = " & GALVOVIOVariables.myFutureEvent.ID.ToString
                                                            SendSQL(GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "").ToLower, sBuffer)
                                                            GetFutureEvents(GALVOVIOVariables.myFutureEventList)

                                                        End If
                                                        bWeArePosting = False
                                                    End If

                                                    GALVOVIOVariables.myFutureEvent.ID = -1
                                                End If
                                                FillEventsGrid()
                                                ' The next date comes from the future event's
                                                ' EventDate, which keeps its value after the ID
                                                ' reset above. The next course comes from the
                                                ' selected combo item, which must be a CourseInfo.
                                                If GALVOVIOVariables.myEventData.ID > 0 Then
                                                    GALVOVIOVariables.myEventData.NextDate = CDate(GALVOVIOVariables.myFutureEvent.EventDate.ToShortDateString)
                                                    Dim cI As GALVOVIOVariables.CourseInfo = cmbCourses.SelectedItem
                                                    GALVOVIOVariables.myEventData.NextCourseNum = cI.ID
                                                    GALVOVIOVariables.myEventData.NextCourseName = cI.Name
                                                End If

                                                ' The pool amount is added to the pot only after the
                                                ' scheduled-event handling, then the event data is
                                                ' saved if it was read correctly.
                                                GALVOVIOVariables.myEventData.Pot += nAddMoney
                                                GALVOVIOVariables.myEventData.NextAction = "Create Next Event"
                                                If GALVOVIOVariables.bObtainedGoodEventData Then
                                                    UpdateEventData()
                                                End If
                                                ' iReturn now holds the last prompt's answer: the
                                                ' delete prompt when a scheduled event was loaded,
                                                ' otherwise the web-update prompt. Only a Yes builds
                                                ' and uploads the placeholder tee sheet for the next
                                                ' course and date and opens the tee times view.
                                                If iReturn = 6 Then

                                                    Dim sHTMLString As String = CreateDummyHTMLTeeSheet(GALVOVIOVariables.myEventData.NextCourseName, GALVOVIOVariables.myEventData.NextDate)
                                                    BufferUploadTextToFile("DataFiles/TeeTimes.html", sHTMLString, False)
                                                    GALVOVIOVariables.sMyHTMLString = sHTMLString
                                                    GALVOVIOVariables.bTeeSheetNeedsRefreshed = True
                                                    frmMain.ToolStripStatusLabel5.Text = "Next - " & GALVOVIOVariables.myEventData.NextAction
                                                    TeeTimesToolStripMenuItem2.PerformClick()
                                                End If

                                            Else

                                                ' clear all scores entered so they cannot be entered again and increment pot
                                                For row = 0 To DataGridView4.Rows.Count - 1
                                                    ' Only columns from 6 on are zeroed, so names,
                                                    ' course and tee stay for another posting on a
                                                    ' different date.
                                                    For col = 6 To DataGridView4.Columns.Count - 1
                                                        DataGridView4.Rows.Item(row).Cells(col).Value = "0"
                                                    Next
                                                Next

                                                ' Refills the pool grid after the posting, before
                                                ' the pot is increased.
                                                ReadPoolsToDataGrid(DataGridView5)
                                                Dim p As New PopupMessage("Pro Note", "Posting for " & DateTimePicker2.Text & " Complete. You may continue to post other scores.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                                                GALVOVIOVariables.bMiscScoresOrEdited = True
                                                ' bHasPotDlgBeenDisplayed is True only while
                                                ' RefreshEdit and DoEvents run, so handlers fired by
                                                ' that refresh see it set.
                                                bHasPotDlgBeenDisplayed = True
                                                DataGridView4.RefreshEdit()
                                                Application.DoEvents()
                                                bHasPotDlgBeenDisplayed = False
                                                GALVOVIOVariables.myEventData.Pot += nAddMoney
                                            End If
                                        End If
                                    End If

                                End If

                            ElseIf k > 0 Then
                                ' k - 1 and j - 1 turn the 1-based positions back into row indexes
                                ' so the row at fault is selected.
                                DataGridView4.Rows(k - 1).Selected = True
                                Me.Focus()
                                Call MB("Tee not set. Please select a Tee for this and all Participants", False, 0)

                            ElseIf j > 0 Then

                                DataGridView4.Rows(j - 1).Selected = True
                                Me.Focus()
                                Call MB("Bad score. A participant cannot win money and not have a score, or the score posted is out of range. If no score was turned in, you must decide to post an average or above average score, or set all winnings to '0'.", False, 0)
                            End If
                        End If

                    Else
                        Me.Focus()
                        Call MB("There is a bad value in the datagrid. Please study your data to find the error.", False, 0)
                    End If


                End Using
            End If

        Catch ex As Exception
            ' Any exception during posting is shown and written to the error log with its stack
            ' trace; globals or database rows already changed are not restored.
            Me.Focus()
            Call MB("Error: " & ex.Message, False, 0)
            Using New WaitCursor

            End Using
            Dim theError As New ErrorLogger
            theError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' The setting is written to the ini file only once the form has loaded and no saved data is
    ''' loading, so changes made by code during those phases are neither stored nor acted on.
    ''' Unchecking re-imports the selected scheduled event by its ID, while checking resets the
    ''' grid's columns and rows.
    ''' </summary>
    Private Sub ChkPlayingOrder_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlayingOrder.CheckedChanged

        Application.DoEvents()

        If bFormLoaded And bLoadingSavedData = False Then

            WriteIniSetting(chkPlayingOrder.Checked, GALVOVIOVariables.sIniFileName, "Settings", "TeeSheetOrder")

            If chkPlayingOrder.Checked = False Then
                If DataGridView1.SelectedRows.Count >= 1 Then
                    ImportFutureEvent(Val(DataGridView1.CurrentRow.Cells("ID").Value))
                End If

            Else
                ResetColumnsAndRows(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores the light green background (192, 255, 192) of the browser document when the pointer
    ''' enters the events grid, if the holder page is loaded. And evaluates both operands, so the
    ''' flag is read even when WebBrowser1 is Nothing.
    ''' </summary>
    Private Sub DataGridView1_MouseEnter(sender As Object, e As EventArgs) Handles DataGridView1.MouseEnter

        If (WebBrowser1 IsNot Nothing) And (GALVOVIOVariables.bIsHolderLoaded) Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If

    End Sub

    Private Sub DeleteEventToolStripMenuItem_Click(sender As Object, e As EventArgs)
        DeleteEvent()
    End Sub
    ''' <summary>
    ''' bEditing is True for the whole call so other handlers can tell a delete is under way. With
    ''' no current row nothing happens. After one confirmation, each selected row is deleted by its
    ''' own DELETE on FutureEvents, and an event dated after today triggers a reminder to tell
    ''' members. The posting grid is then emptied and the events grid refilled.
    ''' </summary>
    Public Sub DeleteEvent()
        bEditing = True

        If DataGridView1.CurrentRow Is Nothing Then
        Else
            Dim bEnableNowScreen As Boolean = False

            If DataGridView1.SelectedRows.Count > 0 Then
                If MB("Are you sure you want to Delete the Selected Event(s)?", 4, "Delete?") = 6 Then
                    For Each row As DataGridViewRow In DataGridView1.SelectedRows
                        If Convert.ToDateTime(row.Cells("EventDate").Value) > Today() Then
                            bEnableNowScreen = True
                        End If

                        ' The ID cell's text is trimmed and concatenated into the statement as is.
                        Dim sID As String = row.Cells("ID").Value.ToString.Trim
                        Dim sBuffer As String = "Delete From FutureEvents Where ID = " & sID
                        SendSQL(GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "").ToLower, sBuffer)
                    Next
                    If DataGridView4.RowCount > 0 Then
                        DataGridView4.Rows.Clear()
                        Application.DoEvents()
                    End If
                    FillEventsGrid()
                End If
            ElseIf DataGridView1.SelectedRows.Count > 1 Then
                Call MB("You can only Delete 1 Event at a Time.", False, 0)

            Else
                ' Reached when a row is current but none is selected.
                Call MB("You Must Select 1 Event to Delete.", False, 0)
            End If
            If bEnableNowScreen Then
                Call MB("Be sure to Notify your Members of this Change!", False, 0)
            End If
        End If
        bEditing = False
    End Sub
    ''' <summary>
    ''' The Delete button, like the context menu item below, is enabled only when there is a current
    ''' row and exactly one row is selected.
    ''' </summary>
    Private Sub DataGridView1_MouseLeave(sender As Object, e As EventArgs) Handles DataGridView1.MouseLeave

        If Not DataGridView1.CurrentRow Is Nothing Then
            If DataGridView1.SelectedRows.Count = 1 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If

    End Sub

    Private Sub DeleteEventToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DeleteEventToolStripMenuItem.Click
        DeleteEvent()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening

        If Not DataGridView1.CurrentRow Is Nothing Then
            If DataGridView1.SelectedRows.Count = 1 Then
                DeleteEventToolStripMenuItem.Enabled = True
            Else
                DeleteEventToolStripMenuItem.Enabled = False
            End If
        Else
            DeleteEventToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shows a message naming the error context, then one more for each context it recognises. For
    ''' a ConstraintException it sets error text on the row and cell and sets ThrowException to
    ''' False, so the grid does not raise it. Other exceptions keep the grid's own handling.
    ''' </summary>
    Private Sub DataGridView6_DataError1(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

        MessageBox.Show("Error happened " & e.Context.ToString)

        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            MessageBox.Show("Commit error")
        End If
        If (e.Context = DataGridViewDataErrorContexts.CurrentCellChange) Then
            MessageBox.Show("Cell change")
        End If
        If (e.Context = DataGridViewDataErrorContexts.Parsing) Then
            MessageBox.Show("parsing error")
        End If
        If (e.Context = DataGridViewDataErrorContexts.LeaveControl) Then
            MessageBox.Show("leave control error")
        End If

        If (TypeOf (e.Exception) Is ConstraintException) Then
            Dim view As DataGridView = CType(sender, DataGridView)
            view.Rows(e.RowIndex).ErrorText = "an error"
            view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"

            e.ThrowException = False
        End If

    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        DeleteEvent()
    End Sub

    ''' <summary>
    ''' Removes the separator and item added on the previous hover before rebuilding, so repeated
    ''' hovers do not pile up entries. The separator and item are added back only if the league's
    ''' SavedFiles folder exists.
    ''' </summary>
    Private Sub ToolStripDropDownButton1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.MouseEnter

        If ToolStripDropDownButton1.DropDownItems.Contains(itemDocuments) Then
            ToolStripDropDownButton1.DropDownItems.Remove(itemDocuments)
            ToolStripDropDownButton1.DropDownItems.Remove(sep)
        End If

        ' The folder path is the write path plus the league name with spaces removed plus
        ' "\SavedFiles\".
        Dim sWritePath As String = GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.sCurrentLeague.Replace(" ", "") & "\SavedFiles\"
        Dim directory As DirectoryInfo
        directory = New DirectoryInfo(GetFolderFromFileName(sWritePath))

        If directory.Exists Then
            sep = New ToolStripSeparator()
            itemDocuments = New ToolStripMenuItem("Open a Saved Document", Nothing, AddressOf MenuClick)
            ToolStripDropDownButton1.DropDownItems.Add(sep)
            ToolStripDropDownButton1.DropDownItems.Add(itemDocuments)
        End If

    End Sub
    ''' <summary>
    ''' Matches on the sender's Text through late binding. It opens a single-file dialog rooted at
    ''' the league's SavedFiles folder and shows the chosen file only on OK.
    ''' </summary>
    Public Sub MenuClick(ByVal sender As Object, ByVal e As EventArgs)
        If sender.text = "Open a Saved Document" Then

            Dim sWritePath As String = GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.sCurrentLeague.Replace(" ", "") & "\SavedFiles\"
            OpenFileDialog1.InitialDirectory = sWritePath
            OpenFileDialog1.Multiselect = False

            Dim dialogResult = OpenFileDialog1.ShowDialog

            If dialogResult = Windows.Forms.DialogResult.OK Then
                Dim s As String = OpenFileDialog1.FileName
                ViewThisFile(s)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A random number from 1 to 1000 is added as a query string, so the browser loads the file
    ''' again rather than using a cached copy. Navigation is repeated after Refresh and DoEvents.
    ''' The path is kept as the viewer's last document in My.Settings and in sCurrentDocument.
    ''' </summary>
    Public Sub ViewThisFile(sFile As String)
        bOpeningOldFile = True
        Dim nNum As Integer = GetRandomNumber(1, 1000)
        My.Settings.frmViewerLastDoc = sFile
        WebBrowser1.Navigate(sFile & "?" & nNum)
        WebBrowser1.Refresh()
        System.Windows.Forms.Application.DoEvents()
        WebBrowser1.Navigate(sFile & "?" & nNum)
        GALVOVIOVariables.sCurrentDocument = sFile
        WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)

    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click

    End Sub

    ''' <summary>
    ''' Each of these MouseLeave handlers restores the same light green document background as the
    ''' events grid's MouseEnter handler, under the same two conditions.
    ''' </summary>
    Private Sub PrintToolStripButton_MouseLeave(sender As Object, e As EventArgs) Handles PrintToolStripButton.MouseLeave
        If (WebBrowser1 IsNot Nothing) And (GALVOVIOVariables.bIsHolderLoaded) Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub

    Private Sub ToolStripButton2_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseLeave

        If (WebBrowser1 IsNot Nothing) And (GALVOVIOVariables.bIsHolderLoaded) Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub

    Private Sub ToolStripButton3_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseLeave
        If (WebBrowser1 IsNot Nothing) And (GALVOVIOVariables.bIsHolderLoaded) Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub

    Private Sub ToolStripButton10_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton10.MouseLeave

        If (WebBrowser1 IsNot Nothing) And (GALVOVIOVariables.bIsHolderLoaded) Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If

    End Sub

    Private Sub ScoreCardsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScoreCardsToolStripMenuItem.Click
        NavigateToScoreCards()
    End Sub

    ''' <summary>
    ''' The local version opens ScoreCards.html from the league folder on disk. Otherwise, if the
    ''' page cannot be reached on the web site, a placeholder page is uploaded first. The page is
    ''' then loaded twice with a random query number, and WaitForPageLoad(10) is called before
    ''' returning. sCurrentDocument is set to "ScoreCards" rather than a path.
    ''' </summary>
    Private Sub NavigateToScoreCards()
        If GALVOVIOVariables.bLocalVersion Then
            WebBrowser1.Navigate(GALVOVIOVariables.sWriteToPath & GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "") & "\Datafiles\ScoreCards.html")
        Else
            Dim nNum As Integer = GetRandomNumber(1, 1000)
            Dim s As String = ""
            If Not IsConnectionAvailable(GALVOVIOVariables.sWebsitePath & "/Datafiles/ScoreCards.html", s) Then
                Dim sHTMLString As String = CreateDummyHTMLText("ScoreCards not yet created")
                BufferUploadTextToFile("DataFiles/ScoreCards.html", sHTMLString, True)
            End If
            My.Settings.frmViewerLastDoc = GALVOVIOVariables.sWebsitePath & "/Datafiles/ScoreCards.html"
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/Datafiles/ScoreCards.html?" & nNum)
            WebBrowser1.Refresh()
            System.Windows.Forms.Application.DoEvents()
            WebBrowser1.Navigate(GALVOVIOVariables.sWebsitePath & "/DataFiles/ScoreCards.html?" & nNum)
            WaitForPageLoad(10)
        End If

        GALVOVIOVariables.sCurrentDocument = "ScoreCards"

    End Sub

    Private Sub MatchPlayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MatchPlayToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Stores the chosen number of flights in the Flights row with FlightNumber 0. When
    ''' LoadArrayFromTable returns exactly one entry that is not "NoData", that row is updated;
    ''' otherwise one is inserted. The UPDATE doubles single quotes, while the INSERT runs CInt on
    ''' the text, so text that is not a number throws there, as does the CInt that sets
    ''' myFlights.qty.
    ''' </summary>
    Private Sub CboFlights_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFlights.SelectedIndexChanged
        Dim sBuffer As String = ""
        Dim DefaultList As New ArrayList
        sBuffer = "SELECT * FROM Flights WHERE FlightNumber = 0"
        LoadArrayFromTable(sBuffer, DefaultList)
        If DefaultList.Count = 1 And DefaultList(0) <> "NoData" Then
            sBuffer = "UPDATE Flights Set FlightData = '" & cboFlights.Text.Trim.Replace("'", "''") & "' WHERE FlightNumber = 0"
            SendSQL(GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "").ToLower, sBuffer)
        Else
            sBuffer = "INSERT INTO Flights (FlightNumber, FlightData) VALUES (0,'" & CInt(cboFlights.Text.Trim).ToString & "')"
            SendSQL(GALVOVIOVariables.myEventData.LeagueName.Replace(" ", "").ToLower, sBuffer)
        End If
        GALVOVIOVariables.myFlights.qty = CInt(cboFlights.Text.ToString)
    End Sub

    ''' <summary>
    ''' Rearranges controls, then applies splitter distances. A saved value of 0 in My.Settings
    ''' means none is stored, and the defaults 475, DataGridView5.Height + 50 and 360 are used. The
    ''' first two are set only when this form is wider than 600 and the main form wider than 500;
    ''' the third only when both heights exceed 500. With no events listed, the pool grid takes the
    ''' posting grid's width and Label10 is aligned with it.
    ''' </summary>
    Private Sub FrmVersaTab_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ArrangeControls()
        If DataGridView1.RowCount = 0 Then
            DataGridView5.Width = DataGridView4.Width
            Label10.Left = DataGridView5.Left
        End If
        If Me.Width > 600 Then
            If My.Settings.VersaSplitter1Distance = 0 Then
                If frmMain.Width > 500 Then
                    SplitContainer1.SplitterDistance = 475
                End If
            Else

                If frmMain.Width > 500 Then
                    SplitContainer1.SplitterDistance = My.Settings.VersaSplitter1Distance
                End If
            End If
            If My.Settings.VersaSplitter2Distance = 0 Then
                If frmMain.Width > 500 Then
                    SplitContainer2.SplitterDistance = DataGridView5.Height + 50
                End If
            Else
                If frmMain.Width > 500 Then
                    SplitContainer2.SplitterDistance = My.Settings.VersaSplitter2Distance
                End If
            End If
        End If

        If Me.Height > 500 Then

            If My.Settings.VersaSplitter3Distance = 0 Then
                If frmMain.Height > 500 Then
                    SplitContainer3.SplitterDistance = 360
                End If
            Else
                If frmMain.Height > 500 Then
                    SplitContainer3.SplitterDistance = My.Settings.VersaSplitter3Distance
                End If
            End If

        End If

    End Sub


End Class
