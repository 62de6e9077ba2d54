''' <summary>
''' Confirmation dialog shown before adding a league: it explains that an access code is needed,
''' returns Yes or No through DialogResult, and opens its link label's text with the system's
''' default handler.
''' </summary>
Public Class frmLink

    Private Sub frmLink_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        ' Pinning the minimum and maximum to the current size stops the user resizing the window.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Me.BackColor = Color.FromArgb(192, 255, 192)


        Me.BringToFront()
        Me.AutoSize = True
        Label1.Text = "To Add a new League, you must have contacted Birdie Systems (see link below) and received an Access Code." & vbCrLf & vbCrLf & "Please click 'Contunue' if you have your Access Code, or 'Quit' to cancel this operation."
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        ' Setting DialogResult closes a modally shown form and hands Yes back to the ShowDialog
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
