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

End Class
