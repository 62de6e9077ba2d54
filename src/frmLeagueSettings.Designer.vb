<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeagueSettings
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeagueSettings))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTeeSheetPlayer = New System.Windows.Forms.TextBox
        Me.txtTeeNoteHeader = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLeagueName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTeeSheetHeader = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtWebAddress = New System.Windows.Forms.TextBox
        Me.txtAccess = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.cmbUsableScores = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbMaxScores = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPot = New System.Windows.Forms.TextBox
        Me.chkPersonal = New System.Windows.Forms.CheckBox
        Me.chk9Hole = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMaxHdcp = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkAlwaysRandom = New System.Windows.Forms.CheckBox
        Me.chkUseGALVOVIO = New System.Windows.Forms.CheckBox
        Me.chkFE = New System.Windows.Forms.CheckBox
        Me.chkVersa = New System.Windows.Forms.CheckBox
        Me.chkSaveDocs = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 356)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tee Sheet Player Text"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTeeSheetPlayer
        '
        Me.txtTeeSheetPlayer.Location = New System.Drawing.Point(139, 353)
        Me.txtTeeSheetPlayer.Name = "txtTeeSheetPlayer"
        Me.txtTeeSheetPlayer.Size = New System.Drawing.Size(435, 20)
        Me.txtTeeSheetPlayer.TabIndex = 1
        '
        'txtTeeNoteHeader
        '
        Me.txtTeeNoteHeader.Location = New System.Drawing.Point(139, 387)
        Me.txtTeeNoteHeader.Name = "txtTeeNoteHeader"
        Me.txtTeeNoteHeader.Size = New System.Drawing.Size(435, 20)
        Me.txtTeeNoteHeader.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(50, 390)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tee Sheet Note"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLeagueName
        '
        Me.txtLeagueName.Location = New System.Drawing.Point(139, 110)
        Me.txtLeagueName.Name = "txtLeagueName"
        Me.txtLeagueName.Size = New System.Drawing.Size(435, 20)
        Me.txtLeagueName.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(49, 287)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Fiscal Year Start"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTeeSheetHeader
        '
        Me.txtTeeSheetHeader.Location = New System.Drawing.Point(139, 319)
        Me.txtTeeSheetHeader.Name = "txtTeeSheetHeader"
        Me.txtTeeSheetHeader.Size = New System.Drawing.Size(435, 20)
        Me.txtTeeSheetHeader.TabIndex = 13
        Me.txtTeeSheetHeader.Text = " (USGA = 10 of 20)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 322)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Tee Sheet Header Text"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebAddress
        '
        Me.txtWebAddress.Location = New System.Drawing.Point(139, 178)
        Me.txtWebAddress.Name = "txtWebAddress"
        Me.txtWebAddress.Size = New System.Drawing.Size(435, 20)
        Me.txtWebAddress.TabIndex = 15
        '
        'txtAccess
        '
        Me.txtAccess.Location = New System.Drawing.Point(139, 144)
        Me.txtAccess.Name = "txtAccess"
        Me.txtAccess.Size = New System.Drawing.Size(435, 20)
        Me.txtAccess.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 181)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Website Address"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(63, 147)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Access Code"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(59, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "League Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(183, 487)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(227, 25)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "Save and Make this League Current"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(514, 503)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 24)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "MM/dd/yyyy"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(139, 284)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(105, 20)
        Me.DateTimePicker1.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 249)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "In Handicap Calc. Use"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(66, 215)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "LeagueType"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(215, 215)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton2.TabIndex = 30
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Quota Points"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(138, 215)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(71, 17)
        Me.RadioButton1.TabIndex = 29
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Handicap"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'cmbUsableScores
        '
        Me.cmbUsableScores.FormattingEnabled = True
        Me.cmbUsableScores.Location = New System.Drawing.Point(139, 246)
        Me.cmbUsableScores.Name = "cmbUsableScores"
        Me.cmbUsableScores.Size = New System.Drawing.Size(43, 21)
        Me.cmbUsableScores.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(185, 249)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "of"
        '
        'cmbMaxScores
        '
        Me.cmbMaxScores.FormattingEnabled = True
        Me.cmbMaxScores.Location = New System.Drawing.Point(204, 246)
        Me.cmbMaxScores.Name = "cmbMaxScores"
        Me.cmbMaxScores.Size = New System.Drawing.Size(41, 21)
        Me.cmbMaxScores.TabIndex = 33
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(247, 250)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Scores"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(600, 24)
        Me.MenuStrip1.TabIndex = 35
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(266, 287)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Currently in Pot $ "
        '
        'txtPot
        '
        Me.txtPot.Location = New System.Drawing.Point(353, 284)
        Me.txtPot.Name = "txtPot"
        Me.txtPot.Size = New System.Drawing.Size(40, 20)
        Me.txtPot.TabIndex = 37
        '
        'chkPersonal
        '
        Me.chkPersonal.AutoSize = True
        Me.chkPersonal.Location = New System.Drawing.Point(314, 249)
        Me.chkPersonal.Name = "chkPersonal"
        Me.chkPersonal.Size = New System.Drawing.Size(143, 17)
        Me.chkPersonal.TabIndex = 38
        Me.chkPersonal.Text = "Use Personal Handicaps"
        Me.chkPersonal.UseVisualStyleBackColor = True
        '
        'chk9Hole
        '
        Me.chk9Hole.AutoSize = True
        Me.chk9Hole.Location = New System.Drawing.Point(314, 216)
        Me.chk9Hole.Name = "chk9Hole"
        Me.chk9Hole.Size = New System.Drawing.Size(96, 17)
        Me.chk9Hole.TabIndex = 39
        Me.chk9Hole.Text = "9 Hole League"
        Me.chk9Hole.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(431, 217)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Max Handicap"
        '
        'txtMaxHdcp
        '
        Me.txtMaxHdcp.Location = New System.Drawing.Point(513, 213)
        Me.txtMaxHdcp.Name = "txtMaxHdcp"
        Me.txtMaxHdcp.Size = New System.Drawing.Size(61, 20)
        Me.txtMaxHdcp.TabIndex = 41
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 83)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 42
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(79, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(472, 21)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "...Setup GarraRo to fit the needs of your league."
        '
        'chkAlwaysRandom
        '
        Me.chkAlwaysRandom.Location = New System.Drawing.Point(419, 276)
        Me.chkAlwaysRandom.Name = "chkAlwaysRandom"
        Me.chkAlwaysRandom.Size = New System.Drawing.Size(155, 38)
        Me.chkAlwaysRandom.TabIndex = 44
        Me.chkAlwaysRandom.Text = "Always Random Pairings (No A,B,C,D Consideration)"
        Me.chkAlwaysRandom.UseVisualStyleBackColor = True
        '
        'chkUseGALVOVIO
        '
        Me.chkUseGALVOVIO.Location = New System.Drawing.Point(370, 62)
        Me.chkUseGALVOVIO.Name = "chkUseGALVOVIO"
        Me.chkUseGALVOVIO.Size = New System.Drawing.Size(137, 32)
        Me.chkUseGALVOVIO.TabIndex = 45
        Me.chkUseGALVOVIO.Text = "Use World Handicaps"
        Me.chkUseGALVOVIO.UseVisualStyleBackColor = True
        Me.chkUseGALVOVIO.Visible = False
        '
        'chkFE
        '
        Me.chkFE.AutoSize = True
        Me.chkFE.Location = New System.Drawing.Point(139, 420)
        Me.chkFE.Name = "chkFE"
        Me.chkFE.Size = New System.Drawing.Size(268, 17)
        Me.chkFE.TabIndex = 46
        Me.chkFE.Text = "Use Future Events as Home Page (Multiple Events)"
        Me.chkFE.UseVisualStyleBackColor = True
        '
        'chkVersa
        '
        Me.chkVersa.AutoSize = True
        Me.chkVersa.Location = New System.Drawing.Point(477, 420)
        Me.chkVersa.Name = "chkVersa"
        Me.chkVersa.Size = New System.Drawing.Size(97, 17)
        Me.chkVersa.TabIndex = 47
        Me.chkVersa.Text = "Use Versa Tab"
        Me.chkVersa.UseVisualStyleBackColor = True
        '
        'chkSaveDocs
        '
        Me.chkSaveDocs.AutoSize = True
        Me.chkSaveDocs.Location = New System.Drawing.Point(139, 444)
        Me.chkSaveDocs.Name = "chkSaveDocs"
        Me.chkSaveDocs.Size = New System.Drawing.Size(246, 17)
        Me.chkSaveDocs.TabIndex = 48
        Me.chkSaveDocs.Text = "Save Documents  from Events to my Computer"
        Me.chkSaveDocs.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(423, 444)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(151, 17)
        Me.chkActive.TabIndex = 49
        Me.chkActive.Text = "Create Active Score Cards"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'frmLeagueSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(600, 539)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.chkSaveDocs)
        Me.Controls.Add(Me.chkVersa)
        Me.Controls.Add(Me.chkFE)
        Me.Controls.Add(Me.chkUseGALVOVIO)
        Me.Controls.Add(Me.chkAlwaysRandom)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtMaxHdcp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chk9Hole)
        Me.Controls.Add(Me.chkPersonal)
        Me.Controls.Add(Me.txtPot)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmbMaxScores)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbUsableScores)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtAccess)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtWebAddress)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTeeSheetHeader)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLeagueName)
        Me.Controls.Add(Me.txtTeeNoteHeader)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTeeSheetPlayer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmLeagueSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "League Settings"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTeeSheetPlayer As System.Windows.Forms.TextBox
    Friend WithEvents txtTeeNoteHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLeagueName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTeeSheetHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWebAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtAccess As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbUsableScores As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbMaxScores As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPot As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonal As System.Windows.Forms.CheckBox
    Friend WithEvents chk9Hole As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMaxHdcp As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysRandom As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseGALVOVIO As System.Windows.Forms.CheckBox
    Friend WithEvents chkFE As System.Windows.Forms.CheckBox
    Friend WithEvents chkVersa As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveDocs As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
End Class
