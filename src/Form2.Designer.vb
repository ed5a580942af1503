<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.FieldPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AuthorName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.AuthorCredentials = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.AuthorCredURL = New System.Windows.Forms.TextBox()
        Me.AuthorAdd = New System.Windows.Forms.Button()
        Me.AuthorChange = New System.Windows.Forms.Button()
        Me.AuthorDelete = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FieldPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(288, 20)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Enter the whole citation as text"
        Me.CheckBox1.UseVisualStyleBackColor = True
        AddHandler Me.CheckBox1.CheckedChanged, AddressOf Me.CheckBox1CheckedChanged
        '
        'FieldPanel
        '
        Me.FieldPanel.Controls.Add(Me.Label1)
        Me.FieldPanel.Controls.Add(Me.TextBox1)
        Me.FieldPanel.Controls.Add(Me.Button3)
        Me.FieldPanel.Controls.Add(Me.Label2)
        Me.FieldPanel.Controls.Add(Me.TextBox2)
        Me.FieldPanel.Controls.Add(Me.Label4)
        Me.FieldPanel.Controls.Add(Me.TextBox4)
        Me.FieldPanel.Controls.Add(Me.Label5)
        Me.FieldPanel.Controls.Add(Me.TextBox5)
        Me.FieldPanel.Controls.Add(Me.Label6)
        Me.FieldPanel.Controls.Add(Me.TextBox6)
        Me.FieldPanel.Controls.Add(Me.Label7)
        Me.FieldPanel.Controls.Add(Me.TextBox7)
        Me.FieldPanel.Location = New System.Drawing.Point(8, 32)
        Me.FieldPanel.Name = "FieldPanel"
        Me.FieldPanel.Size = New System.Drawing.Size(288, 176)
        Me.FieldPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "URL"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(88, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(148, 20)
        Me.TextBox1.TabIndex = 1
        AddHandler Me.TextBox1.Enter, AddressOf Me.FieldEnter
        AddHandler Me.TextBox1.Leave, AddressOf Me.TextBox1Leave
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(240, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 20)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Title"
        Me.Button3.UseVisualStyleBackColor = True
        AddHandler Me.Button3.Click, AddressOf Me.Button3Click
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Name"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(88, 28)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(200, 20)
        Me.TextBox2.TabIndex = 4
        AddHandler Me.TextBox2.Enter, AddressOf Me.FieldEnter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Date"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(88, 56)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(200, 20)
        Me.TextBox4.TabIndex = 6
        AddHandler Me.TextBox4.Enter, AddressOf Me.FieldEnter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Organization"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(88, 84)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(200, 20)
        Me.TextBox5.TabIndex = 8
        AddHandler Me.TextBox5.Enter, AddressOf Me.FieldEnter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Publication"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(88, 112)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(200, 20)
        Me.TextBox6.TabIndex = 10
        AddHandler Me.TextBox6.Enter, AddressOf Me.FieldEnter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(0, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Volume/issue"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(88, 140)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(200, 20)
        Me.TextBox7.TabIndex = 12
        AddHandler Me.TextBox7.Enter, AddressOf Me.FieldEnter
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 32)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(288, 176)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(8, 216)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(136, 24)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Text from screen..."
        Me.Button4.UseVisualStyleBackColor = True
        AddHandler Me.Button4.Click, AddressOf Me.Button4Click
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckedListBox1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.AuthorName)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.AuthorCredentials)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.AuthorCredURL)
        Me.GroupBox1.Controls.Add(Me.AuthorAdd)
        Me.GroupBox1.Controls.Add(Me.AuthorChange)
        Me.GroupBox1.Controls.Add(Me.AuthorDelete)
        Me.GroupBox1.Location = New System.Drawing.Point(304, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 260)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Authors"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(8, 16)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(232, 124)
        Me.CheckedListBox1.TabIndex = 0
        AddHandler Me.CheckedListBox1.SelectedIndexChanged, AddressOf Me.CheckedListBox1SelectedIndexChanged
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Name"
        '
        'AuthorName
        '
        Me.AuthorName.Location = New System.Drawing.Point(88, 148)
        Me.AuthorName.Name = "AuthorName"
        Me.AuthorName.Size = New System.Drawing.Size(152, 20)
        Me.AuthorName.TabIndex = 2
        AddHandler Me.AuthorName.Enter, AddressOf Me.FieldEnter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Credentials"
        '
        'AuthorCredentials
        '
        Me.AuthorCredentials.Location = New System.Drawing.Point(88, 174)
        Me.AuthorCredentials.Name = "AuthorCredentials"
        Me.AuthorCredentials.Size = New System.Drawing.Size(152, 20)
        Me.AuthorCredentials.TabIndex = 4
        AddHandler Me.AuthorCredentials.Enter, AddressOf Me.FieldEnter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 203)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Credential URL"
        '
        'AuthorCredURL
        '
        Me.AuthorCredURL.Location = New System.Drawing.Point(88, 200)
        Me.AuthorCredURL.Name = "AuthorCredURL"
        Me.AuthorCredURL.Size = New System.Drawing.Size(152, 20)
        Me.AuthorCredURL.TabIndex = 6
        AddHandler Me.AuthorCredURL.Enter, AddressOf Me.FieldEnter
        '
        'AuthorAdd
        '
        Me.AuthorAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AuthorAdd.Location = New System.Drawing.Point(8, 228)
        Me.AuthorAdd.Name = "AuthorAdd"
        Me.AuthorAdd.Size = New System.Drawing.Size(72, 24)
        Me.AuthorAdd.TabIndex = 7
        Me.AuthorAdd.Text = "Add"
        Me.AuthorAdd.UseVisualStyleBackColor = True
        AddHandler Me.AuthorAdd.Click, AddressOf Me.AuthorAddClick
        '
        'AuthorChange
        '
        Me.AuthorChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AuthorChange.Location = New System.Drawing.Point(88, 228)
        Me.AuthorChange.Name = "AuthorChange"
        Me.AuthorChange.Size = New System.Drawing.Size(72, 24)
        Me.AuthorChange.TabIndex = 8
        Me.AuthorChange.Text = "Change"
        Me.AuthorChange.UseVisualStyleBackColor = True
        AddHandler Me.AuthorChange.Click, AddressOf Me.AuthorChangeClick
        '
        'AuthorDelete
        '
        Me.AuthorDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AuthorDelete.Location = New System.Drawing.Point(168, 228)
        Me.AuthorDelete.Name = "AuthorDelete"
        Me.AuthorDelete.Size = New System.Drawing.Size(72, 24)
        Me.AuthorDelete.TabIndex = 9
        Me.AuthorDelete.Text = "Delete"
        Me.AuthorDelete.UseVisualStyleBackColor = True
        AddHandler Me.AuthorDelete.Click, AddressOf Me.AuthorDeleteClick
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(400, 272)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        AddHandler Me.Button1.Click, AddressOf Me.Button1Click
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(480, 272)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        AddHandler Me.Button2.Click, AddressOf Me.Button2Click
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(560, 304)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.FieldPanel)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Source Editor"
        AddHandler Me.FormClosing, AddressOf Me.Form2FormClosing
        AddHandler Me.VisibleChanged, AddressOf Me.Form2VisibleChanged
        Me.FieldPanel.ResumeLayout(False)
        Me.FieldPanel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents FieldPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AuthorName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents AuthorCredentials As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents AuthorCredURL As System.Windows.Forms.TextBox
    Friend WithEvents AuthorAdd As System.Windows.Forms.Button
    Friend WithEvents AuthorChange As System.Windows.Forms.Button
    Friend WithEvents AuthorDelete As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
