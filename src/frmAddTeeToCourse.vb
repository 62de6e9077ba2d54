''' <summary>
''' "Add Courses or Tees": adds a new course, a tee with its ratings to a course, or both, on the
''' league site through UpdateCourseData and UpdateTeeData. A row ID of 0 names no existing row,
''' so the site adds it. The course added to is left in sAddedCourse for the caller to select.
''' </summary>
Public Class frmAddTeeToCourse

    ''' <summary>
    ''' Starts on sAddedCourse when the caller set it, otherwise on the next event's course, which
    ''' is the "current course" of the majority-tee dialog.
    ''' </summary>
    Private Sub frmAddTeeToCourse_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        cmbCourses.Text = ""
        If sAddedCourse <> "" Then
            UpdateCourses(cmbCourses, sAddedCourse)
        Else
            UpdateCourses(cmbCourses, myEventData.NextCourseName)
        End If
        txtTee.Text = ""
        txtRating.Text = ""
        txtSlope.Text = ""
    End Sub

    Private Function FindCourse(ByVal sName As String) As GALVOVIOVariables.CourseInfo
        For Each c As GALVOVIOVariables.CourseInfo In cmbCourses.Items
            If LCase(Trim(c.Name)) = LCase(sName) Then Return c
        Next
        Return Nothing
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sCourse As String = Trim(cmbCourses.Text)
        Dim sTee As String = Trim(txtTee.Text)
        Dim myCourse As GALVOVIOVariables.CourseInfo = FindCourse(sCourse)
        If sCourse = "" Or (myCourse IsNot Nothing And sTee = "") Then
            MB("A Course Name, and for an existing Course a Tee Name, are Required.", False, 0)
            Exit Sub
        End If
        If sTee <> "" And Not (IsNumeric(txtRating.Text) And IsNumeric(txtSlope.Text)) Then
            MB("Incorrect Data Type", False, 0)
            Exit Sub
        End If
        If myCourse Is Nothing Then
            If Not UpdateCourseData("0," & sCourse) Then Exit Sub
            GALVOVIOVariables.bCoursesChanged = True
            UpdateCourses(cmbCourses, sCourse)
            myCourse = FindCourse(sCourse)
        End If
        ' TeesToCourses holds the slope in CourseRating (a1) and the course rating in SlopeRating (a2).
        If sTee <> "" And myCourse IsNot Nothing Then
            If Not UpdateTeeData("0," & Trim(txtSlope.Text) & "," & Trim(txtRating.Text) & "," & sTee & "," & myCourse.ID) Then Exit Sub
            GALVOVIOVariables.bCoursesChanged = True
        End If
        sAddedCourse = If(myCourse IsNot Nothing, myCourse.Name, sCourse)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
