' Handles the events on the VersaTab form: the browser's back and forward buttons, the events and
' posting grids, saved posting data, the admin note and a placeholder tee sheet. The main path
' starts when a combo in DataGridView4 commits a tee or status choice. The handler then finds the
' FutureEvents row whose ID is in the current DataGridView1 row. It rewrites either EventData or
' SavedOrder, depending on chkPlayingOrder, and refreshes the in-memory event list. The handlers
' share form state such as iIndex, sCurrentDocument, sOrigMsg and the saved-data strings.
' AdminMsg_Enter must run before AdminMsg_Leave so that the change check has a baseline.
#Region "Imports"
Imports System.Globalization.CultureInfo
Imports GarraRo.GALVOVIOVariables
Imports GarraRo.Functions

Imports System.Drawing.Printing

Imports System.Drawing.Drawing2D

Imports Microsoft.Win32

Imports System.Resources


#End Region

Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the published tee sheet with a "not yet created" page, only after the user agrees.
    ''' Every test must pass first: a different document is showing, sMyHTMLString is empty, exactly
    ''' one row is selected with the current cell in row 0, the future event is dated after today,
    ''' and the browser text lacks the next course name.
    ''' </summary>
    Private Sub CheckForNewDummyTeeSheet()
        ' Lets pending window messages run before the grid selection and browser text are read.
        Application.DoEvents()
        If sCurrentDocument <> "TeeTimeDummy" And sMyHTMLString = "" Then
            If DataGridView1.SelectedRows.Count = 1 And DataGridView1.CurrentCell.RowIndex = 0 Then
                If myFutureEvent.EventDate > Today Then
                    If WebBrowser1.DocumentText.Contains(myEventData.NextCourseName) = False Then
                        frmMain.Focus()
                        If MB("Would you like to Overwrite the Current Tee Sheet with a Message Indicating a Tee Sheet for the Next Event has Not Yet Been Created?", MsgBoxStyle.YesNo, "Overwirte?") = MsgBoxResult.Yes Then
                            Dim s As String = ReportRoutines.CreateDummyHTMLTeeSheet(myEventData.NextCourseName, myEventData.NextDate)
                            BufferUploadTextToFile("DataFiles/TeeTimes.html", s, False)
                            Call NavigateToTeeTimes()
                            ' After this, the first test in the method fails, so later calls stop
                            ' prompting until sCurrentDocument is set to something else.
                            sCurrentDocument = "TeeTimeDummy"
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#Region "Form_Events"

#Region "WebBrowserControlEvents"
    ''' <summary>
    ''' Keeps ToolStripButton7 enabled exactly when the browser has a page to go back to.
    ''' </summary>
    Private Sub WebBrowser1_CanGoBackChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        If WebBrowser1.CanGoBack = True Then
            ToolStripButton7.Enabled = True
        Else
            ToolStripButton7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for forward navigation on ToolStripButton8.
    ''' </summary>
    Private Sub WebBrowser1_CanGoForwardChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoForwardChanged
        If WebBrowser1.CanGoForward = True Then
            ToolStripButton8.Enabled = True
        Else
            ToolStripButton8.Enabled = False
        End If
    End Sub

#End Region

#Region "ToolStripEvents"
    Private Sub ToolStrip2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip2.LostFocus

    End Sub

    ''' <summary>
    ''' Repaints the loaded page's background light green when the pointer leaves ToolStrip2, but
    ''' only once bIsHolderLoaded is set.
    ''' </summary>
    Private Sub ToolStrip2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip2.MouseLeave
        If WebBrowser1 IsNot Nothing And bIsHolderLoaded Then
            WebBrowser1.Document.BackColor = Color.FromArgb(192, 255, 192)
        End If
    End Sub

#End Region

#Region "EventsDataGridEvents"
    Private Sub FrmVersaTab_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only where it is attached with AddHandler. It
    ''' writes one member's tee or status choice for the current event straight to the FutureEvents
    ''' table.
    ''' </summary>
    Private Sub EditingComboBox_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myComboBox As ComboBox = CType(sender, ComboBox)

        ' If no event row is current, iIndex becomes -1 and nothing is written.
        If DataGridView1.CurrentRow IsNot Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
            Exit Sub
        End If

        Dim sCurID As String = DataGridView1.CurrentRow.Cells("ID").Value.ToString
        Dim myCourseInfo As CourseInfo = CType(cmbCourses.SelectedItem, CourseInfo)
        ' Only columns 3 (tee) and 4 (status) are acted on. The edited column takes its value from
        ' the combo's selected item, and the other column takes its value from the row's existing
        ' cell.
        If DataGridView4.CurrentCell.ColumnIndex = 3 Or DataGridView4.CurrentCell.ColumnIndex = 4 Then
            Dim sMemberNumber As String = DataGridView4.CurrentRow.Cells("MemberNumber").Value.ToString
            ' CInt throws on a non-numeric member number, and members numbered 0 or less are
            ' ignored.
            If CInt(sMemberNumber) > 0 Then
                bEditing = True
                Dim sStatus As String
                Dim sTeeBox As String

                If DataGridView4.CurrentCell.ColumnIndex = 4 Then
                    sStatus = myComboBox.SelectedItem.ToString
                Else
                    sStatus = DataGridView4.CurrentRow.Cells("Status").Value.ToString
                End If

                If DataGridView4.CurrentCell.ColumnIndex = 3 Then
                    sTeeBox = myComboBox.SelectedItem.ToString
                Else
                    sTeeBox = DataGridView4.CurrentRow.Cells("Tee").Value.ToString
                End If

                Dim sSQL As String = "Select EventData From FutureEvents Where ID = " & sCurID
                Dim myArrayList2 As New ArrayList
                LoadArrayFromTable(sSQL, myArrayList2)
                ' Continues only when the ID matched exactly one event.
                If myArrayList2.Count = 1 Then
                    ' Unchecked: the change goes into EventData as "member_tee_status" entries
                    ' joined by "~". Checked: only the tee field inside SavedOrder is changed.
                    If chkPlayingOrder.Checked = False Then
                        Dim sMemberArray() As String
                        Dim sInfoArray() As String

                        Dim sEventMemberList As String = myArrayList2(0)
                        Dim sSavedPlayerMemberList As String = ""
                        ' When the list is "NoData" and the status is Yes, Early or Late, this
                        ' player's entry becomes the whole list.
                        If sEventMemberList = "NoData" And CInt(sMemberNumber) > 0 And (sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late") Then
                            sSavedPlayerMemberList = sMemberNumber & "_" & sTeeBox & "_" & sStatus
                        Else
                            ' Example: the list "12_White_Yes~15_Blue_Late" and member 12 with
                            ' Gold and Early. The first loop blanks "12_White_Yes", the second
                            ' rebuilds "15_Blue_Late~", the trailing "~" is trimmed, and the
                            ' result is "15_Blue_Late~12_Gold_Early".
                            sMemberArray = Split(sEventMemberList, "~")
                            Dim iCount As Integer = UBound(sMemberArray)
                            Dim iCntr As Integer = 0
                            ' Do...Loop While runs at least once, which is fine because Split
                            ' always returns at least one element.
                            Do
                                sInfoArray = Split(sMemberArray(iCntr), "_")
                                If sMemberNumber = sInfoArray(0) Then
                                    sMemberArray(iCntr) = ""
                                End If

                                iCntr += 1
                            Loop While iCntr <= iCount
                            Dim iRecCount As Integer = UBound(sMemberArray)
                            iCntr = 0
                            Do
                                If sMemberArray(iCntr) <> "" Then
                                    sSavedPlayerMemberList &= sMemberArray(iCntr) & "~"
                                End If
                                iCntr += 1
                            Loop While iCntr <= iRecCount

                            If sSavedPlayerMemberList.Length > 0 AndAlso sSavedPlayerMemberList.Substring(sSavedPlayerMemberList.Length - 1) = "~" Then
                                sSavedPlayerMemberList = Mid(sSavedPlayerMemberList, 1, Len(sSavedPlayerMemberList) - 1)
                            End If
                            ' Only Yes, Early and Late put the member back in the list. Any other
                            ' status leaves the member removed.
                            If sStatus = "Yes" Or sStatus = "Early" Or sStatus = "Late" Then
                                If sSavedPlayerMemberList = "" And CInt(sMemberNumber) > 0 Then
                                    sSavedPlayerMemberList = sMemberNumber & "_" & sTeeBox & "_" & sStatus
                                ElseIf CInt(sMemberNumber) > 0 Then
                                    sSavedPlayerMemberList = sSavedPlayerMemberList & "~" & sMemberNumber & "_" & sTeeBox & "_" & sStatus
                                End If
                            End If
                            ' An empty list is stored as "NoData", matching the sentinel tested
                            ' above.
                            If sSavedPlayerMemberList = "" Then
                                sSavedPlayerMemberList = "NoData"
                            End If

                        End If
                        ' Doubling single quotes keeps the list a valid SQL literal. The ID from
                        ' the grid is appended without quotes. The database name is the league
                        ' name lowercased with spaces removed, so "Pine Valley" becomes
                        ' "pinevalley".
                        sSQL = "Update FutureEvents Set EventData = '" & sSavedPlayerMemberList.Replace("'", "''") & "' Where ID = " & sCurID
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)

                        GetFutureEvents(myFutureEventList)

                        ' Puts the new string into the grid cell so DataGridView1 matches the
                        ' database without a reload.
                        DataGridView1.CurrentRow.Cells("EventData").Value = sSavedPlayerMemberList

                        BuildMemberList(sSavedPlayerMemberList)
                    Else
                        ' Each SavedOrder entry is five "|"-separated fields. For the matching
                        ' member only the fourth field (index 3) takes the new tee, so
                        ' "12|a|b|White|c" becomes "12|a|b|Gold|c". The status choice is not used
                        ' in this branch.
                        Dim sSavedPlayerMemberList As String = ""
                        Dim sPlayerData As String = ""
                        Dim strings() As String = Split(myFutureEvent.SavedOrder, "~")
                        For Idx As Integer = 0 To UBound(strings)
                            sPlayerData = strings(Idx)

                            Dim strings2() As String = Split(sPlayerData, "|")
                            If strings2.Length = 5 AndAlso strings2(0) = sMemberNumber Then
                                strings2(3) = sTeeBox
                            End If
                            ' Empty entries are dropped from the rebuilt string.
                            If sPlayerData <> "" Then
                                sPlayerData = strings2(0) & "|" & strings2(1) & "|" & strings2(2) & "|" & strings2(3) & "|" & strings2(4)
                                If Idx = 0 Then
                                    sSavedPlayerMemberList = sPlayerData
                                Else
                                    sSavedPlayerMemberList &= "~" & sPlayerData
                                End If
                            End If
                        Next
                        sSQL = "Update FutureEvents Set SavedOrder = '" & sSavedPlayerMemberList.Replace("'", "''") & "' Where ID = " & sCurID
                        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)
                        ' Updating the in-memory SavedOrder lets the next edit in this session
                        ' build on the new value without rereading the table.
                        myFutureEvent.SavedOrder = sSavedPlayerMemberList
                        GetFutureEvents(myFutureEventList)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView4.KeyPress

    End Sub

    ''' <summary>
    ''' Enter recalculates the current column's total. In a column past 6 on the last row, it then
    ''' moves to row 0 of the next visible column, looking at most five columns ahead. From column
    ''' 8, with column 9 hidden and column 10 visible, the current cell becomes (10, 0).
    ''' </summary>
    Private Sub DataGridView4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView4.KeyUp
        If e.KeyCode = Keys.Enter Then
            If DataGridView4.CurrentCell IsNot Nothing Then UpdateCellWithColumnTotal(DataGridView4.CurrentCell.ColumnIndex)
            If DataGridView4.CurrentCell IsNot Nothing AndAlso (DataGridView4.CurrentCell.ColumnIndex > 6 And DataGridView4.CurrentCell.RowIndex = DataGridView4.RowCount - 1) Then
                For Idx As Integer = 1 To 5
                    If Idx + DataGridView4.CurrentCell.ColumnIndex < DataGridView4.ColumnCount AndAlso _
                        DataGridView4.Columns(DataGridView4.CurrentCell.ColumnIndex + Idx).Visible Then
                        DataGridView4.CurrentCell = DataGridView4.Item(DataGridView4.CurrentCell.ColumnIndex + Idx, 0)
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The remove button is enabled only while at least one whole row is selected.
    ''' </summary>
    Private Sub DataGridView4_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.SelectionChanged
        If DataGridView4.SelectedRows.Count > 0 Then
            ButtonRemoveMember.Enabled = True
        Else
            ButtonRemoveMember.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Records the current event row index in iIndex, or -1 when there is none, before the courses
    ''' and events are reloaded.
    ''' </summary>
    Private Sub ResetEventsGrid()
        If DataGridView1.CurrentRow IsNot Nothing Then
            iIndex = DataGridView1.CurrentRow.Index
        Else
            iIndex = -1
        End If

        FillCoursesCombo()

        FillEventsGrid()
    End Sub

    ''' <summary>
    ''' Rebuilds cmbCourses from the lines returned by GetCourses.asp.
    ''' </summary>
    Private Sub FillCoursesCombo()
        Dim myList As New ArrayList
        LoadArrayFromPage("/GetCourses.asp?", myList, True)
        Dim arrText() As String
        arrText = DirectCast(myList.ToArray(GetType(String)), String())

        Dim myCourseInfo As CourseInfo
        Dim myArray() As String
        Dim iCntr As Integer = 0

        cmbCourses.Items.Clear()
        For Each sMessage As String In arrText
            myArray = sMessage.Split(","c)
            ' A line is accepted with two or three comma-separated fields, such as "7,Oak Hills"
            ' or "7,Oak Hills,x", and both give ID 7 and the name "Oak Hills". Any third field is
            ' ignored, other field counts are skipped, and CInt throws if the first field is not
            ' an integer. iCntr starts at 0 and only increases, so its test never rejects a line.
            If UBound(myArray) = 1 And iCntr >= 0 Then
                myCourseInfo = New CourseInfo
                myCourseInfo.ID = CInt(myArray(0))
                myCourseInfo.Name = myArray(1)
                cmbCourses.Items.Add(myCourseInfo)
            ElseIf UBound(myArray) = 2 And iCntr >= 0 Then
                myCourseInfo = New CourseInfo
                myCourseInfo.ID = CInt(myArray(0))
                myCourseInfo.Name = myArray(1)
                cmbCourses.Items.Add(myCourseInfo)
            End If
            iCntr += 1
        Next
    End Sub

    Public Enum CBO_MODE
        NORMAL = 0
        EDITABLE = 1
        EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY = 2
    End Enum
    Private Sub SplitContainer2_Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer2.Paint

    End Sub

    Private Sub DataGridView5_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellEndEdit
        ' After a pool-grid edit, recalculates the totals of whichever DataGridView4 columns 7 to
        ' 12 are visible. This runs only when that grid has more than six columns.
        If DataGridView4.Columns.Count > 6 Then
            For Idx As Integer = 7 To 12
                If DataGridView4.Columns(Idx).Visible Then
                    UpdateCellWithColumnTotal(Idx)
                End If
            Next
        End If
    End Sub
    Private Sub DataGridView5_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellEnter

        ' Header cells (index -1) and cells without an editor are skipped.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            If DataGridView5(e.ColumnIndex, e.RowIndex).EditType Is Nothing Then

            Else
                ' Editing starts as soon as a text-box cell is entered, unless that cell is the
                ' one recorded in pWhichHasFocus or the grid only allows programmatic editing. The
                ' editor is identified by comparing its type name as a string.
                If DataGridView5(e.ColumnIndex, e.RowIndex).EditType.ToString = _
                    "System.Windows.Forms.DataGridViewTextBoxEditingControl" And _
                    (pWhichHasFocus.X <> e.ColumnIndex Or _
                    pWhichHasFocus.Y <> e.RowIndex) Then
                    If DataGridView5.EditMode <> DataGridViewEditMode.EditProgrammatically Then
                        DataGridView5.BeginEdit(True)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        ' Turning sorting off on every posting column means a header click cannot reorder the rows
        ' while saved data is loaded.
        For Each col As Object In DataGridView4.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Application.DoEvents()

        ' bLoadingSavedData stays true only while the two grids are being filled.
        bLoadingSavedData = True
        ' When the course has changed, the posting data is loaded with 3 as the last argument
        ' instead of -1. The pool data is always loaded with -1.
        If bCourseChanged Then
            LoadDGVFromDelimitedString(sSavedPostingData, DataGridView4, "~", 3)

        Else
            LoadDGVFromDelimitedString(sSavedPostingData, DataGridView4, "~", -1)
        End If
        LoadDGVFromDelimitedString(sSavedPoolData, DataGridView5, "~", -1)

        bSavedDataDisplayed = True
        bLoadingSavedData = False
        ' Clears the course-change flag, so a later import uses the -1 form unless the flag is set
        ' again.
        bCourseChanged = False
        MB("Please note...The Saved Data was saved for the Course that was current when you started Posting. If the Course changed, you should not use this Saved Data.", False, 0)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' Clears only the in-memory saved strings and the DataIsSaved flag. The grids keep
        ' whatever they show.
        If MB("Are You Sure yo want to Delete your Saved Data?", MsgBoxStyle.YesNo, "Are You Sure?") = MsgBoxResult.Yes Then
            sSavedPostingData = ""
            sSavedPoolData = ""
            myEventData.DataIsSaved = False
        End If
    End Sub

    Private Sub AdminMsg_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminMsg.Enter
        Dim sMsg As String = AdminMsg.Text.Trim
        ' Stores the trimmed text on entry as the baseline that AdminMsg_Leave compares against.
        sOrigMsg = sMsg
    End Sub

    Private Sub AdminMsg_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminMsg.Leave
        Try
            Dim sMsg As String = AdminMsg.Text.Trim
            ' The write is skipped when only surrounding whitespace changed. The note is stored in
            ' LeagueInfo row 1 with its quotes doubled.
            If sMsg <> sOrigMsg Then
                myEventData.AdminNote = AdminMsg.Text.Trim
                Dim sSQL As String = ""
                sSQL = "UPDATE LeagueInfo Set AdminNote = '" & myEventData.AdminNote.Replace("'", "''") & "' WHERE ID = 1"
                SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)
            End If
        Catch ex As Exception
            Dim myWriter As New ErrorLogger
            myWriter.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    Private Sub ToolStripRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripRefresh.Click
        ResetEventsGrid()
    End Sub

    Private Sub ToolStripDeleteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDeleteBtn.Click
        ' Does the same upload as CheckForNewDummyTeeSheet but without its checks. It always uses
        ' the next course name and date, whichever event row is selected.
        If MB("Would you like to Overwrite the Current Tee Sheet with a Message Indicating a Tee Sheet for the Select Event has Not Yet Been Created?", MsgBoxStyle.YesNo, "Overwirte?") = MsgBoxResult.Yes Then
            Dim s As String = ReportRoutines.CreateDummyHTMLTeeSheet(myEventData.NextCourseName, myEventData.NextDate)
            BufferUploadTextToFile("DataFiles/TeeTimes.html", s, False)
            Call NavigateToTeeTimes()
            sCurrentDocument = "TeeTimeDummy"
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Writes a DXF file to a fixed path with fixed arguments. Nothing on the form changes
        ' these values.
        WriteDXFPolygon("C:\Users\LeagueAdmin\Documents\MyDxfFile.dxf", 8, 4, 4, 6)
    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
#End Region

#End Region

End Class
