''' <summary>
''' Asks for one member's tee and status in a scheduled event. The caller sets iCourseNum and the
''' caption (the member's name) before each ShowDialog, and reads sTee and sStatus after OK.
''' </summary>
Public Class frmAddTeeAndStatus
    Public iCourseNum As Integer
    Public sTee As String = ""
    Public sStatus As String = ""

    ''' <summary>
    ''' The default instance is shown once per selected member, so the course's tees are read again
    ''' every time it becomes visible. The tee chosen last stays selected when the course has it.
    ''' </summary>
    Private Sub frmAddTeeAndStatus_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Dim myTees As New ArrayList
        GetTeeColorList(myTees, iCourseNum)
        cmbTees.Items.Clear()
        For Each sTeeName As String In myTees
            cmbTees.Items.Add(Trim(sTeeName))
        Next
        If cmbTees.Items.Count > 0 Then cmbTees.SelectedIndex = Math.Max(0, cmbTees.Items.IndexOf(sTee))
        If cmbStatus.SelectedIndex < 0 Then cmbStatus.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With no tee to choose, OK keeps the dialog open.
        If cmbTees.Text <> "" Then
            sTee = cmbTees.Text
            sStatus = cmbStatus.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
