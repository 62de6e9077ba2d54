''' <summary>
''' Lets the user pick, from the tees fetched for the next event's course, the tee most members
''' play, storing it in sMajorityTee; each load clears the earlier choice and refills the list.
''' </summary>
Public Class frmGetMajorityTee

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The form closes only once some text is chosen; with an empty box it stays open.
        If cmbTees.Text <> "" Then
            sMajorityTee = cmbTees.Text
            Me.Close()
        End If
    End Sub

    Private Sub frmGetMajorityTee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting both limits to the current size fixes the window size.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True

        cmbTees.Text = ""
        cmbTees.Items.Clear()
        sMajorityTee = ""

        Dim ArrayString As New ArrayList

        ' Each returned row is a comma-separated string.
        LoadArrayFromPage("/GetTees.asp?courseid=" & myEventData.NextCourseNum, ArrayString, True)

        Dim Tee() As String = ArrayString.ToArray(GetType(String))
        Label6.Text = "...Select the Tee most Members Play from at " & myEventData.NextCourseName

        Dim i As Integer = 0
        For Each t As String In Tee
            Dim Rating() As String = t.Split(","c)
            ' Only rows with 5, 7 or 8 fields are listed, showing the trimmed fourth field; all
            ' other rows are skipped.
            If UBound(Rating) = 4 Or UBound(Rating) = 6 Or UBound(Rating) = 7 Then
                cmbTees.Items.Add(Trim(Rating(3)))
            End If
            i = i + 1
        Next


    End Sub

    Private Sub AddTeeToCurrentCourseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddTeeToCurrentCourseToolStripMenuItem.Click
        frmAddTeeToCourse.ShowInTaskbar = False
        frmAddTeeToCourse.ShowDialog()
    End Sub
End Class
