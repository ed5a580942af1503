<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BulkExport
    Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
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
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BulkExport))
		Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
		Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel
		Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
		Me.SingleFolder = New System.Windows.Forms.CheckBox
		Me.groupBox5 = New System.Windows.Forms.GroupBox
		Me.label7 = New System.Windows.Forms.Label
		Me.button4 = New System.Windows.Forms.Button
		Me.dateTimePicker1 = New System.Windows.Forms.DateTimePicker
		Me.label5 = New System.Windows.Forms.Label
		Me.label4 = New System.Windows.Forms.Label
		Me.button2 = New System.Windows.Forms.Button
		Me.Queue = New System.Windows.Forms.ListBox
		Me.label3 = New System.Windows.Forms.Label
		Me.groupBox4 = New System.Windows.Forms.GroupBox
		Me.TreeView1 = New System.Windows.Forms.TreeView
		Me.groupBox3 = New System.Windows.Forms.GroupBox
		Me.groupBox2 = New System.Windows.Forms.GroupBox
		Me.Duplex = New System.Windows.Forms.CheckBox
		Me.radioButton2 = New System.Windows.Forms.RadioButton
		Me.radioButton1 = New System.Windows.Forms.RadioButton
		Me.label2 = New System.Windows.Forms.Label
		Me.FileFormat = New System.Windows.Forms.ComboBox
		Me.pictureBox2 = New System.Windows.Forms.PictureBox
		Me.groupBox1 = New System.Windows.Forms.GroupBox
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button3 = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.panel1 = New System.Windows.Forms.Panel
		Me.groupBox5.SuspendLayout()
		Me.groupBox3.SuspendLayout()
		Me.groupBox1.SuspendLayout()
		CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panel1.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'openFileDialog1
		'
		Me.openFileDialog1.Filter = "All formats (*.brf, *.xBrief, *.obf)|*.brf;*.xBrief;*.obf|Milavio briefs (*.brf" & _
			")|*.brf|Evidence Scribe brief (*.xBrief)|*.xBrief|Open Brief file (*.obf)|*.obf|" & _
			"All files (*.*)|*.*"
		Me.openFileDialog1.Multiselect = True
		Me.openFileDialog1.Title = "Add"
		'
		'folderBrowserDialog1
		'
		Me.folderBrowserDialog1.Description = "Select the folder to export the briefs to:"
		'
		'saveFileDialog1
		'
		Me.saveFileDialog1.FileName = "Export"
		Me.saveFileDialog1.Filter = "Milavio Export File (*.fsx)|*.fsx|All files|*.*"
		Me.saveFileDialog1.Title = "Export Briefs"
		'
		'linkLabel1
		'
		Me.linkLabel1.Location = New System.Drawing.Point(384, 144)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.Size = New System.Drawing.Size(48, 24)
		Me.linkLabel1.TabIndex = 64
		Me.linkLabel1.TabStop = True
		Me.linkLabel1.Text = "(sort)"
		Me.linkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		'
		'ImageList2
		'
		Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList2.Images.SetKeyName(0, "BRF_small.ico")
		Me.ImageList2.Images.SetKeyName(1, "Foldericon.ico")
		Me.ImageList2.Images.SetKeyName(2, "xBrief_small.ico")
		Me.ImageList2.Images.SetKeyName(3, "OBF_small.ico")
		'
		'SingleFolder
		'
		Me.SingleFolder.Location = New System.Drawing.Point(216, 115)
		Me.SingleFolder.Name = "SingleFolder"
		Me.SingleFolder.Size = New System.Drawing.Size(184, 24)
		Me.SingleFolder.TabIndex = 6
		Me.SingleFolder.Text = "Export files to a single folder"
		Me.SingleFolder.UseVisualStyleBackColor = True
		'
		'groupBox5
		'
		Me.groupBox5.Location = New System.Drawing.Point(224, 374)
		Me.groupBox5.Name = "groupBox5"
		Me.groupBox5.Size = New System.Drawing.Size(208, 8)
		Me.groupBox5.TabIndex = 63
		Me.groupBox5.TabStop = False
		'
		'label7
		'
		Me.label7.Location = New System.Drawing.Point(224, 384)
		Me.label7.Name = "label7"
		Me.label7.Size = New System.Drawing.Size(208, 16)
		Me.label7.TabIndex = 60
		Me.label7.Text = "Add all briefs modified since:"
		'
		'button4
		'
		Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button4.Location = New System.Drawing.Point(352, 400)
		Me.button4.Name = "button4"
		Me.button4.Size = New System.Drawing.Size(80, 24)
		Me.button4.TabIndex = 10
		Me.button4.Text = "Add"
		AddHandler Me.button4.Click, AddressOf Me.Button4Click
		'
		'dateTimePicker1
		'
		Me.dateTimePicker1.CustomFormat = "MMM dd, yyyy"
		Me.dateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
		Me.dateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dateTimePicker1.Location = New System.Drawing.Point(224, 402)
		Me.dateTimePicker1.Name = "dateTimePicker1"
		Me.dateTimePicker1.Size = New System.Drawing.Size(120, 20)
		Me.dateTimePicker1.TabIndex = 9
		'
		'label5
		'
		Me.label5.Location = New System.Drawing.Point(224, 344)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(208, 32)
		Me.label5.TabIndex = 55
		Me.label5.Text = "Double-click briefs to add or remove them. Drag and drop to change order."
		Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'label4
		'
		Me.label4.Location = New System.Drawing.Point(224, 144)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(160, 24)
		Me.label4.TabIndex = 54
		Me.label4.Text = "Briefs to export"
		Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'button2
		'
		Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button2.Location = New System.Drawing.Point(8, 440)
		Me.button2.Name = "button2"
		Me.button2.Size = New System.Drawing.Size(80, 24)
		Me.button2.TabIndex = 11
		Me.button2.Text = "Browse..."
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		'
		'Queue
		'
		Me.Queue.AllowDrop = True
		Me.Queue.FormattingEnabled = True
		Me.Queue.Location = New System.Drawing.Point(224, 168)
		Me.Queue.Name = "Queue"
		Me.Queue.Size = New System.Drawing.Size(208, 173)
		Me.Queue.TabIndex = 8
		AddHandler Me.Queue.MouseUp, AddressOf Me.QueueMouseUp
		AddHandler Me.Queue.DragOver, AddressOf Me.QueueDragOver
		AddHandler Me.Queue.DragDrop, AddressOf Me.QueueDragDrop
		AddHandler Me.Queue.DoubleClick, AddressOf Me.QueueDoubleClick
		AddHandler Me.Queue.MouseMove, AddressOf Me.QueueMouseMove
		AddHandler Me.Queue.MouseDown, AddressOf Me.QueueMouseDown
		AddHandler Me.Queue.KeyUp, AddressOf Me.QueueKeyUp
		'
		'label3
		'
		Me.label3.Location = New System.Drawing.Point(8, 144)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(208, 24)
		Me.label3.TabIndex = 50
		Me.label3.Text = "Available briefs"
		Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'groupBox4
		'
		Me.groupBox4.Location = New System.Drawing.Point(8, 426)
		Me.groupBox4.Name = "groupBox4"
		Me.groupBox4.Size = New System.Drawing.Size(424, 8)
		Me.groupBox4.TabIndex = 49
		Me.groupBox4.TabStop = False
		'
		'TreeView1
		'
		Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TreeView1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TreeView1.ImageIndex = 0
		Me.TreeView1.ImageList = Me.ImageList2
		Me.TreeView1.ItemHeight = 18
		Me.TreeView1.Location = New System.Drawing.Point(8, 168)
		Me.TreeView1.Name = "TreeView1"
		Me.TreeView1.SelectedImageIndex = 0
		Me.TreeView1.ShowRootLines = False
		Me.TreeView1.Size = New System.Drawing.Size(208, 256)
		Me.TreeView1.TabIndex = 7
		AddHandler Me.TreeView1.DoubleClick, AddressOf Me.TreeView1DoubleClick
		AddHandler Me.TreeView1.KeyUp, AddressOf Me.TreeView1KeyUp
		'
		'groupBox3
		'
		Me.groupBox3.Controls.Add(Me.radioButton1)
		Me.groupBox3.Controls.Add(Me.radioButton2)
		Me.groupBox3.Location = New System.Drawing.Point(280, 48)
		Me.groupBox3.Name = "groupBox3"
		Me.groupBox3.Size = New System.Drawing.Size(152, 64)
		Me.groupBox3.TabIndex = 3
		Me.groupBox3.TabStop = False
		Me.groupBox3.Text = "Export Location"
		'
		'groupBox2
		'
		Me.groupBox2.Location = New System.Drawing.Point(8, 136)
		Me.groupBox2.Name = "groupBox2"
		Me.groupBox2.Size = New System.Drawing.Size(432, 8)
		Me.groupBox2.TabIndex = 45
		Me.groupBox2.TabStop = False
		'
		'Duplex
		'
		Me.Duplex.Checked = True
		Me.Duplex.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Duplex.Enabled = False
		Me.Duplex.Location = New System.Drawing.Point(16, 115)
		Me.Duplex.Name = "Duplex"
		Me.Duplex.Size = New System.Drawing.Size(200, 24)
		Me.Duplex.TabIndex = 5
		Me.Duplex.Text = "Insert blank pages for duplexing"
		Me.Duplex.UseVisualStyleBackColor = True
		'
		'radioButton2
		'
		Me.radioButton2.Checked = True
		Me.radioButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.radioButton2.Location = New System.Drawing.Point(8, 36)
		Me.radioButton2.Name = "radioButton2"
		Me.radioButton2.Size = New System.Drawing.Size(144, 20)
		Me.radioButton2.TabIndex = 4
		Me.radioButton2.TabStop = True
		Me.radioButton2.Text = "Separate files"
		Me.radioButton2.UseVisualStyleBackColor = True
		'
		'radioButton1
		'
		Me.radioButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.radioButton1.Location = New System.Drawing.Point(8, 16)
		Me.radioButton1.Name = "radioButton1"
		Me.radioButton1.Size = New System.Drawing.Size(144, 20)
		Me.radioButton1.TabIndex = 3
		Me.radioButton1.Text = "Single file"
		Me.radioButton1.UseVisualStyleBackColor = True
		AddHandler Me.radioButton1.CheckedChanged, AddressOf Me.RadioButton1CheckedChanged
		'
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(48, 16)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(152, 16)
		Me.label2.TabIndex = 33
		Me.label2.Text = "File format to export:"
		'
		'FileFormat
		'
		Me.FileFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FileFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.FileFormat.Location = New System.Drawing.Point(48, 32)
		Me.FileFormat.Name = "FileFormat"
		Me.FileFormat.Size = New System.Drawing.Size(208, 21)
		Me.FileFormat.TabIndex = 2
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
		'groupBox1
		'
		Me.groupBox1.Controls.Add(Me.pictureBox2)
		Me.groupBox1.Controls.Add(Me.FileFormat)
		Me.groupBox1.Controls.Add(Me.label2)
		Me.groupBox1.Location = New System.Drawing.Point(8, 48)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(264, 64)
		Me.groupBox1.TabIndex = 1
		Me.groupBox1.TabStop = False
		Me.groupBox1.Text = "File Format"
		'
		'Button1
		'
		Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button1.Location = New System.Drawing.Point(264, 440)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(80, 24)
		Me.Button1.TabIndex = 13
		Me.Button1.Text = "OK"
		AddHandler Me.Button1.Click, AddressOf Me.Button1Click
		'
		'Button3
		'
		Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button3.Location = New System.Drawing.Point(352, 440)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(80, 24)
		Me.Button3.TabIndex = 14
		Me.Button3.Text = "Cancel"
		AddHandler Me.Button3.Click, AddressOf Me.Button3Click
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(48, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(232, 24)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Bulk Export"
		'
		'PictureBox1
		'
		Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 8
		Me.PictureBox1.TabStop = False
		'
		'panel1
		'
		Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.panel1.Controls.Add(Me.PictureBox1)
		Me.panel1.Controls.Add(Me.Label1)
		Me.panel1.Location = New System.Drawing.Point(0, 0)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = New System.Drawing.Size(440, 40)
		Me.panel1.TabIndex = 15
		'
		'BulkExport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.Button3
		Me.ClientSize = New System.Drawing.Size(440, 472)
		Me.Controls.Add(Me.linkLabel1)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.groupBox5)
		Me.Controls.Add(Me.label7)
		Me.Controls.Add(Me.button4)
		Me.Controls.Add(Me.dateTimePicker1)
		Me.Controls.Add(Me.label5)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.Queue)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.groupBox4)
		Me.Controls.Add(Me.TreeView1)
		Me.Controls.Add(Me.SingleFolder)
		Me.Controls.Add(Me.groupBox3)
		Me.Controls.Add(Me.groupBox2)
		Me.Controls.Add(Me.Duplex)
		Me.Controls.Add(Me.groupBox1)
		Me.Controls.Add(Me.panel1)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.Button1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "BulkExport"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Bulk Export"
		AddHandler Me.FormClosing, AddressOf Me.BulkExportFormClosing
		Me.groupBox5.ResumeLayout(False)
		Me.groupBox3.ResumeLayout(False)
		Me.groupBox1.ResumeLayout(False)
		CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panel1.ResumeLayout(False)
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend saveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
	Private linkLabel1 As System.Windows.Forms.LinkLabel
	Friend ImageList2 As System.Windows.Forms.ImageList
	Friend SingleFolder As System.Windows.Forms.CheckBox
	Private groupBox5 As System.Windows.Forms.GroupBox
	Private label7 As System.Windows.Forms.Label
	Friend button4 As System.Windows.Forms.Button
	Private dateTimePicker1 As System.Windows.Forms.DateTimePicker
	Private label5 As System.Windows.Forms.Label
	Private label4 As System.Windows.Forms.Label
	Friend button2 As System.Windows.Forms.Button
	Friend Queue As System.Windows.Forms.ListBox
	Private label3 As System.Windows.Forms.Label
	Private groupBox4 As System.Windows.Forms.GroupBox
	Friend TreeView1 As System.Windows.Forms.TreeView
	Private groupBox3 As System.Windows.Forms.GroupBox
	Private groupBox2 As System.Windows.Forms.GroupBox
	Friend Duplex As System.Windows.Forms.CheckBox
	Private radioButton2 As System.Windows.Forms.RadioButton
	Private radioButton1 As System.Windows.Forms.RadioButton
	Friend label2 As System.Windows.Forms.Label
	Friend FileFormat As System.Windows.Forms.ComboBox
	Friend pictureBox2 As System.Windows.Forms.PictureBox
	Friend groupBox1 As System.Windows.Forms.GroupBox
	Friend Button1 As System.Windows.Forms.Button
	Friend Button3 As System.Windows.Forms.Button
	Friend Label1 As System.Windows.Forms.Label
	Friend PictureBox1 As System.Windows.Forms.PictureBox
	Friend panel1 As System.Windows.Forms.Panel
	
End Class
