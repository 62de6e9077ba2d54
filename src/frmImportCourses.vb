' Lists courses from the course server in a grid and copies the selected ones, with their tees,
' into the local course tables. Loading calls FillGrid to rebuild the columns and rows; the import
' button reads every server tee, adds each chosen course and its tees, and flags the course data
' as changed. Server queries run only while the shared website path points at the course server,
' and the path is reset from the ini WebAddress setting afterwards.
Imports System.Net

Public Class frmImportCourses

    Private Sub frmImportCourses_Load(sender As Object, e As EventArgs) Handles Me.Load
        FillGrid()
    End Sub

    Sub FillGrid()
        'This fills the grid with a list of courses from the course server.
        'Setup the Grid
        Call FunctionsProprietary.GetFutureEvents(GALVOVIOVariables.myFutureEventList)
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' ID and CourseID are hidden but kept because the import button matches tees on the ID
        ' cell; the column order matches the query's field order.
        Dim ts As New DataGridViewTextBoxColumn
        ts.HeaderText = "ID"
        ts.Name = "ID"
        ts.Width = 50
        ts.Visible = False
        ts.ReadOnly = True
        ts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(ts)
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ts = New DataGridViewTextBoxColumn
        ts.HeaderText = "CourseID"
        ts.Name = "CourseID"
        ts.Width = 50
        ts.Visible = False
        ts.ReadOnly = True
        ts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(ts)

        ts = New DataGridViewTextBoxColumn
        ts.HeaderText = "Course Name"
        ts.Name = "Name"
        ts.Width = 200
        ts.Visible = True
        ts.ReadOnly = True
        ts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(ts)

        ts = New DataGridViewTextBoxColumn
        ts.HeaderText = "City"
        ts.Name = "City"
        ts.Width = 150
        ts.Visible = True
        ts.ReadOnly = True
        ts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(ts)

        ts = New DataGridViewTextBoxColumn
        ts.HeaderText = "State"
        ts.Name = "State"
        ts.Width = 50
        ts.Visible = True
        ts.ReadOnly = True
        ts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns.Add(ts)

        DataGridView1.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Dim sSQL As String
        Dim myTees As New ArrayList
        Dim myItems() As String
        ' Only courses with at least one tee whose yardages, handicaps and pars are all non-empty
        ' are listed, and Distinct collapses the join to one row per course.
        sSQL = "SELECT Distinct GALVOVIOCourses.ID, GALVOVIOCourses.CourseID, GALVOVIOCourses.Name, GALVOVIOCourses.City, GALVOVIOCourses.State FROM Tees INNER JOIN GALVOVIOCourses ON Tees.CourseID = GALVOVIOCourses.ID WHERE Tees.Yardages <> '' AND Tees.Handicaps <> '' AND Tees.Pars <> '' Order By Name"
        Try
            GALVOVIOVariables.sWebsitePath = "http://www.leaguehost.example/sites/courses"
            Call Functions.LoadArrayFromTable(sSQL, myTees)
            GALVOVIOVariables.sWebsitePath = Functions.GetIniSetting("No String", GALVOVIOVariables.sIniFileName, "Settings", "WebAddress")
            ' Each row arrives as one string shaped ID|CourseID|Name|City|State, which Split turns
            ' into five cells filling the five columns in order.
            For i = 0 To myTees.Count - 1
                myItems = Split(myTees(i), "|")
                ' Placeholder courses whose name contains this phrase, in any case, are left out.
                If myItems(2).ToString.ToLower.Contains("no venue selected to date") Then

                Else
                    DataGridView1.Rows.Add(myItems)
                End If
            Next
        Catch er As WebException
            ' On a web failure the website path is restored before logging, and any rows already
            ' added stay in the grid.
            GALVOVIOVariables.sWebsitePath = Functions.GetIniSetting("No String", GALVOVIOVariables.sIniFileName, "Settings", "WebAddress")
            Dim el As New ErrorLogger
            el.WriteToErrorLog(er.Message, er.StackTrace, "Error")
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Each course and its tees are added with ID 0 (new rows); the new IDs are the highest.
            Dim myTees As New ArrayList, myID As New ArrayList
            GALVOVIOVariables.sWebsitePath = "http://www.leaguehost.example/sites/courses"
            ' All server tees are loaded once and filtered in memory for each selected course;
            ' field 0 is the server course ID compared with the grid's hidden ID cell.
            Call Functions.LoadArrayFromTable("SELECT CourseID, CourseRating, SlopeRating, Tee, Yardages, Handicaps FROM Tees", myTees)
            GALVOVIOVariables.sWebsitePath = Functions.GetIniSetting("No String", GALVOVIOVariables.sIniFileName, "Settings", "WebAddress")
            For Each Course As DataGridViewRow In DataGridView1.SelectedRows
                ' If a course insert fails the loop stops at once, so courses already imported
                ' remain but bCoursesChanged is not set.
                If Not UpdateCourseData("0," & Course.Cells("Name").Value) Then Exit Sub
                ' The new course's local ID is read as the highest Courses ID, so this must run
                ' straight after the insert.
                Functions.LoadArrayFromTable("SELECT MAX(ID) FROM Courses", myID)
                Dim sCourseID As String = myID(0)
                For Each t As String() In From s As String In myTees Let a = Split(s, "|") Where a(0) = Course.Cells("ID").Value Select a
                    ' For a tee "12|71.2|128|Blue|y|h" and new course ID 45 this sends
                    ' "0,71.2,128,Blue,45"; the tee-card call then pairs the newest TeesToCourses
                    ' ID with the yardages and handicaps.
                    UpdateTeeData("0," & t(1) & "," & t(2) & "," & t(3) & "," & sCourseID)
                    Functions.LoadArrayFromTable("SELECT MAX(ID) FROM TeesToCourses", myID)
                    UpdateTeeCardData(myID(0) & "," & t(4) & "," & t(5))
                Next
            Next
            GALVOVIOVariables.bCoursesChanged = True
        End If

    End Sub


End Class
