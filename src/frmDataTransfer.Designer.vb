<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataTransfer))
        Me.btmClose = New System.Windows.Forms.Button
        Me.cmbLeagues = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbOtherMembers = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkPersonal = New System.Windows.Forms.CheckBox
        Me.chkScores = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btmClose
        '
        Me.btmClose.Location = New System.Drawing.Point(419, 300)
        Me.btmClose.Name = "btmClose"
        Me.btmClose.Size = New System.Drawing.Size(64, 28)
        Me.btmClose.TabIndex = 0
        Me.btmClose.Text = "Close"
        Me.btmClose.UseVisualStyleBackColor = True
        '
        'cmbLeagues
        '
        Me.cmbLeagues.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbLeagues.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbLeagues.FormattingEnabled = True
        Me.cmbLeagues.Location = New System.Drawing.Point(207, 91)
        Me.cmbLeagues.Name = "cmbLeagues"
        Me.cmbLeagues.Size = New System.Drawing.Size(214, 21)
        Me.cmbLeagues.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(124, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Other Leagues"
        '
        'cmbOtherMembers
        '
        Me.cmbOtherMembers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOtherMembers.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOtherMembers.FormattingEnabled = True
        Me.cmbOtherMembers.Location = New System.Drawing.Point(207, 143)
        Me.cmbOtherMembers.Name = "cmbOtherMembers"
        Me.cmbOtherMembers.Size = New System.Drawing.Size(214, 21)
        Me.cmbOtherMembers.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(67, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Selected League Members"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(207, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Select a Member"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(206, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Select a League"
        '
        'chkPersonal
        '
        Me.chkPersonal.AutoSize = True
        Me.chkPersonal.Location = New System.Drawing.Point(173, 191)
        Me.chkPersonal.Name = "chkPersonal"
        Me.chkPersonal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkPersonal.Size = New System.Drawing.Size(135, 17)
        Me.chkPersonal.TabIndex = 7
        Me.chkPersonal.Text = "Transfer Personal Data"
        Me.chkPersonal.UseVisualStyleBackColor = True
        '
        'chkScores
        '
        Me.chkScores.AutoSize = True
        Me.chkScores.Location = New System.Drawing.Point(207, 236)
        Me.chkScores.Name = "chkScores"
        Me.chkScores.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkScores.Size = New System.Drawing.Size(101, 17)
        Me.chkScores.TabIndex = 8
        Me.chkScores.Text = "Transfer Scores"
        Me.chkScores.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(176, 283)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 28)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Begin Transfer"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(76, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(314, 16)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "...Import the Data of a Member from another League."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 83)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 46
        Me.PictureBox1.TabStop = False
        '
        'frmDataTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(495, 340)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkScores)
        Me.Controls.Add(Me.chkPersonal)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbOtherMembers)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbLeagues)
        Me.Controls.Add(Me.btmClose)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataTransfer"
        Me.ShowInTaskbar = False
        Me.Text = "Inner-League Data Transfer"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btmClose As System.Windows.Forms.Button
    Friend WithEvents cmbLeagues As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbOtherMembers As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkPersonal As System.Windows.Forms.CheckBox
    Friend WithEvents chkScores As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
