''' <summary>
''' Edits the note shown on the tee sheet and score cards.
''' </summary>
Public Class frmAddNote
    Dim sOrigNote As String = ""

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sNoteToAdd = Trim(TextBox1.Text)

        sNoteToAdd = FormatEventString(Trim(TextBox1.Text))
        ' Replaces the note as it was when the dialog opened, in both cached score card strings.
        ' A sheet's first note has no old text to replace (Replace throws on "").
        If sOrigNote <> "" Then
            sScoreCardText = sScoreCardText.Replace(sOrigNote, sNoteToAdd)
            sSavedScoreCards = sSavedScoreCards.Replace(sOrigNote, sNoteToAdd)
        End If
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub frmAddNote_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/" & "AddNote.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmAddNote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = Color.FromArgb(64, 0, 0)
        Me.BringToFront()
        Me.AutoSize = True
        TextBox1.Text = sNoteToAdd
        ' Kept so the OK handler can find the old note text and replace it.
        sOrigNote = sNoteToAdd
        TextBox1.SelectionStart = TextBox1.Text.Length
    End Sub

End Class
