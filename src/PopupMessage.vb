''' <summary>
''' A "Pro Note": a small window that shows itself without taking the focus and closes itself after
''' iSeconds. The colours are the window's back colour, the title band's back colour, the text colour,
''' the title's text colour and the border colour.
''' </summary>
Public Class PopupMessage

    Private WithEvents frmNote As New Form
    Private WithEvents tmrClose As New Timer

    Public Sub New(ByVal sTitle As String, ByVal sMessage As String, ByVal iSeconds As Integer, ByVal b As Boolean,
                   ByVal cBack As Color, ByVal cTitleBack As Color, ByVal cText As Color, ByVal cTitleText As Color, ByVal cBorder As Color)
        Dim lblTitle As New Label With {.Text = sTitle, .Dock = DockStyle.Top, .Height = 22, .BackColor = cTitleBack,
                                        .ForeColor = cTitleText, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Dim lblMessage As New Label With {.Text = sMessage, .Dock = DockStyle.Fill, .ForeColor = cText, .Padding = New Padding(6)}
        frmNote.FormBorderStyle = FormBorderStyle.None
        frmNote.ShowInTaskbar = False
        frmNote.TopMost = True
        frmNote.StartPosition = FormStartPosition.Manual
        frmNote.Size = New Size(320, 140)
        frmNote.BackColor = cBorder
        frmNote.Padding = New Padding(2)
        Dim pnl As New Panel With {.Dock = DockStyle.Fill, .BackColor = cBack}
        pnl.Controls.Add(lblMessage)
        pnl.Controls.Add(lblTitle)
        frmNote.Controls.Add(pnl)
        Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea
        frmNote.Location = New Point(r.Right - frmNote.Width - 10, r.Bottom - frmNote.Height - 10)
        tmrClose.Interval = Math.Max(iSeconds, 1) * 1000
        frmNote.Show()
        tmrClose.Start()
    End Sub

    Private Sub tmrClose_Tick(sender As Object, e As EventArgs) Handles tmrClose.Tick
        tmrClose.Stop()
        frmNote.Close()
    End Sub

End Class
