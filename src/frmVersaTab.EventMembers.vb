Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Sub Routines and Functions"

    ''' <summary>
    ''' Fetches guest entries from a server page and keeps only those whose member number (field 0)
    ''' matches a row of DataGridView4. In future-events mode, field 8 must also equal the selected
    ''' event's ID. Each kept entry is added to tsGuestCbo as "field 2, field 1", and the control's
    ''' text shows the count.
    ''' </summary>
    Public Sub UpdateGuestList()
        'Builds the Toolstrip list with Guests that you can Add.
        Try
            ' When no event row is selected, myArray stays empty, so the loop adds nothing and the
            ' list ends up with only the disabled "No Guests" item and a count of 0.
            Dim myArray As New ArrayList
            If DataGridView1.CurrentRow IsNot Nothing Then
                ' The guest source depends on the mode: by event ID for future events, otherwise
                ' by the event's date written as yyyy-MM-dd.
                If myEventData.UseFutureEvents Then
                    LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & myFutureEvent.ID.ToString, myArray, False)
                Else
                    LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), myArray, False)
                End If
            End If
            ' Items are cleared before refilling so repeated calls do not pile up entries.
            tsGuestCbo.Items.Clear()

            Dim GuestListCount As Integer = 0
            Dim bOkayToAdd As Boolean = False
            Dim iIndex As Integer = 0
            Dim InputItem As ToolStripMenuItem
            Dim sData() As String
            For iIndex = 0 To myArray.Count - 1
                bOkayToAdd = False
                ' Each entry is pipe-delimited. In future-events mode field 8 is read, so an entry
                ' with fewer than nine fields throws inside the loop and control goes to the Catch
                ' with the list only partly filled.
                sData = Split(myArray(iIndex), "|")
                If myEventData.UseFutureEvents Then
                    For Each row As DataGridViewRow In DataGridView4.Rows
                        ' The flag only ever turns True, so a member number repeated in
                        ' DataGridView4 still adds the entry once. The event-ID test does not
                        ' depend on the row but is evaluated for each row anyway.
                        If row.Cells("MemberNumber").Value.ToString.Trim = Trim(sData(0)) And Trim(sData(8)) = DataGridView1.CurrentRow.Cells("ID").Value.ToString Then
                            bOkayToAdd = True
                        End If
                    Next
                Else
                    For Each row As DataGridViewRow In DataGridView4.Rows
                        If row.Cells("MemberNumber").Value.ToString.Trim = Trim(sData(0)) Then
                            bOkayToAdd = True
                        End If
                    Next
                End If

                ' The item is built for every entry but only added when matched, for example
                ' "Smith, John" from fields 2 and 1.
                InputItem = New ToolStripMenuItem(sData(2) & ", " & sData(1))
                If bOkayToAdd Then
                    GuestListCount = GuestListCount + 1
                    tsGuestCbo.Items.Add(InputItem)
                End If
            Next

            ' The placeholder is disabled so it cannot be picked as a guest.
            If GuestListCount = 0 Then
                Dim tItem As New ToolStripMenuItem("No Guests")
                tItem.Enabled = False
                tsGuestCbo.Items.Add(tItem)
            End If
            ' For example, three matched entries give "Guest List (3)".
            tsGuestCbo.Text = "Guest List (" & GuestListCount.ToString & ")"
        Catch ex As Exception
            ' Failures are written to the console and to the error log and are not rethrown, so
            ' callers carry on with whatever the list held at that point.
            Console.WriteLine("The process failed: {0}.", ex.ToString)

            Dim myErrorLogger As New ErrorLogger

            myErrorLogger.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds two grids from sData, a "~"-separated list of member_tee_status entries. Members of
    ''' myMemberList with a matching entry go to DataGridView2 with their tee, status and handicap;
    ''' the rest go to DataGridView3. Both counts are then shown in the labels.
    ''' </summary>
    Public Sub BuildMemberList(ByVal sData As String)
        ' Rows and columns are both cleared so the column layout is rebuilt from scratch on every
        ' call; the columns must exist before rows are added.
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()
        DataGridView3.Rows.Clear()
        DataGridView3.Columns.Clear()

        Dim myCol As New DataGridViewTextBoxColumn

        ' Column order matters because rows are later added positionally from a comma-split array:
        ' 0 MemberNumber, 1 Last, 2 First, 3 Status, 4 Tee, 5 SlopeIndex, 6 PHdcp.
        myCol.HeaderText = "MemberNumber"
        myCol.Name = "MemberNumber"
        myCol.Width = 80
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "Last"
        myCol.Name = "Last"
        myCol.Width = 80
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "First"
        myCol.Name = "First"
        myCol.Width = 80
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "Status"
        myCol.Name = "Status"
        myCol.Width = 60
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "Tee"
        myCol.Name = "Tee"
        myCol.Width = 60
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        ' This and the next column are hidden, so whatever lands at positions 5 and 6 of a row
        ' stays in the row without being shown.
        myCol.HeaderText = "SlopeIndex"
        myCol.Name = "SlopeIndex"
        myCol.Width = 60
        myCol.Visible = False
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myCol)

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "PHdcp"
        myCol.Name = "PHdcp"
        myCol.Width = 60
        myCol.Visible = False
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Add(myCol)

        'DataGridView3
        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' DataGridView3 gets only three columns, with the member number hidden;
        ' ButtonAddMember_Click reads MemberNumber, First and Last from it by name.
        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "Member Number"
        myCol.Name = "MemberNumber"
        myCol.Width = 80
        myCol.Visible = False
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.Columns.Add(myCol)

        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "Last"
        myCol.Name = "Last"
        myCol.Width = 80
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(myCol)

        DataGridView3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        myCol = New DataGridViewTextBoxColumn

        myCol.HeaderText = "First"
        myCol.Name = "First"
        myCol.Width = 80
        myCol.Visible = True
        myCol.ReadOnly = True
        myCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView3.Columns.Add(myCol)

        ' The First column takes up the remaining width of the grid.
        DataGridView3.Columns("First").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Dim sDataArray() As String
        Dim sChildArray() As String
        Dim sSubArray() As String
        Dim bAdded As Boolean
        Dim iPart, iNotPart As Integer

        iPart = 0
        iNotPart = 0

        ' The default of 10000 is kept unless the last-member-number page returns exactly one
        ' line; this value sets the size of the handicap list.
        Dim iMemberNumber As Integer = 10000

        Dim memArray As New ArrayList

        LoadArrayFromPage("/GetLastMemberNumber.asp?", memArray, False)
        If memArray.Count = 1 Then
            ' The returned text is converted to Integer on assignment.
            iMemberNumber = memArray(0)
        End If

        Dim myHdcp() As String
        Dim myIndex As Double
        memArray.Clear()
        ' Each active-member line is comma-separated. Field 0 is the member number, and fields 5
        ' and 6 are the two handicap choices.
        LoadArrayFromPage("/GetActiveMembers.asp?", memArray, False)  ''  This gets all active members and is used merely for Hdcp
        Dim memberHandicaps As New ArrayList

        'load handicaps into array
        For index As Integer = 0 To iMemberNumber
            memberHandicaps.Add("") 'initialize the memberHandicaps list to empty.
        Next
        For index As Integer = 0 To memArray.Count - 1
            myHdcp = Split(memArray(index), ",")
            ' Val returns 0 for text that does not start with a number, so such lines fail the > 0
            ' test and are skipped.
            myIndex = Val(myHdcp(0)) 'get the member number to use for the index
            If myIndex > 0 Then 'skip entries without a valid member number
                ' The UsePersonalHdcp setting picks field 6 over field 5 for every member.
                If myEventData.UsePersonalHdcp = True Then
                    memberHandicaps(myIndex) = myHdcp(6) 'PersonalHdcp
                Else
                    memberHandicaps(myIndex) = myHdcp(5) 'GALVOVIO Hdcp.
                End If
            End If
        Next

        ' Each piece of sData is expected as member_tee_status. An sData of "NoData" splits into
        ' one one-part piece, which matches no member, so every member lands in DataGridView3.
        sDataArray = Split(sData, "~")
        For index As Integer = 0 To myMemberList.Count - 1
            bAdded = False
            ' Each myMemberList entry must have at least six comma fields, because position 5 is
            ' written below when a member is matched.
            sChildArray = Split(myMemberList(index), ",")

            For Each myItem In sDataArray
                sSubArray = Split(myItem, "_")

                ' Only three-part pieces are considered, and the member number is compared as
                ' text, so "0123" does not match "123".
                If sSubArray(0) = sChildArray(0) And sSubArray.Length = 3 Then
                    ' The string order is tee then status, but the columns are Status then Tee, so
                    ' the two are swapped. For example, "123_White_Yes" sets Status "Yes" and Tee
                    ' "White".
                    sChildArray(3) = sSubArray(2)
                    sChildArray(4) = sSubArray(1)
                    myIndex = Val(sChildArray(0))
                    If myIndex > 0 Then
                        ' The handicap goes into position 5, so it sits in the hidden column at
                        ' that position; a member whose number is not positive keeps the value
                        ' from myMemberList.
                        sChildArray(5) = memberHandicaps(myIndex)  ' this sets the handicap in the player's grid.
                    End If
                    ' If a member appears twice in sData, the member is added and counted twice.
                    DataGridView2.Rows.Add(sChildArray)
                    bAdded = True
                    iPart += 1
                End If
            Next

            If bAdded = False Then
                ' Only the first three values are passed, because DataGridView3 has just three
                ' columns.
                DataGridView3.Rows.Add(sChildArray.Take(3).ToArray())     ' Mono refuses values past the last column
                iNotPart = iNotPart + 1
            End If


        Next

        'populate the player and non-player counters.
        Label1.Text = "Participating Members = " & iPart
        ' Both counts come from the loop above; iPart counts matched pieces, not distinct members.
        Label8.Text = "Non-Participating Members = " & iNotPart

    End Sub

    ''' <summary>
    ''' Handles adding members to the selected event. For each selected row of DataGridView3 it
    ''' shows frmAddTeeAndStatus and rereads the event's EventData. It drops any existing entry for
    ''' the member and appends member_tee_status when the status is Yes, Early or Late. It then
    ''' writes the data back and removes the member's token from Undecided; after the loop the grids
    ''' are refreshed from the last string built.
    ''' </summary>
    Private Sub ButtonAddMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMember.Click


        Dim sNewData As String = ""
        ' iIndex records the selected event row, or -1 when none is selected, in which case
        ' nothing is done.
        If DataGridView1.CurrentRow IsNot Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
            Exit Sub
        End If

        Dim sID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString
        Dim CourseInfo As CourseInfo
        CourseInfo = cmbCourses.SelectedItem
        ' The course ID is handed to the dialog before it is shown.
        frmAddTeeAndStatus.iCourseNum = CourseInfo.ID

        chkPlayingOrder.Checked = False

        For Each row As DataGridViewRow In DataGridView3.SelectedRows
            Dim sMemberNumber As String = row.Cells("MemberNumber").Value.ToString.Trim
            frmAddTeeAndStatus.Text = row.Cells("First").Value.ToString & " " & row.Cells("Last").Value.ToString
            ' CInt throws on non-numeric text. Members numbered 0 or below get no dialog.
            If CInt(sMemberNumber) > 0 Then
                If frmAddTeeAndStatus.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' bEditing stays True until the end of the handler, including during the
                    ' refresh.
                    bEditing = True
                    Dim sTee As String = frmAddTeeAndStatus.sTee.Trim
                    Dim sStatus As String = frmAddTeeAndStatus.sStatus.Trim

                    ' EventData is reread for each member rather than taken from the grid, so with
                    ' several selected rows each update builds on the previous one.
                    Dim sSQL As String = "Select EventData From FutureEvents" & " Where ID = " & sID

                    Dim sMemberNumberList As New ArrayList

                    LoadArrayFromTable(sSQL, sMemberNumberList)

                    ' Build new Event Data string
                    If sMemberNumberList.Count = 1 Then
                        Dim sList As String = sMemberNumberList.Item(0)
                        sNewData = ""
                        ' "NoData" marks an event with no entries. If the status is something
                        ' else, the Else branch keeps "NoData" as the only piece, so the stored
                        ' value stays "NoData".
                        If sList = "NoData" And CInt(sMemberNumber) > 0 And (sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late") Then
                            sNewData = sMemberNumber & "_" & sTee & "_" & sStatus
                        Else
                            Dim sDataArray() As String = Split(sList, "~")
                            Dim myArray() As String
                            ' Blanking the member's old entry makes a re-add replace the tee and
                            ' status instead of adding a second entry.
                            For i As Integer = 0 To UBound(sDataArray)
                                myArray = Split(sDataArray(i), "_")
                                If sMemberNumber = myArray(0) Then
                                    sDataArray(i) = ""
                                End If
                            Next

                            ' The remaining pieces are rejoined with "~", and the trailing
                            ' separator is removed next.
                            For index As Integer = 0 To UBound(sDataArray)
                                If sDataArray(index) <> "" Then sNewData = sNewData & sDataArray(index) & "~"
                            Next

                            If sNewData.Length > 0 Then
                                If sNewData.Substring(sNewData.Length - 1) = "~" Then sNewData = Mid(sNewData, 1, Len(sNewData) - 1)
                            End If

                            ' For example, "101_White_Yes~102_Blue_Late" with member 102, tee Red
                            ' and status Early becomes "101_White_Yes~102_Red_Early". Any other
                            ' status leaves the member removed.
                            If sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late" Then
                                If sNewData = "" And CInt(sMemberNumber) > 0 Then
                                    sNewData = sMemberNumber & "_" & sTee & "_" & sStatus
                                ElseIf CInt(sMemberNumber) > 0 Then
                                    sNewData = sNewData & "~" & sMemberNumber & "_" & sTee & "_" & sStatus
                                End If
                            End If

                            ' An empty result is stored as "NoData" so the column is never left
                            ' blank.
                            If sNewData = "" Then sNewData = "NoData"

                        End If

                        Dim sSQL2 As String = "Update FutureEvents Set EventData = '" & sNewData & "' Where ID = " & sID
                        ' The target is named from the league name, lowercased with spaces
                        ' removed, so "Sunday League" becomes "sundayleague".
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL2)

                    End If

                    sSQL = "Select Undecided From FutureEvents Where ID = " & sID
                    Dim mList As New ArrayList
                    LoadArrayFromTable(sSQL, mList)
                    If mList.Count = 1 Then
                        Dim sList As String = mList.Item(0)
                        If sList <> "" Then
                            ' Replace string
                            sList = Replace(sList, "<<" & sMemberNumber & ">>", "")
                            Dim sSQL2 As String = "Update FutureEvents Set Undecided = '" & sList & "' Where ID = " & sID
                            SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL2)
                        End If
                    End If

                    Me.Focus()
                End If
            End If
        Next

        ' sNewData holds only the last member's result. It stays "" when every dialog was
        ' cancelled, and then no refresh happens.
        If sNewData <> "" Then
            ' The event list is reloaded first; the grid cell is then updated and the member grids
            ' rebuilt from the same string before the event is imported.
            GetFutureEvents(myFutureEventList)
            DataGridView1.CurrentRow.Cells("EventData").Value = sNewData
            BuildMemberList(sNewData)
            ImportFutureEvent(sID)
        End If

        ' Pending UI messages are processed before bEditing is cleared.
        Application.DoEvents()
        bEditing = False

    End Sub

    ''' <summary>
    ''' The add button is usable only while DataGridView3 has a selection.
    ''' </summary>
    Private Sub DataGridView3_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.SelectionChanged

        If DataGridView3.SelectedRows.Count > 0 Then
            ButtonAddMember.Enabled = True
        Else
            ButtonAddMember.Enabled = False
        End If

    End Sub

    Private Sub DataGridView3_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    ''' <summary>
    ''' Removes the members selected in DataGridView4 from the event's EventData using the same
    ''' read, filter and rejoin steps as the add handler. Guests, whose number is 0 or below, get a
    ''' message instead. Unlike the add handler, it leaves Undecided unchanged.
    ''' </summary>
    Private Sub ButtonRemoveMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveMember.Click

        Dim sNewData As String = ""

        chkPlayingOrder.Checked = False

        If DataGridView1.CurrentRow IsNot Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
            Exit Sub
        End If
        Dim sID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString

        For Each row As DataGridViewRow In DataGridView4.SelectedRows
            Dim sMemberNumber As String = row.Cells("MemberNumber").Value.ToString.Trim

            If CInt(sMemberNumber) > 0 Then
                bEditing = True
                ' The tee and status are used only when the stored data is "NoData".
                Dim sTee As String = "White"
                Dim sStatus As String = "No"

                Dim sSQL As String = "Select EventData From FutureEvents" & " Where ID = " & sID

                Dim sMemberNumberList As New ArrayList

                LoadArrayFromTable(sSQL, sMemberNumberList)

                ' Build new Event Data string
                If sMemberNumberList.Count = 1 Then
                    Dim sList As String = sMemberNumberList.Item(0)
                    sNewData = ""
                    ' With stored "NoData", the written value is one entry such as "123_White_No";
                    ' being three-part, BuildMemberList then places that member in DataGridView2
                    ' with status No.
                    If sList = "NoData" And CInt(sMemberNumber) > 0 Then
                        sNewData = sMemberNumber & "_" & sTee & "_" & sStatus
                    Else
                        Dim sDataArray() As String = Split(sList, "~")
                        Dim myArray() As String
                        For i As Integer = 0 To UBound(sDataArray)
                            myArray = Split(sDataArray(i), "_")
                            If sMemberNumber = myArray(0) Then
                                sDataArray(i) = ""
                            End If
                        Next

                        For index As Integer = 0 To UBound(sDataArray)
                            If sDataArray(index) <> "" Then sNewData = sNewData & sDataArray(index) & "~"
                        Next

                        If sNewData.Length > 0 Then
                            If sNewData.Substring(sNewData.Length - 1) = "~" Then sNewData = Mid(sNewData, 1, Len(sNewData) - 1)
                        End If

                        ' Removing the last entry stores "NoData", so every member then shows as
                        ' non-participating.
                        If sNewData = "" Then sNewData = "NoData"

                    End If

                    Dim sSQL2 As String = "Update FutureEvents Set EventData = '" & sNewData & "' Where ID = " & sID
                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL2)
                    Me.Focus()
                End If
            Else
                ' Guests are skipped here, and the loop goes on with the next selected row.
                MB("Guests cannot be removed using this method! See Add/Edit Guests in the Menu.", False, 0)
            End If
        Next

        If sNewData <> "" Then
            GetFutureEvents(myFutureEventList)
            DataGridView1.CurrentRow.Cells("EventData").Value = sNewData
            BuildMemberList(sNewData)
            ImportFutureEvent(sID)
        End If

        Application.DoEvents()
        bEditing = False

    End Sub

#End Region

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sends F1 as a key press so the form's usual F1 handling runs.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub CmbCourses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCourses.SelectedIndexChanged
        ' While bSavedDataDisplayed is True the change is ignored and Button3 keeps its state;
        ' this handler and the next three use the same pattern.
        If bSavedDataDisplayed = True Then
        Else
            CheckForChanges()
        End If
    End Sub

    Private Sub DateTimePicker1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.TextChanged
        If bSavedDataDisplayed = True Then
        Else
            CheckForChanges()
        End If
    End Sub

    Private Sub CBOTimes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOTimes.SelectedIndexChanged
        If bSavedDataDisplayed = True Then
        Else
            CheckForChanges()
        End If
    End Sub

    Private Sub TbNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNote.TextChanged
        If bSavedDataDisplayed = True Then
        Else
            CheckForChanges()
        End If
    End Sub

    ''' <summary>
    ''' Enables Button3 when any edit control differs from the selected event row, checking note,
    ''' tee times, time, course and date in that order. The first difference found decides, and
    ''' Button3 is disabled only when all five match. Nothing happens unless the form is loaded and
    ''' exactly one event row is selected.
    ''' </summary>
    Private Sub CheckForChanges()
        Dim CourseInfo As CourseInfo
        CourseInfo = cmbCourses.SelectedItem
        Dim iCourseID As Integer

        If bFormLoaded = True And DataGridView1.CurrentRow IsNot Nothing Then


            If DataGridView1.SelectedRows.Count = 1 Then

                'check Course ID
                iCourseID = Val(DataGridView1.CurrentRow.Cells("EventCourse").Value)

                If tbNote.Text <> DataGridView1.CurrentRow.Cells("Note").Value.ToString Then
                    Button3.Enabled = True
                ElseIf CBOTimes.Text <> DataGridView1.CurrentRow.Cells("TeeTimes").Value.ToString Then
                    Button3.Enabled = True
                ElseIf DateTimePicker1.Text <> Convert.ToDateTime(DataGridView1.CurrentRow.Cells("EventTime").Value).ToShortTimeString Then
                    Button3.Enabled = True
                ElseIf CourseInfo.ID <> iCourseID Then
                    Button3.Enabled = True
                ElseIf DateTimePicker2.Value.Date.ToShortDateString <> Convert.ToDateTime(DataGridView1.CurrentRow.Cells("EventDate").Value).ToShortDateString Then
                    Button3.Enabled = True
                Else
                    Button3.Enabled = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited note, tee times, course, date and time to the selected event after a
    ''' confirmation. A course change also resets EventData to "NoData", and the events grid is then
    ''' reloaded.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim CourseInfo As CourseInfo
        Dim sID, sMsg As String

        Dim iCourseID As Integer

        If bFormLoaded = True And DataGridView1.CurrentRow IsNot Nothing Then
            If DataGridView1.SelectedRows.Count = 1 Then

                If DataGridView1.CurrentRow IsNot Nothing Then
                    iIndex = DataGridView1.CurrentRow.Index
                Else
                    iIndex = -1
                End If

                CourseInfo = cmbCourses.SelectedItem
                sID = DataGridView1.CurrentRow.Cells("ID").Value.ToString.Trim
                ' The date is sent as yyyy-MM-dd.
                Dim sDate As String = DateTimePicker2.Value.Date.ToString("yyyy-MM-dd")

                bEditing = True

                sMsg = "Update the Selected Event?"
                iCourseID = Val(DataGridView1.CurrentRow.Cells("EventCourse").Value)
                ' A changed course gets a stronger message, because the update below clears all
                ' entries.
                If CourseInfo.ID <> iCourseID Then
                    sMsg = "Attention!!! A Course Change will Remove all Players from this Event Due to Different Tees. Continue?"
                End If

                Button3.Enabled = True

                If MB(sMsg, 4, "Update?") = vbYes Then

                    ' Single quotes in the note become backticks so they cannot end the string
                    ' literal. CInt throws if the tee-times text is not numeric, and there is no
                    ' Try here.
                    Dim sSQL As String = "Update FutureEvents Set Note" & " = '" & tbNote.Text.Trim.Replace("'", "`") & "', TeeTimes" & " = " & CInt(CBOTimes.Text) & ", EventCourse = '" & CourseInfo.ID & "', EventDate = '" & sDate & "', "
                    If CourseInfo.ID <> iCourseID Then
                        ' "NoData" is the empty marker, so every player entry is dropped together
                        ' with the course change.
                        sSQL = sSQL & "EventData = 'NoData', "
                    End If

                    sSQL = sSQL & "EventTime = '" & DateTimePicker1.Text & "'" & " Where ID = " & sID

                    SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)
                    bEditing = False
                    ' The reminder appears only when DataGridView2 had participants.
                    If DataGridView2.Rows.Count > 0 Then
                        MB("Be sure to Notify your Members of this Change!", False, 0)
                    End If

                    ResetEventsGrid()
                    Button3.Enabled = False
                End If
                ' bEditing is also cleared when the user answers No.
                bEditing = False
            End If
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Unlike the four handlers above, a date change always runs the check, whatever the value
        ' of bSavedDataDisplayed.
        CheckForChanges()
    End Sub

End Class
