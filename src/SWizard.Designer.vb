Partial Class SWizard
    Inherits System.Windows.Forms.Form
    
    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer
    
    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SWizard))
        Me.panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.button1 = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.button3 = New System.Windows.Forms.Button
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.HomeFolder = New System.Windows.Forms.TextBox
        Me.button4 = New System.Windows.Forms.Button
        Me.label4 = New System.Windows.Forms.Label
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Page2 = New System.Windows.Forms.Panel
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.label17 = New System.Windows.Forms.Label
        Me.Personal_Club = New System.Windows.Forms.TextBox
        Me.label19 = New System.Windows.Forms.Label
        Me.Personal_Name = New System.Windows.Forms.TextBox
        Me.Personal_Region = New System.Windows.Forms.TextBox
        Me.label18 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.Page3 = New System.Windows.Forms.Panel
        Me.Updates = New System.Windows.Forms.CheckBox
        Me.label9 = New System.Windows.Forms.Label
        Me.label13 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.Page1 = New System.Windows.Forms.Panel
        Me.panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Page2.SuspendLayout()
        Me.Page3.SuspendLayout()
        Me.Page1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panel1.Controls.Add(Me.PictureBox1)
        Me.panel1.Controls.Add(Me.Label1)
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(408, 40)
        Me.panel1.TabIndex = 16
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Setup Wizard"
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.groupBox1.Location = New System.Drawing.Point(8, 310)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(392, 8)
        Me.groupBox1.TabIndex = 17
        Me.groupBox1.TabStop = False
        '
        'button1
        '
        Me.button1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button1.Location = New System.Drawing.Point(320, 326)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(80, 24)
        Me.button1.TabIndex = 1002
        Me.button1.Text = "Cancel"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, AddressOf Me.Button1Click
        '
        'button2
        '
        Me.button2.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button2.Location = New System.Drawing.Point(232, 326)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(80, 24)
        Me.button2.TabIndex = 1001
        Me.button2.Text = "Next >"
        Me.button2.UseVisualStyleBackColor = True
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'button3
        '
        Me.button3.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.button3.Enabled = False
        Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button3.Location = New System.Drawing.Point(144, 326)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(80, 24)
        Me.button3.TabIndex = 1000
        Me.button3.Text = "< Back"
        Me.button3.UseVisualStyleBackColor = True
        AddHandler Me.button3.Click, AddressOf Me.Button3Click
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(8, 8)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(376, 24)
        Me.label2.TabIndex = 21
        Me.label2.Text = "Welcome to the Milavio setup wizard"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(8, 40)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(376, 168)
        Me.label3.TabIndex = 22
        Me.label3.Text = resources.GetString("label3.Text")
        '
        'HomeFolder
        '
        Me.HomeFolder.Location = New System.Drawing.Point(8, 210)
        Me.HomeFolder.Name = "HomeFolder"
        Me.HomeFolder.Size = New System.Drawing.Size(288, 20)
        Me.HomeFolder.TabIndex = 1
        Me.HomeFolder.Text = "(unset)"
        '
        'button4
        '
        Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button4.Location = New System.Drawing.Point(304, 208)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(80, 24)
        Me.button4.TabIndex = 2
        Me.button4.Text = "Browse..."
        Me.button4.UseVisualStyleBackColor = True
        AddHandler Me.button4.Click, AddressOf Me.Button4Click
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(16, 288)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(376, 16)
        Me.label4.TabIndex = 1003
        Me.label4.Text = "Click ""Next"" to continue, or ""Back"" (when available) to go back a page."
        '
        'Page2
        '
        Me.Page2.Controls.Add(Me.label7)
        Me.Page2.Controls.Add(Me.label6)
        Me.Page2.Controls.Add(Me.label17)
        Me.Page2.Controls.Add(Me.Personal_Club)
        Me.Page2.Controls.Add(Me.label19)
        Me.Page2.Controls.Add(Me.Personal_Name)
        Me.Page2.Controls.Add(Me.Personal_Region)
        Me.Page2.Controls.Add(Me.label18)
        Me.Page2.Controls.Add(Me.label5)
        Me.Page2.Location = New System.Drawing.Point(8, 48)
        Me.Page2.Name = "Page2"
        Me.Page2.Size = New System.Drawing.Size(392, 232)
        Me.Page2.TabIndex = 2
        Me.Page2.Visible = False
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(8, 144)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(376, 40)
        Me.label7.TabIndex = 1005
        Me.label7.Text = "Brightwell Software does not collect this information. It is strictly to allow y" & _
            "ou to quickly see who wrote what." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'label6
        '
        Me.label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label6.Location = New System.Drawing.Point(8, 8)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(376, 24)
        Me.label6.TabIndex = 1004
        Me.label6.Text = "Personal Information"
        '
        'label17
        '
        Me.label17.BackColor = System.Drawing.Color.Transparent
        Me.label17.Location = New System.Drawing.Point(8, 82)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(48, 16)
        Me.label17.TabIndex = 17
        Me.label17.Text = "Name:"
        '
        'Personal_Club
        '
        Me.Personal_Club.Location = New System.Drawing.Point(80, 112)
        Me.Personal_Club.Name = "Personal_Club"
        Me.Personal_Club.Size = New System.Drawing.Size(136, 20)
        Me.Personal_Club.TabIndex = 20
        '
        'label19
        '
        Me.label19.BackColor = System.Drawing.Color.Transparent
        Me.label19.Location = New System.Drawing.Point(8, 114)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(64, 16)
        Me.label19.TabIndex = 22
        Me.label19.Text = "Club name:"
        '
        'Personal_Name
        '
        Me.Personal_Name.Location = New System.Drawing.Point(80, 80)
        Me.Personal_Name.Name = "Personal_Name"
        Me.Personal_Name.Size = New System.Drawing.Size(136, 20)
        Me.Personal_Name.TabIndex = 18
        '
        'Personal_Region
        '
        Me.Personal_Region.Location = New System.Drawing.Point(288, 80)
        Me.Personal_Region.Name = "Personal_Region"
        Me.Personal_Region.Size = New System.Drawing.Size(96, 20)
        Me.Personal_Region.TabIndex = 21
        '
        'label18
        '
        Me.label18.BackColor = System.Drawing.Color.Transparent
        Me.label18.Location = New System.Drawing.Point(232, 82)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(48, 16)
        Me.label18.TabIndex = 19
        Me.label18.Text = "Region:"
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(8, 40)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(376, 40)
        Me.label5.TabIndex = 0
        Me.label5.Text = "Next, you need to set some personal information. This will be attached to briefs " & _
            "so you can know who originally wrote them."
        '
        'Page3
        '
        Me.Page3.Controls.Add(Me.Updates)
        Me.Page3.Controls.Add(Me.label9)
        Me.Page3.Controls.Add(Me.label13)
        Me.Page3.Controls.Add(Me.label8)
        Me.Page3.Location = New System.Drawing.Point(8, 48)
        Me.Page3.Name = "Page3"
        Me.Page3.Size = New System.Drawing.Size(392, 232)
        Me.Page3.TabIndex = 3
        Me.Page3.Visible = False
        '
        'Updates
        '
        Me.Updates.Checked = True
        Me.Updates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Updates.Location = New System.Drawing.Point(16, 96)
        Me.Updates.Name = "Updates"
        Me.Updates.Size = New System.Drawing.Size(360, 16)
        Me.Updates.TabIndex = 1013
        Me.Updates.Text = "Automatically check for updates (recommended)"
        Me.Updates.UseVisualStyleBackColor = True
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(8, 128)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(376, 40)
        Me.label9.TabIndex = 1012
        Me.label9.Text = "You can also change how often the check happens under Options."
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(8, 40)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(376, 48)
        Me.label13.TabIndex = 1006
        Me.label13.Text = resources.GetString("label13.Text")
        '
        'label8
        '
        Me.label8.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label8.Location = New System.Drawing.Point(8, 8)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(376, 24)
        Me.label8.TabIndex = 1005
        Me.label8.Text = "Automatic Updates"
        '
        'Page1
        '
        Me.Page1.Controls.Add(Me.button4)
        Me.Page1.Controls.Add(Me.HomeFolder)
        Me.Page1.Controls.Add(Me.label3)
        Me.Page1.Controls.Add(Me.label2)
        Me.Page1.Location = New System.Drawing.Point(8, 48)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(392, 232)
        Me.Page1.TabIndex = 1
        '
        'SWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 358)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.button3)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.Page3)
        Me.Controls.Add(Me.Page2)
        Me.Controls.Add(Me.Page1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup Wizard - Milavio"
        AddHandler Me.FormClosing, AddressOf Me.SWizardFormClosing
        Me.panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Page2.ResumeLayout(False)
        Me.Page2.PerformLayout()
        Me.Page3.ResumeLayout(False)
        Me.Page1.ResumeLayout(False)
        Me.Page1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend Updates As System.Windows.Forms.CheckBox
    Private label13 As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Private label8 As System.Windows.Forms.Label
    Friend Page3 As System.Windows.Forms.Panel
    Friend Page1 As System.Windows.Forms.Panel
    Private label5 As System.Windows.Forms.Label
    Friend label18 As System.Windows.Forms.Label
    Friend Personal_Region As System.Windows.Forms.TextBox
    Friend Personal_Name As System.Windows.Forms.TextBox
    Friend label19 As System.Windows.Forms.Label
    Friend Personal_Club As System.Windows.Forms.TextBox
    Friend label17 As System.Windows.Forms.Label
    Private label6 As System.Windows.Forms.Label
    Private label7 As System.Windows.Forms.Label
    Friend Page2 As System.Windows.Forms.Panel
    Friend HomeFolder As System.Windows.Forms.TextBox
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private label4 As System.Windows.Forms.Label
    Private button4 As System.Windows.Forms.Button
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private button3 As System.Windows.Forms.Button
    Private button2 As System.Windows.Forms.Button
    Private button1 As System.Windows.Forms.Button
    Private groupBox1 As System.Windows.Forms.GroupBox
    Friend Label1 As System.Windows.Forms.Label
    Friend PictureBox1 As System.Windows.Forms.PictureBox
    Friend panel1 As System.Windows.Forms.Panel
End Class
