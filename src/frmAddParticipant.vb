''' <summary>
''' Lists the league's members for the posting page. OK fills ParticipantList with a "member,last,first"
''' entry for each one chosen in it; the posting page then adds those rows to its grid.
''' </summary>
Public Class frmAddParticipant
    ''' <summary>
    ''' The GetMembers rows, "member,last,first", in the order the list box shows them.
    ''' </summary>
    Private myMembers As New ArrayList

    Private Sub frmAddParticipant_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        LoadArrayFromPage("/GetMembers.asp?", myMembers)
        ListBox1.Items.Clear()
        For Each sMember As String In myMembers
            Dim sField() As String = Split(sMember, ",")
            ListBox1.Items.Add(Trim(sField(1)) & ", " & Trim(sField(2)))
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ParticipantList.Clear()     ' only the members chosen here, not those of an earlier OK
        For Each i As Integer In ListBox1.SelectedIndices
            If Not ParticipantList.Contains(myMembers(i)) Then ParticipantList.Add(myMembers(i))
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
