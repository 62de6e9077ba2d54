<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailText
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailText))
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnPlaying = New System.Windows.Forms.Button
        Me.btnActive = New System.Windows.Forms.Button
        Me.txtText = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblText = New System.Windows.Forms.Label
        Me.btnAction = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnCopy = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(263, 506)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(50, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Email"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(263, 521)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Text"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(30, 109)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(357, 229)
        Me.CheckedListBox1.TabIndex = 2
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(301, 69)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(86, 21)
        Me.btnAll.TabIndex = 3
        Me.btnAll.Text = "Select All"
        Me.btnAll.UseVisualStyleBackColor = True
        '
        'btnPlaying
        '
        Me.btnPlaying.Location = New System.Drawing.Point(206, 69)
        Me.btnPlaying.Name = "btnPlaying"
        Me.btnPlaying.Size = New System.Drawing.Size(89, 21)
        Me.btnPlaying.TabIndex = 4
        Me.btnPlaying.Text = "Select Playing"
        Me.btnPlaying.UseVisualStyleBackColor = True
        '
        'btnActive
        '
        Me.btnActive.Location = New System.Drawing.Point(114, 69)
        Me.btnActive.Name = "btnActive"
        Me.btnActive.Size = New System.Drawing.Size(86, 22)
        Me.btnActive.TabIndex = 5
        Me.btnActive.Text = "Select Active"
        Me.btnActive.UseVisualStyleBackColor = True
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(33, 444)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(354, 56)
        Me.txtText.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(319, 514)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(68, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "Close"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Location = New System.Drawing.Point(27, 379)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(43, 13)
        Me.lblText.TabIndex = 8
        Me.lblText.Text = "Subject"
        '
        'btnAction
        '
        Me.btnAction.Location = New System.Drawing.Point(346, 419)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(41, 22)
        Me.btnAction.TabIndex = 9
        Me.btnAction.Text = "Send Email --->>>"
        Me.btnAction.UseVisualStyleBackColor = True
        Me.btnAction.Visible = False
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(33, 513)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(207, 25)
        Me.btnCreate.TabIndex = 10
        Me.btnCreate.Text = "Create Email --->>>"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 428)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Message"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(30, 395)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(357, 20)
        Me.txtSubject.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Members"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = My.Resources.Resources.Large_Pro_Green
        Me.PictureBox1.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(73, 71)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(76, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(309, 46)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "...Select the members you want to email then click 'Create Email' or Click 'Copy " & _
            "Selected Email Addresses to Clipboard' for you to Paste in an Application."
        '
        'btnCopy
        '
        Me.btnCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(30, 344)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(356, 33)
        Me.btnCopy.TabIndex = 46
        Me.btnCopy.Text = "Copy Selected Email Addresses to Clipboard"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'frmEmailText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 571)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.btnActive)
        Me.Controls.Add(Me.btnPlaying)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email Members"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnPlaying As System.Windows.Forms.Button
    Friend WithEvents btnActive As System.Windows.Forms.Button
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents btnAction As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCopy As System.Windows.Forms.Button
End Class
