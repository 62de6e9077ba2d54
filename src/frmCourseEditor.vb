''' <summary>
''' Lets the user edit a list of courses in one grid and the tees of the selected course in a second
''' grid, with each change saved at once. Courses are fetched when the form loads, and moving the
''' current cell in the course grid fetches that course's tees. An edit is detected by comparing the
''' cell text saved at begin-edit with the value at end-edit. A changed row is then joined into one
''' comma-separated string and passed to UpdateCourseData or UpdateTeeData. The grids' delete keys
''' and the two menu items all delete through DeleteCourse and DeleteTee, which run local SQL or
''' call a web page depending on GALVOVIOVariables.bLocalVersion.
''' </summary>
Public Class FrmCourseEditor
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Course cell text as it was when editing began; CellEndEdit compares against it and also uses
    ''' it as the old name when checking myEventData.NextCourseName.
    ''' </summary>
    Private original_value1 As String = Nothing
    ''' <summary>
    ''' Tee cell text as it was when editing began, compared in DataGridView2_CellEndEdit.
    ''' </summary>
    Private original_value2 As String = Nothing

    Private Sub FrmCourseEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns.Clear()
        If DataGridView1.Rows.Count > 0 Then DataGridView1.Rows.Clear()
        If DataGridView2.Columns.Count > 0 Then DataGridView2.Columns.Clear()
        If DataGridView2.Rows.Count > 0 Then DataGridView2.Rows.Clear()
    End Sub

    Private Sub FrmCourseEditor_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim HelpDir As String = Application.StartupPath & "\GALVOVIO.chm"
        ' Opens the editing topic of the help file that sits beside the executable; setting
        ' Handled stops the default help processing.
        Help.ShowHelp(Me, HelpDir, HelpNavigator.Topic, "GALVOVIO.chm::/editcourse.htm")
        hlpevent.Handled = True
    End Sub
    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
        If Not DataGridView1.CurrentRow Is Nothing Then
            ' The hidden ID column of the current course row is the key sent to the tee query.
            Dim courseid As String = DataGridView1.CurrentRow.Cells("ID").Value
            Dim bs_tees As New BindingSource
            ' This runs on every current-cell change, including moves between cells of the same
            ' row, so the tee grid is rebound each time with a fresh BindingSource.
            Dim dtTeeData As DataTable = ReadDataToDataset("/GetTees.asp?" & "courseid=" & courseid)
            bs_tees.DataSource = dtTeeData
            DataGridView2.DataSource = bs_tees
            ' The columns are generated from the bound DataTable, so they can only be hidden or
            ' renamed after the binding above.
            For y As Integer = 0 To DataGridView2.ColumnCount - 1
                Dim column_name As String = DataGridView2.Columns(y).Name
                Select Case column_name
                    Case "ID", "CourseID", "Yardages", "Handicaps", "Pars"
                        DataGridView2.Columns(y).Visible = False
                    Case "SlopeRating"
                        DataGridView2.Columns(y).HeaderText = "Course Rating"
                    Case "CourseRating"
                        DataGridView2.Columns(y).HeaderText = "Slope Rating"
                End Select
            Next
            bs_tees = Nothing
        End If
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        MB("Incorrect Data Type", False, 0)
        ' CancelEdit is deferred with BeginInvoke so it runs after this DataError handler returns,
        ' discarding the value the grid could not accept.
        BeginInvoke(New Action(Sub() DataGridView1.CancelEdit()))
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
    End Sub
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        If Not DataGridView1.CurrentCell Is Nothing Then
            Me.original_value1 = DataGridView1.CurrentCell.Value.ToString
        End If
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If Not DataGridView1.CurrentCell Is Nothing Then
            If DataGridView1.CurrentCell.Value Is Nothing Then
                ' An emptied cell is set to "" so that the ToString comparison below has a value
                ' to work on.
                DataGridView1.CurrentCell.Value = ""
            End If
            If DataGridView1.CurrentCell.Value.ToString = Me.original_value1 Then
                'nothing has been changed
            Else
                Dim s As String = ""
                Dim I As Integer = 0
                For I = 0 To DataGridView1.ColumnCount - 2
                    s = s & DataGridView1.CurrentRow.Cells(I).Value & ","
                Next
                s = s & DataGridView1.CurrentRow.Cells(I).Value
                UpdateCourseData(s)
                ' Marks for other parts of the program that course data has changed.
                GALVOVIOVariables.bCoursesChanged = True
                ' If the old text of the edited cell was the next event's course name, the event
                ' is given the new text. This check runs whichever column was edited.
                If myEventData.NextCourseName = Me.original_value1 Then
                    myEventData.NextCourseName = DataGridView1.CurrentCell.Value.ToString
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView2_CancelRowEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles DataGridView2.CancelRowEdit

    End Sub

    Private Sub DataGridView2_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit
        If Not DataGridView2.CurrentCell Is Nothing Then
            Me.original_value2 = DataGridView2.CurrentCell.Value.ToString
        End If
    End Sub
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        If Not DataGridView2.CurrentCell Is Nothing Then
            If DataGridView2.CurrentCell.Value Is Nothing Then
                DataGridView2.CurrentCell.Value = ""
            End If
            If DataGridView2.CurrentCell.Value.ToString = Me.original_value2 Then
                'nothing has been changed
            Else
                Dim s As String = ""
                Dim I As Integer = 0
                For I = 0 To DataGridView2.ColumnCount - 2
                    ' Blank tee cells are written back into the grid as "0" before joining, so no
                    ' field in the string is empty. For example, ID 7, Tee Blue and a blank rating
                    ' give "7,Blue,0".
                    If DataGridView2.CurrentRow.Cells(I).Value.ToString.Trim() = "" Then
                        DataGridView2.CurrentRow.Cells(I).Value = "0"
                    End If
                    s = s & DataGridView2.CurrentRow.Cells(I).Value & ","
                Next
                If DataGridView2.CurrentRow.Cells(I).Value.ToString.Trim() = "" Then
                    DataGridView2.CurrentRow.Cells(I).Value = "0"
                End If
                s = s & DataGridView2.CurrentRow.Cells(I).Value
                UpdateTeeData(s)
                GALVOVIOVariables.bCoursesChanged = True
            End If
        End If
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        MB("Incorrect Data Type", False, 0)
        BeginInvoke(New Action(Sub() DataGridView2.CancelEdit()))
    End Sub

    Private Sub DataGridView2_UserDeletingRow(ByVal sender As System.Object, ByVal e As DataGridViewRowCancelEventArgs) Handles DataGridView2.UserDeletingRow
        ' A delete-key removal is cancelled unless DeleteTee reports that the delete was issued,
        ' so the row stays visible.
        If Not DeleteTee() Then e.Cancel = True
    End Sub
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As System.Object, ByVal e As DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        If Not DeleteCourse() Then e.Cancel = True
    End Sub

    Private Sub FrmCourseEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.bFormLoaded = False
        Me.CenterToParent()
        Me.AutoSize = True

        Dim bs_userCourses As New BindingSource
        Me.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ' Loads every course into the course grid; only the ID column is hidden below.
        Dim dtCourseData As DataTable = ReadDataToDataset("/GetCourses.asp?")
        bs_userCourses.DataSource = dtCourseData
        DataGridView1.DataSource = bs_userCourses

        For I As Integer = 0 To DataGridView1.ColumnCount - 1
            Dim column_name As String = DataGridView1.Columns(I).Name
            If column_name = "ID" Then
                DataGridView1.Columns(I).Visible = False
            End If
        Next
        ' The first row is selected at column 1, then any row whose column 1 text equals
        ' sCourseBeingEdited. The loop does not stop at a match, so the last matching row wins.
        If Not DataGridView1.CurrentCell Is Nothing Then
            If DataGridView1.RowCount > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Item(1, 0)
                If GALVOVIOVariables.sCourseBeingEdited <> "" Then
                    For I As Integer = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Item(1, I).Value.ToString = GALVOVIOVariables.sCourseBeingEdited Then
                            DataGridView1.CurrentCell = DataGridView1.Item(1, I)
                        End If
                    Next
                End If
            End If
            ' CourseName is widened only when the grid has exactly three columns.
            If DataGridView1.ColumnCount = 3 Then
                DataGridView1.Columns("CourseName").Width = 200
            End If
        End If
        bs_userCourses = Nothing
        Me.bFormLoaded = True
        Me.Visible = True
        ' The picture box on the main form is hidden and pending messages are processed so both
        ' forms repaint before the caution message appears.
        frmMain.PictureBox2.Visible = False
        Application.DoEvents()
        MB("Caution: All edits on this dialog are done in real time when you press <Enter> or leave a cell.", False, 0)
    End Sub

    Private Sub DeleteTheSelectedCourseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTheSelectedCourseToolStripMenuItem.Click
        If Not DataGridView1.CurrentRow Is Nothing Then
            ' The row is removed in code only after DeleteCourse succeeds. A removal in code does
            ' not raise UserDeletingRow, so DeleteCourse is not asked twice.
            If DeleteCourse() Then DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
    End Sub
    Private Sub DeletedTheSelectedTeeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletedTheSelectedTeeToolStripMenuItem.Click
        If Not Me.DataGridView2.CurrentRow Is Nothing Then
            If Me.DeleteTee() Then DataGridView2.Rows.Remove(DataGridView2.CurrentRow)
        End If
    End Sub
    ''' <summary>
    ''' Refuses the delete if the current course has scores, if there are no rows, or if it is the
    ''' next or last event course. Otherwise it asks for confirmation, then deletes the course and
    ''' every tee row shown in DataGridView2. It returns True only when the deletes were sent.
    ''' </summary>
    Public Function DeleteCourse() As Boolean
        Dim done As Boolean = True
        If Not DataGridView1.CurrentRow Is Nothing Then
            If DataGridView1.RowCount > 0 Then
                If GALVOVIOVariables.bLocalVersion Then
                    ' In the local version, any RoundData row with this CourseID blocks the
                    ' delete.
                    If DoesLocalDataExist("SELECT * From RoundData WHERE CourseID = " & CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer)) Then done = False
                Else
                    ' In the remote version, a True response from the page means scores exist.
                    If SendQueryToAspPageReturnResponse("/GetDoesCourseHaveScores.asp?id=" & CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer)) = True Then 'response available
                        done = False
                    End If
                End If
                If Not done Then MB("This Course Cannot be Deleted because it has Scores Posted with its ID", False, 0)
            Else
                MB("There are no Courses to Delete", False, 0)
                done = False
            End If
            If done Then
                ' The course ID must differ from both NextCourseNum and LastCourseNum for the
                ' delete to go ahead.
                If Not GALVOVIOVariables.myEventData.NextCourseNum = CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer) And Not GALVOVIOVariables.myEventData.LastCourseNum = CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer) Then
                    done = True
                Else
                    MB("This Course Cannot be Deleted because it is the Next or Last Event Course." & vbCrLf & vbCrLf & "Note: All Courses cannot be Deleted.", False, 0)
                    done = False
                End If
            End If
            If done Then
                ' Only a return of 6 from MB continues to the delete; any other answer leaves done
                ' False.
                If MB("Are you sure you want to Delete the " & DataGridView1.CurrentRow.Cells("CourseName").Value & " Course and Tees?", 4, "Are You Sure?") = 6 Then
                    If GALVOVIOVariables.bLocalVersion Then
                        UpdateLocally("DELETE FROM Courses WHERE ID = " & CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer))
                    Else
                        SendQueryToAspPage("/DeleteCourse.asp?", "id=" & CType(DataGridView1.CurrentRow.Cells("ID").Value, Integer))
                    End If
                    ' The tee grid holds the tees fetched for the current course row, so those are
                    ' the tee rows deleted with the course.
                    For Each row As DataGridViewRow In DataGridView2.Rows
                        If GALVOVIOVariables.bLocalVersion Then
                            ' Apostrophes in the tee name are doubled so the name stays inside the
                            ' SQL string literal.
                            UpdateLocally("DELETE FROM TeesToCourses WHERE Tee = '" & Convert.ToString(row.Cells("Tee").Value).Replace("'", "''") & "' And ID = " & CType(row.Cells("ID").Value, Integer))
                        Else
                            SendQueryToAspPage("/DeleteTeeFromCourse.asp?", "id=" & CType(row.Cells("ID").Value, Integer) & "&tee=" & row.Cells("Tee").Value)
                        End If
                    Next
                Else
                    done = False
                End If
            Else
                done = False
            End If
        Else
            done = False
        End If
        Return done
    End Function
    ''' <summary>
    ''' Asks for confirmation first, then deletes the current tee by its Tee name and ID, locally or
    ''' through the web page. It returns True whenever the user confirmed, even if the grid had no
    ''' rows, and False when the user declined or no row is current.
    ''' </summary>
    Public Function DeleteTee() As Boolean
        Dim done As Boolean = True
        If Not DataGridView2.CurrentRow Is Nothing Then
            If MB("Are you sure yo want to Delete the " & DataGridView2.CurrentRow.Cells("Tee").Value & " Tee from this Course?", 4, "Are You Sure?") = 6 Then
                If DataGridView2.RowCount > 0 Then
                    If GALVOVIOVariables.bLocalVersion Then
                        ' Doubling apostrophes keeps the tee name inside the SQL literal, for
                        ' example Men's becomes 'Men''s'.
                        UpdateLocally("DELETE FROM TeesToCourses WHERE Tee = '" & Convert.ToString(DataGridView2.CurrentRow.Cells("Tee").Value).Replace("'", "''") & "' And ID = " & CType(DataGridView2.CurrentRow.Cells("ID").Value, Integer))
                    Else
                        ' The remote call passes the tee name as given in the cell, after the
                        ' numeric ID.
                        SendQueryToAspPage("/DeleteTeeFromCourse.asp?", "id=" & CType(DataGridView2.CurrentRow.Cells("ID").Value, Integer) & "&tee=" & DataGridView2.CurrentRow.Cells("Tee").Value)
                    End If
                End If
            Else
                done = False
            End If
        Else
            done = False
        End If
        Return done
    End Function
    Private Sub DataGridView1_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowLeave
    End Sub

End Class
