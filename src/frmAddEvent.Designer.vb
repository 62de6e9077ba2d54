<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEvent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEvent))
        Me.cboEvents = New System.Windows.Forms.ComboBox
        Me.chkEventComplete = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFormat = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnDuplicate = New System.Windows.Forms.Button
        Me.chkCompleted = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lstMembers = New System.Windows.Forms.CheckedListBox
        Me.lstParticipants = New System.Windows.Forms.CheckedListBox
        Me.lstDeclined = New System.Windows.Forms.CheckedListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboEvents
        '
        Me.cboEvents.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboEvents.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboEvents.FormattingEnabled = True
        Me.cboEvents.Location = New System.Drawing.Point(197, 41)
        Me.cboEvents.Name = "cboEvents"
        Me.cboEvents.Size = New System.Drawing.Size(277, 21)
        Me.cboEvents.TabIndex = 0
        '
        'chkEventComplete
        '
        Me.chkEventComplete.AutoSize = True
        Me.chkEventComplete.Location = New System.Drawing.Point(45, 434)
        Me.chkEventComplete.Name = "chkEventComplete"
        Me.chkEventComplete.Size = New System.Drawing.Size(183, 17)
        Me.chkEventComplete.TabIndex = 1
        Me.chkEventComplete.Text = "Set the Selected Event Complete"
        Me.chkEventComplete.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(591, 459)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(276, 429)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(121, 24)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "Update Event Data"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(197, 97)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(277, 20)
        Me.txtDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(194, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Select an Existing Event"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Event Date ( eg: August 15 th and 16 th)"
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(45, 145)
        Me.txtFormat.Multiline = True
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(581, 84)
        Me.txtFormat.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Event Format and Information"
        '
        'btnDuplicate
        '
        Me.btnDuplicate.Location = New System.Drawing.Point(481, 40)
        Me.btnDuplicate.Name = "btnDuplicate"
        Me.btnDuplicate.Size = New System.Drawing.Size(145, 24)
        Me.btnDuplicate.TabIndex = 10
        Me.btnDuplicate.Text = "<<< Duplicate this Event"
        Me.btnDuplicate.UseVisualStyleBackColor = True
        '
        'chkCompleted
        '
        Me.chkCompleted.AutoSize = True
        Me.chkCompleted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCompleted.Location = New System.Drawing.Point(484, 125)
        Me.chkCompleted.Name = "chkCompleted"
        Me.chkCompleted.Size = New System.Drawing.Size(142, 17)
        Me.chkCompleted.TabIndex = 11
        Me.chkCompleted.Text = "Show Completed Events"
        Me.chkCompleted.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(45, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Committee Members"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(260, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Participants"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstMembers
        '
        Me.lstMembers.CheckOnClick = True
        Me.lstMembers.FormattingEnabled = True
        Me.lstMembers.Location = New System.Drawing.Point(45, 257)
        Me.lstMembers.Name = "lstMembers"
        Me.lstMembers.Size = New System.Drawing.Size(150, 154)
        Me.lstMembers.TabIndex = 22
        '
        'lstParticipants
        '
        Me.lstParticipants.CheckOnClick = True
        Me.lstParticipants.FormattingEnabled = True
        Me.lstParticipants.Location = New System.Drawing.Point(260, 257)
        Me.lstParticipants.Name = "lstParticipants"
        Me.lstParticipants.Size = New System.Drawing.Size(150, 154)
        Me.lstParticipants.TabIndex = 23
        '
        'lstDeclined
        '
        Me.lstDeclined.CheckOnClick = True
        Me.lstDeclined.FormattingEnabled = True
        Me.lstDeclined.Location = New System.Drawing.Point(476, 257)
        Me.lstDeclined.Name = "lstDeclined"
        Me.lstDeclined.Size = New System.Drawing.Size(150, 154)
        Me.lstDeclined.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(476, 241)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Declined Members"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(48, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(96, 92)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'frmAddEvent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(671, 495)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lstDeclined)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lstParticipants)
        Me.Controls.Add(Me.lstMembers)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkCompleted)
        Me.Controls.Add(Me.btnDuplicate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkEventComplete)
        Me.Controls.Add(Me.cboEvents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddEvent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Special Events"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboEvents As System.Windows.Forms.ComboBox
    Friend WithEvents chkEventComplete As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDuplicate As System.Windows.Forms.Button
    Friend WithEvents chkCompleted As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstMembers As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstParticipants As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstDeclined As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
