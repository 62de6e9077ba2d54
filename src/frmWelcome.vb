' A fixed-size welcome dialog that shows introductory text and offers two exits. Button1 closes it
' with OK, while Button2 first runs the league settings form modally in quick-setup mode and then
' closes with Cancel. The caller can tell which path was taken from DialogResult.
Option Explicit On
Option Strict On

Public Class frmWelcome

    ''' <summary>
    ''' Returns OK, which is distinct from the Cancel that the quick-setup path below returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub frmWelcome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Width = 800
        Height = 600
        ' Pinning both limits to the current 800x600 size keeps the user from resizing the window.
        MinimumSize = Size
        MaximumSize = Size

        ' These hex values are RGB 192, 255, 192, a light green.
        BackColor = Color.FromArgb(CInt(&HC0), CInt(&HFF), CInt(&HC0))

        AutoSize = True

        ' Each pair of vbCrLf makes a blank line between paragraphs.
        Label1.Text = "Please Read!" & _
            " If you already have a League Access Code from GarraRo, please click the Button in the lower left corner of this dialog." & _
            " Otherwise read on..." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & _
            "GarraRo (GALVOVIO) provides you with this PC interface to maintain a Golf League or multiple Leagues." & _
            " This program communicates with a storage space (database) that is kept on our on-line servers." & _
            " When you first install GALVOVIO, we provide access to a ‘Demo League’ so you can test the program and see how it works." & _
            " Visit the Demo League web site using the link below to see what your league members will see when they visit your" & _
            " league's web site. The Demo League site is exactly the same as your's, only displaying different data." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & _
            "Once you get a feel for the program using the Demo League, email us using the link provided under ‘Help/About GarraRo’" & _
            " in the GALVOVIO program menu that appears when you close this window. Send us the name of your league so we can personalize your web site," & _
            " and we will reply with instructions on how to access it." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & _
            "Please use the User Name and Password below to log into the Demo League web site." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & _
            "Thank you for considering GarraRo and Have Fun!"

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The shell opens the label's own displayed text, so editing that text changes the target.
        System.Diagnostics.Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Application.DoEvents()
        ' ShowDialog blocks until the settings form closes, so the flag is true only while that
        ' dialog is open.
        My.Forms.frmLeagueSettings.bQuickSetup = True            ' Tip off frmLeagueSettings that it's being called
        My.Forms.frmLeagueSettings.ShowDialog()                  ' Call it.  This will make code execution pause
        My.Forms.frmLeagueSettings.bQuickSetup = False
        ' Cancel marks that the quick-setup path ran rather than the plain OK button.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
