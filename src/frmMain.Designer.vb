<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("File")
        Me.LeagueSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("League Settings...")
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Exit")
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Add")
        Me.AddMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Add Member")
        Me.AddGuestsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Add/Edit Guests")
        Me.AddCoursesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Add Courses or Tees")
        Me.EditCoursesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Edit Courses and Tees")
        Me.ImportCoursesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Import Courses")
        Me.SpecialEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Special Events")
        Me.UtilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Utilities")
        Me.UpdateDocumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Update Documents with Current Data")
        Me.FlightsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Flights")
        Me.PoolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Pools")
        Me.EmailMembersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Email Members")
        Me.SaveRosterAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Save Roster As...")
        Me.ScoreGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Score Graph")
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Help")
        Me.WelcomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Welcome")
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("About GarraRo")
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.AddToolStripMenuItem, Me.UtilitiesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LeagueSettingsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.AddToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMemberToolStripMenuItem, Me.AddGuestsToolStripMenuItem, Me.AddCoursesToolStripMenuItem, Me.EditCoursesToolStripMenuItem, Me.ImportCoursesToolStripMenuItem, Me.SpecialEventsToolStripMenuItem})
        Me.UtilitiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateDocumentsToolStripMenuItem, Me.FlightsToolStripMenuItem, Me.PoolsToolStripMenuItem, Me.EmailMembersToolStripMenuItem, Me.SaveRosterAsToolStripMenuItem, Me.ScoreGraphToolStripMenuItem})
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WelcomeToolStripMenuItem, Me.AboutToolStripMenuItem})
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Visible = False
        Me.ToolStripStatusLabel5.Spring = True
        Me.ToolStripStatusLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripProgressBar1.Maximum = 100
        Me.ToolStripProgressBar1.Step = 10
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.Location = New System.Drawing.Point(400, 250)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "GarraRo"
        Me.MenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeagueSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddGuestsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddCoursesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditCoursesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportCoursesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpecialEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtilitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateDocumentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlightsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailMembersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveRosterAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScoreGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WelcomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
