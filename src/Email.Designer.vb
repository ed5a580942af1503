<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Email
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Email))
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.pictureBox2 = New System.Windows.Forms.PictureBox()
        Me.AttachmentFormat = New System.Windows.Forms.ComboBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SendTo = New System.Windows.Forms.TextBox()
        Me.Subject = New System.Windows.Forms.TextBox()
        Me.Body = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.label10 = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label7 = New System.Windows.Forms.Label()
        Me.EmailSMTP = New System.Windows.Forms.TextBox()
        Me.EmailPassword = New System.Windows.Forms.MaskedTextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.EmailAddress = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label8 = New System.Windows.Forms.Label()
        Me.panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panel1.Controls.Add(Me.PictureBox1)
        Me.panel1.Controls.Add(Me.Label4)
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(296, 40)
        Me.panel1.TabIndex = 35
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Email Brief"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(208, 344)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 33
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        AddHandler Me.Button2.Click, AddressOf Me.Button2Click
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(120, 344)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 32
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        AddHandler Me.Button1.Click, AddressOf Me.Button1Click
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.groupBox1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.SendTo)
        Me.TabPage1.Controls.Add(Me.Subject)
        Me.TabPage1.Controls.Add(Me.Body)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(288, 270)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Send Email"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.pictureBox2)
        Me.groupBox1.Controls.Add(Me.AttachmentFormat)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(8, 200)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(272, 64)
        Me.groupBox1.TabIndex = 30
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Attachment"
        '
        'pictureBox2
        '
        Me.pictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.pictureBox2.Image = CType(resources.GetObject("pictureBox2.Image"), System.Drawing.Image)
        Me.pictureBox2.Location = New System.Drawing.Point(10, 19)
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pictureBox2.TabIndex = 35
        Me.pictureBox2.TabStop = False
        '
        'AttachmentFormat
        '
        Me.AttachmentFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AttachmentFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AttachmentFormat.Items.AddRange(New Object() {"Milavio Brief (*.brf)", "Evidence Scribe brief (*.xBrief)", "OpenBrief File (*.obf)"})
        Me.AttachmentFormat.Location = New System.Drawing.Point(48, 32)
        Me.AttachmentFormat.Name = "AttachmentFormat"
        Me.AttachmentFormat.Size = New System.Drawing.Size(216, 21)
        Me.AttachmentFormat.TabIndex = 34
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(48, 16)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(152, 16)
        Me.label1.TabIndex = 33
        Me.label1.Text = "File format of attached brief:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "To"
        '
        'SendTo
        '
        Me.SendTo.Location = New System.Drawing.Point(64, 8)
        Me.SendTo.Name = "SendTo"
        Me.SendTo.Size = New System.Drawing.Size(216, 20)
        Me.SendTo.TabIndex = 1
        '
        'Subject
        '
        Me.Subject.Location = New System.Drawing.Point(64, 38)
        Me.Subject.Name = "Subject"
        Me.Subject.Size = New System.Drawing.Size(216, 20)
        Me.Subject.TabIndex = 2
        '
        'Body
        '
        Me.Body.Location = New System.Drawing.Point(8, 68)
        Me.Body.Multiline = True
        Me.Body.Name = "Body"
        Me.Body.Size = New System.Drawing.Size(272, 124)
        Me.Body.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Subject"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(296, 296)
        Me.TabControl1.TabIndex = 34
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.label10)
        Me.TabPage2.Controls.Add(Me.label9)
        Me.TabPage2.Controls.Add(Me.label7)
        Me.TabPage2.Controls.Add(Me.EmailSMTP)
        Me.TabPage2.Controls.Add(Me.EmailPassword)
        Me.TabPage2.Controls.Add(Me.label2)
        Me.TabPage2.Controls.Add(Me.EmailAddress)
        Me.TabPage2.Controls.Add(Me.label3)
        Me.TabPage2.Controls.Add(Me.label8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(288, 270)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Configuration"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(8, 184)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(272, 16)
        Me.label10.TabIndex = 40
        Me.label10.Text = "When you're finished, click OK to save your settings."
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(8, 138)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(272, 56)
        Me.label9.TabIndex = 38
        Me.label9.Text = "If Milavio doesn't know the SMTP server for your email address, you'll need to enter it manually. You should be able to obtain it from your email provider."
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(8, 110)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(96, 16)
        Me.label7.TabIndex = 36
        Me.label7.Text = "SMTP server"
        '
        'EmailSMTP
        '
        Me.EmailSMTP.Location = New System.Drawing.Point(112, 108)
        Me.EmailSMTP.Name = "EmailSMTP"
        Me.EmailSMTP.Size = New System.Drawing.Size(168, 20)
        Me.EmailSMTP.TabIndex = 35
        '
        'EmailPassword
        '
        Me.EmailPassword.Location = New System.Drawing.Point(112, 78)
        Me.EmailPassword.Name = "EmailPassword"
        Me.EmailPassword.Size = New System.Drawing.Size(168, 20)
        Me.EmailPassword.TabIndex = 34
        Me.EmailPassword.UseSystemPasswordChar = True
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(8, 50)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(96, 16)
        Me.label2.TabIndex = 33
        Me.label2.Text = "Email address"
        '
        'EmailAddress
        '
        Me.EmailAddress.Location = New System.Drawing.Point(112, 48)
        Me.EmailAddress.Name = "EmailAddress"
        Me.EmailAddress.Size = New System.Drawing.Size(168, 20)
        Me.EmailAddress.TabIndex = 30
        AddHandler Me.EmailAddress.Leave, AddressOf Me.EmailAddressLeave
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(8, 80)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(104, 16)
        Me.label3.TabIndex = 32
        Me.label3.Text = "Account password"
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(8, 8)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(272, 40)
        Me.label8.TabIndex = 37
        Me.label8.Text = "Before you can send emails directly from Milavio, you'll need to connect it to your email account below."
        '
        'Email
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(296, 376)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Email"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email Brief"
        AddHandler Me.FormClosing, AddressOf Me.EmailFormClosing
        Me.panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private label10 As System.Windows.Forms.Label
    Private label8 As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Friend EmailAddress As System.Windows.Forms.TextBox
    Friend label2 As System.Windows.Forms.Label
    Friend EmailPassword As System.Windows.Forms.MaskedTextBox
    Friend EmailSMTP As System.Windows.Forms.TextBox
    Friend label7 As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Friend AttachmentFormat As System.Windows.Forms.ComboBox
    Friend label1 As System.Windows.Forms.Label
    Friend pictureBox2 As System.Windows.Forms.PictureBox
    Friend groupBox1 As System.Windows.Forms.GroupBox
    Friend SendTo As System.Windows.Forms.TextBox
    Friend Subject As System.Windows.Forms.TextBox
    Friend Body As System.Windows.Forms.TextBox
    Private TabPage2 As System.Windows.Forms.TabPage
    Friend TabControl1 As System.Windows.Forms.TabControl
    Friend Label6 As System.Windows.Forms.Label
    Friend Label5 As System.Windows.Forms.Label
    Private TabPage1 As System.Windows.Forms.TabPage
    Private Button1 As System.Windows.Forms.Button
    Private Button2 As System.Windows.Forms.Button
    Friend Label4 As System.Windows.Forms.Label
    Friend PictureBox1 As System.Windows.Forms.PictureBox
    Friend panel1 As System.Windows.Forms.Panel
End Class
