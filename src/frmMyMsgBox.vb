''' <summary>
''' The program's message box behind MB: MB sizes it, picks the buttons and reads DialogResult back.
''' With CheckBox1 ("don't show again") ticked, the optional message chosen by iOptionalMsgBox is
''' switched off for this league, as ReadOptionalMessageBoxSettings reads it back.
''' </summary>
Public Class frmMyMsgBox
    Public iOptionalMsgBox As Integer = 0

    Private Sub frmMyMsgBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not CheckBox1.Checked Then Exit Sub
        Select Case iOptionalMsgBox
            Case 1
                myOptionalMessageBoxes.FillInRedBoxPostingReminder = False
                WriteIniSetting("False", sIniFileName, "ShowOptionalMessageBox", "FillInRedBoxPostingReminder")
            Case 2
                myOptionalMessageBoxes.ScoreCardDataMissing = False
                WriteIniSetting("False", sIniFileName, "ShowOptionalMessageBox", "ScoreCardDataMissing")
        End Select
    End Sub

    ' Under Mono a label that sizes itself measures narrower than the text box needs and does not wrap
    ' at its MaximumSize; it takes the size of its text as TextBox1 lays it out, wrapped at 500 px.
    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        Label1.Size = TextRenderer.MeasureText(Label1.Text, TextBox1.Font, Label1.MaximumSize, TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
    End Sub

End Class
