Partial Class UpdatedBriefs
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdatedBriefs))
		Me.button1 = New System.Windows.Forms.Button()
		Me.listBox1 = New System.Windows.Forms.ListBox()
		Me.button2 = New System.Windows.Forms.Button()
		Me.panel1 = New System.Windows.Forms.Panel()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.button3 = New System.Windows.Forms.Button()
		Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.panel1.SuspendLayout
		CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'button1
		'
		Me.button1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button1.Location = New System.Drawing.Point(336, 349)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(80, 24)
		Me.button1.TabIndex = 4
		Me.button1.Text = "Close"
		Me.button1.UseVisualStyleBackColor = true
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'listBox1
		'
		Me.listBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
			Or System.Windows.Forms.AnchorStyles.Left)  _
			Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.listBox1.FormattingEnabled = true
		Me.listBox1.HorizontalScrollbar = true
		Me.listBox1.Location = New System.Drawing.Point(8, 91)
		Me.listBox1.Name = "listBox1"
		Me.listBox1.Size = New System.Drawing.Size(408, 251)
		Me.listBox1.TabIndex = 1
		AddHandler Me.listBox1.DoubleClick, AddressOf Me.ListBox1DoubleClick
		'
		'button2
		'
		Me.button2.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.button2.Location = New System.Drawing.Point(8, 349)
		Me.button2.Name = "button2"
		Me.button2.Size = New System.Drawing.Size(80, 24)
		Me.button2.TabIndex = 2
		Me.button2.Text = "Export..."
		Me.button2.UseVisualStyleBackColor = true
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		'
		'panel1
		'
		Me.panel1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left or System.Windows.Forms.AnchorStyles.Right)
		Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.panel1.Controls.Add(Me.PictureBox1)
		Me.panel1.Controls.Add(Me.Label1)
		Me.panel1.Location = New System.Drawing.Point(0, 0)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = New System.Drawing.Size(424, 40)
		Me.panel1.TabIndex = 16
		'
		'PictureBox1
		'
		Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"),System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBox1.TabIndex = 6
		Me.PictureBox1.TabStop = false
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label1.Location = New System.Drawing.Point(48, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(232, 24)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Updated Briefs"
		'
		'label2
		'
		Me.label2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left or System.Windows.Forms.AnchorStyles.Right)
		Me.label2.Location = New System.Drawing.Point(8, 46)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(408, 48)
		Me.label2.TabIndex = 17
		Me.label2.Text = "This dialog provides a running list of briefs downloaded from a NetSync server. W"& _ 
		"hen you syncronize, any briefs that others have modified are added to it. Double"& _ 
		"-click a brief to open it."
		'
		'button3
		'
		Me.button3.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.button3.Location = New System.Drawing.Point(96, 349)
		Me.button3.Name = "button3"
		Me.button3.Size = New System.Drawing.Size(80, 24)
		Me.button3.TabIndex = 3
		Me.button3.Text = "Clear List"
		Me.button3.UseVisualStyleBackColor = true
		AddHandler Me.button3.Click, AddressOf Me.Button3Click
		'
		'saveFileDialog1
		'
		Me.saveFileDialog1.DefaultExt = "txt"
		Me.saveFileDialog1.FileName = "Updated Briefs"
		Me.saveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
		Me.saveFileDialog1.Title = "Export"
		'
		'UpdatedBriefs
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(423, 380)
		Me.Controls.Add(Me.button3)
		Me.Controls.Add(Me.panel1)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.listBox1)
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.label2)
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Name = "UpdatedBriefs"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Updated Briefs"
		AddHandler FormClosing, AddressOf Me.UpdatedBriefsFormClosing
		Me.panel1.ResumeLayout(false)
		CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
	End Sub
	Private button2 As System.Windows.Forms.Button
	Private button3 As System.Windows.Forms.Button
	Private label2 As System.Windows.Forms.Label
	Friend Label1 As System.Windows.Forms.Label
	Friend PictureBox1 As System.Windows.Forms.PictureBox
	Friend panel1 As System.Windows.Forms.Panel
	Friend listBox1 As System.Windows.Forms.ListBox
	Private button1 As System.Windows.Forms.Button
	Private saveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
