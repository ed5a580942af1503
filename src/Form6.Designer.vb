Partial Class Form6
	Inherits System.Windows.Forms.Form

	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form6))
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.Bold1 = New System.Windows.Forms.Button()
		Me.Italic1 = New System.Windows.Forms.Button()
		Me.Underline1 = New System.Windows.Forms.Button()
		Me.Strike1 = New System.Windows.Forms.Button()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TabPage4 = New System.Windows.Forms.TabPage()
		Me.groupBox6 = New System.Windows.Forms.GroupBox()
		Me.label36 = New System.Windows.Forms.Label()
		Me.MultipleParagraphs = New System.Windows.Forms.TextBox()
		Me.label34 = New System.Windows.Forms.Label()
		Me.UnderlinePlain = New System.Windows.Forms.TextBox()
		Me.label33 = New System.Windows.Forms.Label()
		Me.UnderlineEnd = New System.Windows.Forms.TextBox()
		Me.label27 = New System.Windows.Forms.Label()
		Me.UnderlineStart = New System.Windows.Forms.TextBox()
		Me.groupBox5 = New System.Windows.Forms.GroupBox()
		Me.label32 = New System.Windows.Forms.Label()
		Me.ToCSection3Style = New System.Windows.Forms.ComboBox()
		Me.label31 = New System.Windows.Forms.Label()
		Me.ToCSection2Style = New System.Windows.Forms.ComboBox()
		Me.label26 = New System.Windows.Forms.Label()
		Me.label25 = New System.Windows.Forms.Label()
		Me.ToCSectionStyle = New System.Windows.Forms.ComboBox()
		Me.ToCCardStyle = New System.Windows.Forms.ComboBox()
		Me.ToCNumbers = New System.Windows.Forms.ComboBox()
		Me.label24 = New System.Windows.Forms.Label()
		Me.groupBox2 = New System.Windows.Forms.GroupBox()
		Me.DateOutStyle = New System.Windows.Forms.TextBox()
		Me.ScanDates = New System.Windows.Forms.CheckBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.TabPage5 = New System.Windows.Forms.TabPage()
		Me.CleanBreaks = New System.Windows.Forms.CheckBox()
		Me.ConvertBreaks = New System.Windows.Forms.CheckBox()
		Me.CharacterBox = New System.Windows.Forms.TextBox()
		Me.ParagraphBox = New System.Windows.Forms.TextBox()
		Me.groupBox7 = New System.Windows.Forms.GroupBox()
		Me.button6 = New System.Windows.Forms.Button()
		Me.button7 = New System.Windows.Forms.Button()
		Me.button8 = New System.Windows.Forms.Button()
		Me.label28 = New System.Windows.Forms.Label()
		Me.Character = New System.Windows.Forms.ComboBox()
		Me.button5 = New System.Windows.Forms.Button()
		Me.button4 = New System.Windows.Forms.Button()
		Me.button3 = New System.Windows.Forms.Button()
		Me.label23 = New System.Windows.Forms.Label()
		Me.Paragraph = New System.Windows.Forms.ComboBox()
		Me.TabPage3 = New System.Windows.Forms.TabPage()
		Me.groupBox3 = New System.Windows.Forms.GroupBox()
		Me.PageHeight = New System.Windows.Forms.NumericUpDown()
		Me.label21 = New System.Windows.Forms.Label()
		Me.PageWidth = New System.Windows.Forms.NumericUpDown()
		Me.label22 = New System.Windows.Forms.Label()
		Me.groupBox1 = New System.Windows.Forms.GroupBox()
		Me.MarginRight = New System.Windows.Forms.NumericUpDown()
		Me.MarginBottom = New System.Windows.Forms.NumericUpDown()
		Me.label18 = New System.Windows.Forms.Label()
		Me.label19 = New System.Windows.Forms.Label()
		Me.MarginLeft = New System.Windows.Forms.NumericUpDown()
		Me.MarginTop = New System.Windows.Forms.NumericUpDown()
		Me.label17 = New System.Windows.Forms.Label()
		Me.label20 = New System.Windows.Forms.Label()
		Me.ComboBox7 = New System.Windows.Forms.ComboBox()
		Me.TextBox12 = New System.Windows.Forms.TextBox()
		Me.TextBox11 = New System.Windows.Forms.TextBox()
		Me.TextBox10 = New System.Windows.Forms.TextBox()
		Me.TextBox9 = New System.Windows.Forms.TextBox()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.ComboBox6 = New System.Windows.Forms.ComboBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.ComboBox5 = New System.Windows.Forms.ComboBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.ComboBox4 = New System.Windows.Forms.ComboBox()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.TextBox17 = New System.Windows.Forms.TextBox()
		Me.label35 = New System.Windows.Forms.Label()
		Me.ComboBox12 = New System.Windows.Forms.ComboBox()
		Me.TextBox1 = New System.Windows.Forms.TextBox()
		Me.TextBox2 = New System.Windows.Forms.TextBox()
		Me.TextBox3 = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.ComboBox1 = New System.Windows.Forms.ComboBox()
		Me.ComboBox2 = New System.Windows.Forms.ComboBox()
		Me.ComboBox3 = New System.Windows.Forms.ComboBox()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.CITECompliant = New System.Windows.Forms.CheckBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.TextBox4 = New System.Windows.Forms.TextBox()
		Me.TextBox5 = New System.Windows.Forms.TextBox()
		Me.TextBox8 = New System.Windows.Forms.TextBox()
		Me.TextBox6 = New System.Windows.Forms.TextBox()
		Me.TextBox7 = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.TabPage6 = New System.Windows.Forms.TabPage()
		Me.groupBox4 = New System.Windows.Forms.GroupBox()
		Me.textBox15 = New System.Windows.Forms.TextBox()
		Me.comboBox11 = New System.Windows.Forms.ComboBox()
		Me.label29 = New System.Windows.Forms.Label()
		Me.textBox16 = New System.Windows.Forms.TextBox()
		Me.comboBox10 = New System.Windows.Forms.ComboBox()
		Me.label30 = New System.Windows.Forms.Label()
		Me.TextBox14 = New System.Windows.Forms.TextBox()
		Me.TextBox13 = New System.Windows.Forms.TextBox()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.ComboBox8 = New System.Windows.Forms.ComboBox()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.ComboBox9 = New System.Windows.Forms.ComboBox()
		Me.panel1 = New System.Windows.Forms.Panel()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage4.SuspendLayout()
		Me.groupBox6.SuspendLayout()
		Me.groupBox5.SuspendLayout()
		Me.groupBox2.SuspendLayout()
		Me.TabPage5.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		Me.groupBox3.SuspendLayout()
		CType(Me.PageHeight, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PageWidth, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.groupBox1.SuspendLayout()
		CType(Me.MarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage2.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TabPage6.SuspendLayout()
		Me.panel1.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.SuspendLayout()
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
		Me.Label4.Text = "Style Editor"
		'
		'Button1
		'
		Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button1.Location = New System.Drawing.Point(120, 424)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(80, 24)
		Me.Button1.TabIndex = 28
		Me.Button1.Text = "OK"
		Me.Button1.UseVisualStyleBackColor = True
		AddHandler Me.Button1.Click, AddressOf Me.Button1Click
		'
		'Button2
		'
		Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button2.Location = New System.Drawing.Point(208, 424)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(80, 24)
		Me.Button2.TabIndex = 29
		Me.Button2.Text = "Cancel"
		Me.Button2.UseVisualStyleBackColor = True
		AddHandler Me.Button2.Click, AddressOf Me.Button2Click
		'
		'Bold1
		'
		Me.Bold1.FlatAppearance.BorderSize = 0
		Me.Bold1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Bold1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Bold1.Location = New System.Drawing.Point(4, 422)
		Me.Bold1.Name = "Bold1"
		Me.Bold1.Size = New System.Drawing.Size(24, 24)
		Me.Bold1.TabIndex = 7
		Me.Bold1.Text = "B"
		Me.ToolTip1.SetToolTip(Me.Bold1, "Bold")
		Me.Bold1.UseVisualStyleBackColor = True
		AddHandler Me.Bold1.Click, AddressOf Me.Bold1Click
		'
		'Italic1
		'
		Me.Italic1.FlatAppearance.BorderSize = 0
		Me.Italic1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Italic1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Italic1.Location = New System.Drawing.Point(28, 422)
		Me.Italic1.Name = "Italic1"
		Me.Italic1.Size = New System.Drawing.Size(24, 24)
		Me.Italic1.TabIndex = 8
		Me.Italic1.Text = "I"
		Me.ToolTip1.SetToolTip(Me.Italic1, "Italic")
		Me.Italic1.UseVisualStyleBackColor = True
		AddHandler Me.Italic1.Click, AddressOf Me.Italic1Click
		'
		'Underline1
		'
		Me.Underline1.FlatAppearance.BorderSize = 0
		Me.Underline1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Underline1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Underline1.Location = New System.Drawing.Point(52, 422)
		Me.Underline1.Name = "Underline1"
		Me.Underline1.Size = New System.Drawing.Size(24, 24)
		Me.Underline1.TabIndex = 9
		Me.Underline1.Text = "U"
		Me.ToolTip1.SetToolTip(Me.Underline1, "Underline")
		Me.Underline1.UseVisualStyleBackColor = True
		AddHandler Me.Underline1.Click, AddressOf Me.Underline1Click
		'
		'Strike1
		'
		Me.Strike1.FlatAppearance.BorderSize = 0
		Me.Strike1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Strike1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Strike1.Location = New System.Drawing.Point(76, 422)
		Me.Strike1.Name = "Strike1"
		Me.Strike1.Size = New System.Drawing.Size(24, 24)
		Me.Strike1.TabIndex = 10
		Me.Strike1.Text = "S"
		Me.ToolTip1.SetToolTip(Me.Strike1, "Strikeout")
		Me.Strike1.UseVisualStyleBackColor = True
		AddHandler Me.Strike1.Click, AddressOf Me.Strike1Click
		'
		'TabPage4
		'
		Me.TabPage4.Controls.Add(Me.groupBox6)
		Me.TabPage4.Controls.Add(Me.groupBox5)
		Me.TabPage4.Controls.Add(Me.groupBox2)
		Me.TabPage4.Location = New System.Drawing.Point(4, 22)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Size = New System.Drawing.Size(288, 350)
		Me.TabPage4.TabIndex = 3
		Me.TabPage4.Text = "Special"
		Me.ToolTip1.SetToolTip(Me.TabPage4, "Contains miscellaneous settings")
		Me.TabPage4.UseVisualStyleBackColor = True
		'
		'groupBox6
		'
		Me.groupBox6.Controls.Add(Me.label36)
		Me.groupBox6.Controls.Add(Me.MultipleParagraphs)
		Me.groupBox6.Controls.Add(Me.label34)
		Me.groupBox6.Controls.Add(Me.UnderlinePlain)
		Me.groupBox6.Controls.Add(Me.label33)
		Me.groupBox6.Controls.Add(Me.UnderlineEnd)
		Me.groupBox6.Controls.Add(Me.label27)
		Me.groupBox6.Controls.Add(Me.UnderlineStart)
		Me.groupBox6.Location = New System.Drawing.Point(8, 230)
		Me.groupBox6.Name = "groupBox6"
		Me.groupBox6.Size = New System.Drawing.Size(272, 114)
		Me.groupBox6.TabIndex = 35
		Me.groupBox6.TabStop = False
		Me.groupBox6.Text = "Special Styling"
		'
		'label36
		'
		Me.label36.Location = New System.Drawing.Point(8, 90)
		Me.label36.Name = "label36"
		Me.label36.Size = New System.Drawing.Size(104, 16)
		Me.label36.TabIndex = 16
		Me.label36.Text = "Last paragraph"
		'
		'MultipleParagraphs
		'
		Me.MultipleParagraphs.Location = New System.Drawing.Point(112, 88)
		Me.MultipleParagraphs.Name = "MultipleParagraphs"
		Me.MultipleParagraphs.Size = New System.Drawing.Size(152, 20)
		Me.MultipleParagraphs.TabIndex = 17
		AddHandler Me.MultipleParagraphs.Leave, AddressOf Me.MultipleParagraphsLeave
		'
		'label34
		'
		Me.label34.Location = New System.Drawing.Point(8, 66)
		Me.label34.Name = "label34"
		Me.label34.Size = New System.Drawing.Size(96, 16)
		Me.label34.TabIndex = 14
		Me.label34.Text = "Plain paragraph"
		'
		'UnderlinePlain
		'
		Me.UnderlinePlain.Location = New System.Drawing.Point(112, 64)
		Me.UnderlinePlain.Name = "UnderlinePlain"
		Me.UnderlinePlain.Size = New System.Drawing.Size(152, 20)
		Me.UnderlinePlain.TabIndex = 15
		AddHandler Me.UnderlinePlain.Leave, AddressOf Me.UnderlinePlainLeave
		'
		'label33
		'
		Me.label33.Location = New System.Drawing.Point(8, 42)
		Me.label33.Name = "label33"
		Me.label33.Size = New System.Drawing.Size(96, 16)
		Me.label33.TabIndex = 12
		Me.label33.Text = "Underlining end"
		'
		'UnderlineEnd
		'
		Me.UnderlineEnd.Location = New System.Drawing.Point(112, 40)
		Me.UnderlineEnd.Name = "UnderlineEnd"
		Me.UnderlineEnd.Size = New System.Drawing.Size(152, 20)
		Me.UnderlineEnd.TabIndex = 13
		AddHandler Me.UnderlineEnd.Leave, AddressOf Me.UnderlineEndLeave
		'
		'label27
		'
		Me.label27.Location = New System.Drawing.Point(8, 18)
		Me.label27.Name = "label27"
		Me.label27.Size = New System.Drawing.Size(96, 16)
		Me.label27.TabIndex = 10
		Me.label27.Text = "Underlining start"
		'
		'UnderlineStart
		'
		Me.UnderlineStart.Location = New System.Drawing.Point(112, 16)
		Me.UnderlineStart.Name = "UnderlineStart"
		Me.UnderlineStart.Size = New System.Drawing.Size(152, 20)
		Me.UnderlineStart.TabIndex = 11
		AddHandler Me.UnderlineStart.Leave, AddressOf Me.UnderlineStartLeave
		'
		'groupBox5
		'
		Me.groupBox5.Controls.Add(Me.label32)
		Me.groupBox5.Controls.Add(Me.ToCSection3Style)
		Me.groupBox5.Controls.Add(Me.label31)
		Me.groupBox5.Controls.Add(Me.ToCSection2Style)
		Me.groupBox5.Controls.Add(Me.label26)
		Me.groupBox5.Controls.Add(Me.label25)
		Me.groupBox5.Controls.Add(Me.ToCSectionStyle)
		Me.groupBox5.Controls.Add(Me.ToCCardStyle)
		Me.groupBox5.Controls.Add(Me.ToCNumbers)
		Me.groupBox5.Controls.Add(Me.label24)
		Me.groupBox5.Location = New System.Drawing.Point(8, 86)
		Me.groupBox5.Name = "groupBox5"
		Me.groupBox5.Size = New System.Drawing.Size(272, 138)
		Me.groupBox5.TabIndex = 4
		Me.groupBox5.TabStop = False
		Me.groupBox5.Text = "Table of Contents"
		'
		'label32
		'
		Me.label32.Location = New System.Drawing.Point(8, 88)
		Me.label32.Name = "label32"
		Me.label32.Size = New System.Drawing.Size(120, 16)
		Me.label32.TabIndex = 21
		Me.label32.Text = "Section 3 entry style"
		'
		'ToCSection3Style
		'
		Me.ToCSection3Style.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ToCSection3Style.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ToCSection3Style.Location = New System.Drawing.Point(8, 106)
		Me.ToCSection3Style.Name = "ToCSection3Style"
		Me.ToCSection3Style.Size = New System.Drawing.Size(122, 21)
		Me.ToCSection3Style.Sorted = True
		Me.ToCSection3Style.TabIndex = 6
		'
		'label31
		'
		Me.label31.Location = New System.Drawing.Point(142, 44)
		Me.label31.Name = "label31"
		Me.label31.Size = New System.Drawing.Size(120, 16)
		Me.label31.TabIndex = 19
		Me.label31.Text = "Section 2 entry style"
		'
		'ToCSection2Style
		'
		Me.ToCSection2Style.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ToCSection2Style.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ToCSection2Style.Location = New System.Drawing.Point(142, 62)
		Me.ToCSection2Style.Name = "ToCSection2Style"
		Me.ToCSection2Style.Size = New System.Drawing.Size(122, 21)
		Me.ToCSection2Style.Sorted = True
		Me.ToCSection2Style.TabIndex = 5
		'
		'label26
		'
		Me.label26.Location = New System.Drawing.Point(142, 88)
		Me.label26.Name = "label26"
		Me.label26.Size = New System.Drawing.Size(112, 16)
		Me.label26.TabIndex = 17
		Me.label26.Text = "Card entry style"
		'
		'label25
		'
		Me.label25.Location = New System.Drawing.Point(8, 44)
		Me.label25.Name = "label25"
		Me.label25.Size = New System.Drawing.Size(120, 16)
		Me.label25.TabIndex = 16
		Me.label25.Text = "Section 1 entry style"
		'
		'ToCSectionStyle
		'
		Me.ToCSectionStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ToCSectionStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ToCSectionStyle.Location = New System.Drawing.Point(8, 62)
		Me.ToCSectionStyle.Name = "ToCSectionStyle"
		Me.ToCSectionStyle.Size = New System.Drawing.Size(122, 21)
		Me.ToCSectionStyle.Sorted = True
		Me.ToCSectionStyle.TabIndex = 4
		'
		'ToCCardStyle
		'
		Me.ToCCardStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ToCCardStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ToCCardStyle.Location = New System.Drawing.Point(142, 106)
		Me.ToCCardStyle.Name = "ToCCardStyle"
		Me.ToCCardStyle.Size = New System.Drawing.Size(122, 21)
		Me.ToCCardStyle.Sorted = True
		Me.ToCCardStyle.TabIndex = 7
		'
		'ToCNumbers
		'
		Me.ToCNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ToCNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ToCNumbers.Items.AddRange(New Object() {"None", "Full numbering", "Sections only (letters)", "Sections only (numbers)", "Cards only (letters, in sections)", "Cards only (numbers, in sections)", "Cards only (continuous)"})
		Me.ToCNumbers.Location = New System.Drawing.Point(80, 16)
		Me.ToCNumbers.Name = "ToCNumbers"
		Me.ToCNumbers.Size = New System.Drawing.Size(184, 21)
		Me.ToCNumbers.TabIndex = 3
		'
		'label24
		'
		Me.label24.Location = New System.Drawing.Point(8, 18)
		Me.label24.Name = "label24"
		Me.label24.Size = New System.Drawing.Size(72, 16)
		Me.label24.TabIndex = 12
		Me.label24.Text = "Numbering:"
		'
		'groupBox2
		'
		Me.groupBox2.Controls.Add(Me.DateOutStyle)
		Me.groupBox2.Controls.Add(Me.ScanDates)
		Me.groupBox2.Controls.Add(Me.Label16)
		Me.groupBox2.Location = New System.Drawing.Point(8, 8)
		Me.groupBox2.Name = "groupBox2"
		Me.groupBox2.Size = New System.Drawing.Size(272, 70)
		Me.groupBox2.TabIndex = 1
		Me.groupBox2.TabStop = False
		Me.groupBox2.Text = "Date Parser"
		'
		'DateOutStyle
		'
		Me.DateOutStyle.Location = New System.Drawing.Point(120, 40)
		Me.DateOutStyle.Name = "DateOutStyle"
		Me.DateOutStyle.Size = New System.Drawing.Size(144, 20)
		Me.DateOutStyle.TabIndex = 2
		'
		'ScanDates
		'
		Me.ScanDates.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ScanDates.Location = New System.Drawing.Point(8, 16)
		Me.ScanDates.Name = "ScanDates"
		Me.ScanDates.Size = New System.Drawing.Size(256, 16)
		Me.ScanDates.TabIndex = 1
		Me.ScanDates.Text = "Munch dates for consistent output"
		Me.ScanDates.UseVisualStyleBackColor = True
		'
		'Label16
		'
		Me.Label16.Location = New System.Drawing.Point(8, 42)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(112, 16)
		Me.Label16.TabIndex = 11
		Me.Label16.Text = "Output date format:"
		'
		'TabPage5
		'
		Me.TabPage5.Controls.Add(Me.CleanBreaks)
		Me.TabPage5.Controls.Add(Me.ConvertBreaks)
		Me.TabPage5.Controls.Add(Me.CharacterBox)
		Me.TabPage5.Controls.Add(Me.ParagraphBox)
		Me.TabPage5.Controls.Add(Me.groupBox7)
		Me.TabPage5.Controls.Add(Me.button6)
		Me.TabPage5.Controls.Add(Me.button7)
		Me.TabPage5.Controls.Add(Me.button8)
		Me.TabPage5.Controls.Add(Me.label28)
		Me.TabPage5.Controls.Add(Me.Character)
		Me.TabPage5.Controls.Add(Me.button5)
		Me.TabPage5.Controls.Add(Me.button4)
		Me.TabPage5.Controls.Add(Me.button3)
		Me.TabPage5.Controls.Add(Me.label23)
		Me.TabPage5.Controls.Add(Me.Paragraph)
		Me.TabPage5.Location = New System.Drawing.Point(4, 22)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage5.Size = New System.Drawing.Size(288, 350)
		Me.TabPage5.TabIndex = 4
		Me.TabPage5.Text = "Styles"
		Me.ToolTip1.SetToolTip(Me.TabPage5, "Contains the definitions for paragraph and character styles")
		Me.TabPage5.UseVisualStyleBackColor = True
		'
		'CleanBreaks
		'
		Me.CleanBreaks.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CleanBreaks.Location = New System.Drawing.Point(8, 326)
		Me.CleanBreaks.Name = "CleanBreaks"
		Me.CleanBreaks.Size = New System.Drawing.Size(272, 16)
		Me.CleanBreaks.TabIndex = 42
		Me.CleanBreaks.Text = "Clean extra line breaks from end of quotes"
		Me.CleanBreaks.UseVisualStyleBackColor = True
		'
		'ConvertBreaks
		'
		Me.ConvertBreaks.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ConvertBreaks.Location = New System.Drawing.Point(8, 306)
		Me.ConvertBreaks.Name = "ConvertBreaks"
		Me.ConvertBreaks.Size = New System.Drawing.Size(272, 16)
		Me.ConvertBreaks.TabIndex = 41
		Me.ConvertBreaks.Text = "Convert double line breaks to paragraph breaks"
		Me.ConvertBreaks.UseVisualStyleBackColor = True
		'
		'CharacterBox
		'
		Me.CharacterBox.Location = New System.Drawing.Point(8, 218)
		Me.CharacterBox.Multiline = True
		Me.CharacterBox.Name = "CharacterBox"
		Me.CharacterBox.Size = New System.Drawing.Size(272, 80)
		Me.CharacterBox.TabIndex = 10
		AddHandler Me.CharacterBox.Leave, AddressOf Me.CharacterBoxLeave
		'
		'ParagraphBox
		'
		Me.ParagraphBox.Location = New System.Drawing.Point(8, 64)
		Me.ParagraphBox.Multiline = True
		Me.ParagraphBox.Name = "ParagraphBox"
		Me.ParagraphBox.Size = New System.Drawing.Size(272, 80)
		Me.ParagraphBox.TabIndex = 5
		AddHandler Me.ParagraphBox.Leave, AddressOf Me.ParagraphBoxLeave
		'
		'groupBox7
		'
		Me.groupBox7.Location = New System.Drawing.Point(8, 146)
		Me.groupBox7.Name = "groupBox7"
		Me.groupBox7.Size = New System.Drawing.Size(272, 8)
		Me.groupBox7.TabIndex = 40
		Me.groupBox7.TabStop = False
		'
		'button6
		'
		Me.button6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button6.Location = New System.Drawing.Point(197, 188)
		Me.button6.Name = "button6"
		Me.button6.Size = New System.Drawing.Size(84, 24)
		Me.button6.TabIndex = 9
		Me.button6.Text = "Delete"
		Me.button6.UseVisualStyleBackColor = True
		AddHandler Me.button6.Click, AddressOf Me.Button6Click
		'
		'button7
		'
		Me.button7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button7.Location = New System.Drawing.Point(102, 188)
		Me.button7.Name = "button7"
		Me.button7.Size = New System.Drawing.Size(84, 24)
		Me.button7.TabIndex = 8
		Me.button7.Text = "Rename"
		Me.button7.UseVisualStyleBackColor = True
		AddHandler Me.button7.Click, AddressOf Me.Button7Click
		'
		'button8
		'
		Me.button8.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button8.Location = New System.Drawing.Point(8, 188)
		Me.button8.Name = "button8"
		Me.button8.Size = New System.Drawing.Size(84, 24)
		Me.button8.TabIndex = 7
		Me.button8.Text = "Add"
		Me.button8.UseVisualStyleBackColor = True
		AddHandler Me.button8.Click, AddressOf Me.Button8Click
		'
		'label28
		'
		Me.label28.Location = New System.Drawing.Point(8, 163)
		Me.label28.Name = "label28"
		Me.label28.Size = New System.Drawing.Size(112, 16)
		Me.label28.TabIndex = 36
		Me.label28.Text = "Character style"
		'
		'Character
		'
		Me.Character.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Character.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Character.Location = New System.Drawing.Point(120, 160)
		Me.Character.Name = "Character"
		Me.Character.Size = New System.Drawing.Size(160, 21)
		Me.Character.Sorted = True
		Me.Character.TabIndex = 6
		AddHandler Me.Character.SelectedIndexChanged, AddressOf Me.CharacterSelectedIndexChanged
		'
		'button5
		'
		Me.button5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button5.Location = New System.Drawing.Point(197, 36)
		Me.button5.Name = "button5"
		Me.button5.Size = New System.Drawing.Size(84, 24)
		Me.button5.TabIndex = 4
		Me.button5.Text = "Delete"
		Me.button5.UseVisualStyleBackColor = True
		AddHandler Me.button5.Click, AddressOf Me.Button5Click
		'
		'button4
		'
		Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button4.Location = New System.Drawing.Point(102, 36)
		Me.button4.Name = "button4"
		Me.button4.Size = New System.Drawing.Size(84, 24)
		Me.button4.TabIndex = 3
		Me.button4.Text = "Rename"
		Me.button4.UseVisualStyleBackColor = True
		AddHandler Me.button4.Click, AddressOf Me.Button4Click
		'
		'button3
		'
		Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button3.Location = New System.Drawing.Point(8, 36)
		Me.button3.Name = "button3"
		Me.button3.Size = New System.Drawing.Size(84, 24)
		Me.button3.TabIndex = 2
		Me.button3.Text = "Add"
		Me.button3.UseVisualStyleBackColor = True
		AddHandler Me.button3.Click, AddressOf Me.Button3Click
		'
		'label23
		'
		Me.label23.Location = New System.Drawing.Point(8, 11)
		Me.label23.Name = "label23"
		Me.label23.Size = New System.Drawing.Size(112, 16)
		Me.label23.TabIndex = 9
		Me.label23.Text = "Paragraph style"
		'
		'Paragraph
		'
		Me.Paragraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Paragraph.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Paragraph.Location = New System.Drawing.Point(120, 8)
		Me.Paragraph.Name = "Paragraph"
		Me.Paragraph.Size = New System.Drawing.Size(160, 21)
		Me.Paragraph.Sorted = True
		Me.Paragraph.TabIndex = 1
		AddHandler Me.Paragraph.SelectedIndexChanged, AddressOf Me.ParagraphSelectedIndexChanged
		'
		'TabPage3
		'
		Me.TabPage3.Controls.Add(Me.groupBox3)
		Me.TabPage3.Controls.Add(Me.groupBox1)
		Me.TabPage3.Controls.Add(Me.ComboBox7)
		Me.TabPage3.Controls.Add(Me.TextBox12)
		Me.TabPage3.Controls.Add(Me.TextBox11)
		Me.TabPage3.Controls.Add(Me.TextBox10)
		Me.TabPage3.Controls.Add(Me.TextBox9)
		Me.TabPage3.Controls.Add(Me.Label13)
		Me.TabPage3.Controls.Add(Me.Label12)
		Me.TabPage3.Controls.Add(Me.ComboBox6)
		Me.TabPage3.Controls.Add(Me.Label11)
		Me.TabPage3.Controls.Add(Me.ComboBox5)
		Me.TabPage3.Controls.Add(Me.Label10)
		Me.TabPage3.Controls.Add(Me.ComboBox4)
		Me.TabPage3.Location = New System.Drawing.Point(4, 22)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Size = New System.Drawing.Size(288, 350)
		Me.TabPage3.TabIndex = 2
		Me.TabPage3.Text = "Document"
		Me.ToolTip1.SetToolTip(Me.TabPage3, "Contains the style data for headers, footers, and page settings")
		Me.TabPage3.UseVisualStyleBackColor = True
		'
		'groupBox3
		'
		Me.groupBox3.Controls.Add(Me.PageHeight)
		Me.groupBox3.Controls.Add(Me.label21)
		Me.groupBox3.Controls.Add(Me.PageWidth)
		Me.groupBox3.Controls.Add(Me.label22)
		Me.groupBox3.Location = New System.Drawing.Point(8, 288)
		Me.groupBox3.Name = "groupBox3"
		Me.groupBox3.Size = New System.Drawing.Size(272, 46)
		Me.groupBox3.TabIndex = 19
		Me.groupBox3.TabStop = False
		Me.groupBox3.Text = "Page"
		'
		'PageHeight
		'
		Me.PageHeight.DecimalPlaces = 2
		Me.PageHeight.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.PageHeight.Location = New System.Drawing.Point(192, 16)
		Me.PageHeight.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
		Me.PageHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
		Me.PageHeight.Name = "PageHeight"
		Me.PageHeight.Size = New System.Drawing.Size(72, 20)
		Me.PageHeight.TabIndex = 14
		Me.PageHeight.Value = New Decimal(New Integer() {11, 0, 0, 0})
		'
		'label21
		'
		Me.label21.Location = New System.Drawing.Point(8, 18)
		Me.label21.Name = "label21"
		Me.label21.Size = New System.Drawing.Size(44, 16)
		Me.label21.TabIndex = 18
		Me.label21.Text = "Width:"
		'
		'PageWidth
		'
		Me.PageWidth.DecimalPlaces = 2
		Me.PageWidth.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.PageWidth.Location = New System.Drawing.Point(56, 16)
		Me.PageWidth.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
		Me.PageWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
		Me.PageWidth.Name = "PageWidth"
		Me.PageWidth.Size = New System.Drawing.Size(72, 20)
		Me.PageWidth.TabIndex = 13
		Me.PageWidth.Value = New Decimal(New Integer() {85, 0, 0, 65536})
		'
		'label22
		'
		Me.label22.Location = New System.Drawing.Point(144, 18)
		Me.label22.Name = "label22"
		Me.label22.Size = New System.Drawing.Size(44, 16)
		Me.label22.TabIndex = 20
		Me.label22.Text = "Height:"
		'
		'groupBox1
		'
		Me.groupBox1.Controls.Add(Me.MarginRight)
		Me.groupBox1.Controls.Add(Me.MarginBottom)
		Me.groupBox1.Controls.Add(Me.label18)
		Me.groupBox1.Controls.Add(Me.label19)
		Me.groupBox1.Controls.Add(Me.MarginLeft)
		Me.groupBox1.Controls.Add(Me.MarginTop)
		Me.groupBox1.Controls.Add(Me.label17)
		Me.groupBox1.Controls.Add(Me.label20)
		Me.groupBox1.Location = New System.Drawing.Point(8, 208)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(272, 78)
		Me.groupBox1.TabIndex = 18
		Me.groupBox1.TabStop = False
		Me.groupBox1.Text = "Margins"
		'
		'MarginRight
		'
		Me.MarginRight.DecimalPlaces = 2
		Me.MarginRight.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.MarginRight.Location = New System.Drawing.Point(192, 16)
		Me.MarginRight.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.MarginRight.Name = "MarginRight"
		Me.MarginRight.Size = New System.Drawing.Size(72, 20)
		Me.MarginRight.TabIndex = 10
		Me.MarginRight.Value = New Decimal(New Integer() {75, 0, 0, 131072})
		'
		'MarginBottom
		'
		Me.MarginBottom.DecimalPlaces = 2
		Me.MarginBottom.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.MarginBottom.Location = New System.Drawing.Point(192, 48)
		Me.MarginBottom.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.MarginBottom.Name = "MarginBottom"
		Me.MarginBottom.Size = New System.Drawing.Size(72, 20)
		Me.MarginBottom.TabIndex = 12
		Me.MarginBottom.Value = New Decimal(New Integer() {75, 0, 0, 131072})
		'
		'label18
		'
		Me.label18.Location = New System.Drawing.Point(8, 18)
		Me.label18.Name = "label18"
		Me.label18.Size = New System.Drawing.Size(44, 16)
		Me.label18.TabIndex = 13
		Me.label18.Text = "Left:"
		'
		'label19
		'
		Me.label19.Location = New System.Drawing.Point(144, 50)
		Me.label19.Name = "label19"
		Me.label19.Size = New System.Drawing.Size(44, 16)
		Me.label19.TabIndex = 20
		Me.label19.Text = "Bottom:"
		'
		'MarginLeft
		'
		Me.MarginLeft.DecimalPlaces = 2
		Me.MarginLeft.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.MarginLeft.Location = New System.Drawing.Point(56, 16)
		Me.MarginLeft.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.MarginLeft.Name = "MarginLeft"
		Me.MarginLeft.Size = New System.Drawing.Size(72, 20)
		Me.MarginLeft.TabIndex = 9
		Me.MarginLeft.Value = New Decimal(New Integer() {75, 0, 0, 131072})
		'
		'MarginTop
		'
		Me.MarginTop.DecimalPlaces = 2
		Me.MarginTop.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
		Me.MarginTop.Location = New System.Drawing.Point(56, 48)
		Me.MarginTop.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.MarginTop.Name = "MarginTop"
		Me.MarginTop.Size = New System.Drawing.Size(72, 20)
		Me.MarginTop.TabIndex = 11
		Me.MarginTop.Value = New Decimal(New Integer() {75, 0, 0, 131072})
		'
		'label17
		'
		Me.label17.Location = New System.Drawing.Point(144, 18)
		Me.label17.Name = "label17"
		Me.label17.Size = New System.Drawing.Size(44, 16)
		Me.label17.TabIndex = 16
		Me.label17.Text = "Right:"
		'
		'label20
		'
		Me.label20.Location = New System.Drawing.Point(8, 50)
		Me.label20.Name = "label20"
		Me.label20.Size = New System.Drawing.Size(44, 16)
		Me.label20.TabIndex = 18
		Me.label20.Text = "Top:"
		'
		'ComboBox7
		'
		Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox7.Items.AddRange(New Object() {"[BRIEFNAME]", "[UBRIEFNAME]", "[AUTHOR]", "[CLUB]", "[REGION]", "[ABOUT]", "[MODIFYDATE]", "[CONTENTS]"})
		Me.ComboBox7.Location = New System.Drawing.Point(164, 136)
		Me.ComboBox7.Name = "ComboBox7"
		Me.ComboBox7.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox7.TabIndex = 8
		AddHandler Me.ComboBox7.SelectedIndexChanged, AddressOf Me.ComboBox7SelectedIndexChanged
		'
		'TextBox12
		'
		Me.TextBox12.Location = New System.Drawing.Point(8, 160)
		Me.TextBox12.Multiline = True
		Me.TextBox12.Name = "TextBox12"
		Me.TextBox12.Size = New System.Drawing.Size(272, 40)
		Me.TextBox12.TabIndex = 7
		AddHandler Me.TextBox12.Leave, AddressOf Me.TextBox12_Leave
		'
		'TextBox11
		'
		Me.TextBox11.Location = New System.Drawing.Point(8, 88)
		Me.TextBox11.Multiline = True
		Me.TextBox11.Name = "TextBox11"
		Me.TextBox11.Size = New System.Drawing.Size(272, 40)
		Me.TextBox11.TabIndex = 5
		AddHandler Me.TextBox11.Leave, AddressOf Me.TextBox11_Leave
		'
		'TextBox10
		'
		Me.TextBox10.Location = New System.Drawing.Point(56, 32)
		Me.TextBox10.Name = "TextBox10"
		Me.TextBox10.Size = New System.Drawing.Size(136, 20)
		Me.TextBox10.TabIndex = 3
		AddHandler Me.TextBox10.Leave, AddressOf Me.TextBox10_Leave
		'
		'TextBox9
		'
		Me.TextBox9.Location = New System.Drawing.Point(56, 8)
		Me.TextBox9.Name = "TextBox9"
		Me.TextBox9.Size = New System.Drawing.Size(136, 20)
		Me.TextBox9.TabIndex = 1
		AddHandler Me.TextBox9.Leave, AddressOf Me.TextBox9_Leave
		'
		'Label13
		'
		Me.Label13.Location = New System.Drawing.Point(8, 140)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(88, 16)
		Me.Label13.TabIndex = 16
		Me.Label13.Text = "Document End"
		'
		'Label12
		'
		Me.Label12.Location = New System.Drawing.Point(8, 68)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(96, 16)
		Me.Label12.TabIndex = 13
		Me.Label12.Text = "Document Start"
		'
		'ComboBox6
		'
		Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox6.Items.AddRange(New Object() {"[BRIEFNAME]", "[UBRIEFNAME]", "[AUTHOR]", "[CLUB]", "[REGION]", "[ABOUT]", "[MODIFYDATE]", "[CONTENTS]"})
		Me.ComboBox6.Location = New System.Drawing.Point(164, 64)
		Me.ComboBox6.Name = "ComboBox6"
		Me.ComboBox6.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox6.TabIndex = 6
		AddHandler Me.ComboBox6.SelectedIndexChanged, AddressOf Me.ComboBox6SelectedIndexChanged
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(8, 34)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(44, 16)
		Me.Label11.TabIndex = 11
		Me.Label11.Text = "Footer"
		'
		'ComboBox5
		'
		Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox5.Items.AddRange(New Object() {"[BRIEFNAME]", "[UBRIEFNAME]", "[AUTHOR]", "[CLUB]", "[REGION]", "[ABOUT]", "[MODIFYDATE]", "[CONTENTS]"})
		Me.ComboBox5.Location = New System.Drawing.Point(200, 32)
		Me.ComboBox5.Name = "ComboBox5"
		Me.ComboBox5.Size = New System.Drawing.Size(80, 21)
		Me.ComboBox5.TabIndex = 4
		AddHandler Me.ComboBox5.SelectedIndexChanged, AddressOf Me.ComboBox5SelectedIndexChanged
		'
		'Label10
		'
		Me.Label10.Location = New System.Drawing.Point(8, 10)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(44, 16)
		Me.Label10.TabIndex = 8
		Me.Label10.Text = "Header"
		'
		'ComboBox4
		'
		Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox4.Items.AddRange(New Object() {"[BRIEFNAME]", "[UBRIEFNAME]", "[AUTHOR]", "[CLUB]", "[REGION]", "[ABOUT]", "[MODIFYDATE]", "[CONTENTS]"})
		Me.ComboBox4.Location = New System.Drawing.Point(200, 8)
		Me.ComboBox4.Name = "ComboBox4"
		Me.ComboBox4.Size = New System.Drawing.Size(80, 21)
		Me.ComboBox4.TabIndex = 2
		AddHandler Me.ComboBox4.SelectedIndexChanged, AddressOf Me.ComboBox4SelectedIndexChanged
		'
		'TabPage2
		'
		Me.TabPage2.Controls.Add(Me.TextBox17)
		Me.TabPage2.Controls.Add(Me.label35)
		Me.TabPage2.Controls.Add(Me.ComboBox12)
		Me.TabPage2.Controls.Add(Me.TextBox1)
		Me.TabPage2.Controls.Add(Me.TextBox2)
		Me.TabPage2.Controls.Add(Me.TextBox3)
		Me.TabPage2.Controls.Add(Me.Label1)
		Me.TabPage2.Controls.Add(Me.Label2)
		Me.TabPage2.Controls.Add(Me.Label3)
		Me.TabPage2.Controls.Add(Me.ComboBox1)
		Me.TabPage2.Controls.Add(Me.ComboBox2)
		Me.TabPage2.Controls.Add(Me.ComboBox3)
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(288, 350)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "Cards"
		Me.ToolTip1.SetToolTip(Me.TabPage2, "Contains the style data for the evidence blocks.")
		Me.TabPage2.UseVisualStyleBackColor = True
		'
		'TextBox17
		'
		Me.TextBox17.Location = New System.Drawing.Point(8, 296)
		Me.TextBox17.Multiline = True
		Me.TextBox17.Name = "TextBox17"
		Me.TextBox17.Size = New System.Drawing.Size(272, 48)
		Me.TextBox17.TabIndex = 11
		AddHandler Me.TextBox17.Leave, AddressOf Me.TextBox17Leave
		'
		'label35
		'
		Me.label35.Location = New System.Drawing.Point(8, 276)
		Me.label35.Name = "label35"
		Me.label35.Size = New System.Drawing.Size(80, 16)
		Me.label35.TabIndex = 10
		Me.label35.Text = "Text Block"
		'
		'ComboBox12
		'
		Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox12.Items.AddRange(New Object() {"[BODY]"})
		Me.ComboBox12.Location = New System.Drawing.Point(164, 272)
		Me.ComboBox12.Name = "ComboBox12"
		Me.ComboBox12.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox12.TabIndex = 12
		AddHandler Me.ComboBox12.SelectedIndexChanged, AddressOf Me.ComboBox12SelectedIndexChanged
		'
		'TextBox1
		'
		Me.TextBox1.Location = New System.Drawing.Point(8, 36)
		Me.TextBox1.Multiline = True
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(272, 84)
		Me.TextBox1.TabIndex = 1
		AddHandler Me.TextBox1.Leave, AddressOf Me.TextBox1_Leave
		'
		'TextBox2
		'
		Me.TextBox2.Location = New System.Drawing.Point(8, 152)
		Me.TextBox2.Multiline = True
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Size = New System.Drawing.Size(272, 56)
		Me.TextBox2.TabIndex = 3
		AddHandler Me.TextBox2.Leave, AddressOf Me.TextBox2_Leave
		'
		'TextBox3
		'
		Me.TextBox3.Location = New System.Drawing.Point(8, 240)
		Me.TextBox3.Name = "TextBox3"
		Me.TextBox3.Size = New System.Drawing.Size(272, 20)
		Me.TextBox3.TabIndex = 5
		AddHandler Me.TextBox3.Leave, AddressOf Me.TextBox3_Leave
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(52, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Evidence"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 132)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(96, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Source"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 220)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(96, 16)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Author"
		'
		'ComboBox1
		'
		Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox1.Items.AddRange(New Object() {"[TAG]", "[SOURCE]", "[BODY]", "[CATEGORY]", "[QUALITY]", "[PAGE]", "[IMPACT]", "[SUMMARY]", "[EvidenceID]", "[INITIALS]"})
		Me.ComboBox1.Location = New System.Drawing.Point(164, 12)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox1.TabIndex = 2
		AddHandler Me.ComboBox1.SelectedIndexChanged, AddressOf Me.ComboBox1SelectedIndexChanged
		'
		'ComboBox2
		'
		Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox2.Items.AddRange(New Object() {"[URL]", "[ARTICLENAME]", "[DATE]", "[MINIDATE]", "[ACCESSED]", "[ORGANIZATION]", "[PUBLICATION]", "[VOLUME]", "[AUTHORS]", "[LASTNAMES]"})
		Me.ComboBox2.Location = New System.Drawing.Point(164, 128)
		Me.ComboBox2.Name = "ComboBox2"
		Me.ComboBox2.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox2.TabIndex = 4
		AddHandler Me.ComboBox2.SelectedIndexChanged, AddressOf Me.ComboBox2SelectedIndexChanged
		'
		'ComboBox3
		'
		Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox3.Items.AddRange(New Object() {"[AUTHORNAME]", "[CREDENTIALS]", "[CREDURL]"})
		Me.ComboBox3.Location = New System.Drawing.Point(164, 216)
		Me.ComboBox3.Name = "ComboBox3"
		Me.ComboBox3.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox3.TabIndex = 6
		AddHandler Me.ComboBox3.SelectedIndexChanged, AddressOf Me.ComboBox3SelectedIndexChanged
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.CITECompliant)
		Me.TabPage1.Controls.Add(Me.Label5)
		Me.TabPage1.Controls.Add(Me.TextBox4)
		Me.TabPage1.Controls.Add(Me.TextBox5)
		Me.TabPage1.Controls.Add(Me.TextBox8)
		Me.TabPage1.Controls.Add(Me.TextBox6)
		Me.TabPage1.Controls.Add(Me.TextBox7)
		Me.TabPage1.Controls.Add(Me.Label6)
		Me.TabPage1.Controls.Add(Me.Label9)
		Me.TabPage1.Controls.Add(Me.Label8)
		Me.TabPage1.Controls.Add(Me.Label7)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(288, 350)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "About"
		Me.ToolTip1.SetToolTip(Me.TabPage1, "Contains basic information about the style.")
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'CITECompliant
		'
		Me.CITECompliant.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CITECompliant.Location = New System.Drawing.Point(184, 104)
		Me.CITECompliant.Name = "CITECompliant"
		Me.CITECompliant.Size = New System.Drawing.Size(104, 16)
		Me.CITECompliant.TabIndex = 30
		Me.CITECompliant.Text = "CITE-compliant"
		Me.CITECompliant.UseVisualStyleBackColor = True
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(8, 10)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(48, 16)
		Me.Label5.TabIndex = 29
		Me.Label5.Text = "Title"
		'
		'TextBox4
		'
		Me.TextBox4.Location = New System.Drawing.Point(64, 8)
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Size = New System.Drawing.Size(216, 20)
		Me.TextBox4.TabIndex = 1
		AddHandler Me.TextBox4.Leave, AddressOf Me.TextBox4_Leave
		'
		'TextBox5
		'
		Me.TextBox5.Location = New System.Drawing.Point(64, 38)
		Me.TextBox5.Name = "TextBox5"
		Me.TextBox5.Size = New System.Drawing.Size(216, 20)
		Me.TextBox5.TabIndex = 2
		AddHandler Me.TextBox5.Leave, AddressOf Me.TextBox5_Leave
		'
		'TextBox8
		'
		Me.TextBox8.Location = New System.Drawing.Point(8, 152)
		Me.TextBox8.Multiline = True
		Me.TextBox8.Name = "TextBox8"
		Me.TextBox8.Size = New System.Drawing.Size(272, 192)
		Me.TextBox8.TabIndex = 5
		AddHandler Me.TextBox8.Leave, AddressOf Me.TextBox8_Leave
		'
		'TextBox6
		'
		Me.TextBox6.Location = New System.Drawing.Point(64, 70)
		Me.TextBox6.Name = "TextBox6"
		Me.TextBox6.Size = New System.Drawing.Size(216, 20)
		Me.TextBox6.TabIndex = 3
		AddHandler Me.TextBox6.Leave, AddressOf Me.TextBox6_Leave
		'
		'TextBox7
		'
		Me.TextBox7.Location = New System.Drawing.Point(64, 102)
		Me.TextBox7.Name = "TextBox7"
		Me.TextBox7.Size = New System.Drawing.Size(112, 20)
		Me.TextBox7.TabIndex = 4
		AddHandler Me.TextBox7.Leave, AddressOf Me.TextBox7_Leave
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 40)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(48, 16)
		Me.Label6.TabIndex = 21
		Me.Label6.Text = "Author"
		'
		'Label9
		'
		Me.Label9.Location = New System.Drawing.Point(8, 136)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(96, 16)
		Me.Label9.TabIndex = 27
		Me.Label9.Text = "Description"
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(8, 104)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(48, 16)
		Me.Label8.TabIndex = 25
		Me.Label8.Text = "Version"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(8, 72)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(56, 16)
		Me.Label7.TabIndex = 23
		Me.Label7.Text = "Copyright"
		'
		'TabPage6
		'
		Me.TabPage6.Controls.Add(Me.groupBox4)
		Me.TabPage6.Controls.Add(Me.textBox15)
		Me.TabPage6.Controls.Add(Me.comboBox11)
		Me.TabPage6.Controls.Add(Me.label29)
		Me.TabPage6.Controls.Add(Me.textBox16)
		Me.TabPage6.Controls.Add(Me.comboBox10)
		Me.TabPage6.Controls.Add(Me.label30)
		Me.TabPage6.Controls.Add(Me.TextBox14)
		Me.TabPage6.Controls.Add(Me.TextBox13)
		Me.TabPage6.Controls.Add(Me.Label14)
		Me.TabPage6.Controls.Add(Me.ComboBox8)
		Me.TabPage6.Controls.Add(Me.Label15)
		Me.TabPage6.Controls.Add(Me.ComboBox9)
		Me.TabPage6.Location = New System.Drawing.Point(4, 22)
		Me.TabPage6.Name = "TabPage6"
		Me.TabPage6.Size = New System.Drawing.Size(288, 350)
		Me.TabPage6.TabIndex = 5
		Me.TabPage6.Text = "Section"
		Me.ToolTip1.SetToolTip(Me.TabPage6, "Contains the style data for section headers.")
		Me.TabPage6.UseVisualStyleBackColor = True
		'
		'groupBox4
		'
		Me.groupBox4.Location = New System.Drawing.Point(8, 248)
		Me.groupBox4.Name = "groupBox4"
		Me.groupBox4.Size = New System.Drawing.Size(272, 8)
		Me.groupBox4.TabIndex = 41
		Me.groupBox4.TabStop = False
		'
		'textBox15
		'
		Me.textBox15.Location = New System.Drawing.Point(8, 192)
		Me.textBox15.Multiline = True
		Me.textBox15.Name = "textBox15"
		Me.textBox15.Size = New System.Drawing.Size(272, 48)
		Me.textBox15.TabIndex = 5
		AddHandler Me.textBox15.Leave, AddressOf Me.TextBox15Leave
		'
		'comboBox11
		'
		Me.comboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.comboBox11.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
		Me.comboBox11.Location = New System.Drawing.Point(164, 168)
		Me.comboBox11.Name = "comboBox11"
		Me.comboBox11.Size = New System.Drawing.Size(116, 21)
		Me.comboBox11.TabIndex = 6
		AddHandler Me.comboBox11.SelectedIndexChanged, AddressOf Me.ComboBox11SelectedIndexChanged
		'
		'label29
		'
		Me.label29.Location = New System.Drawing.Point(8, 172)
		Me.label29.Name = "label29"
		Me.label29.Size = New System.Drawing.Size(120, 16)
		Me.label29.TabIndex = 33
		Me.label29.Text = "Heading 3"
		'
		'textBox16
		'
		Me.textBox16.Location = New System.Drawing.Point(8, 112)
		Me.textBox16.Multiline = True
		Me.textBox16.Name = "textBox16"
		Me.textBox16.Size = New System.Drawing.Size(272, 48)
		Me.textBox16.TabIndex = 3
		AddHandler Me.textBox16.Leave, AddressOf Me.TextBox16Leave
		'
		'comboBox10
		'
		Me.comboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.comboBox10.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
		Me.comboBox10.Location = New System.Drawing.Point(164, 88)
		Me.comboBox10.Name = "comboBox10"
		Me.comboBox10.Size = New System.Drawing.Size(116, 21)
		Me.comboBox10.TabIndex = 4
		AddHandler Me.comboBox10.SelectedIndexChanged, AddressOf Me.ComboBox10SelectedIndexChanged
		'
		'label30
		'
		Me.label30.Location = New System.Drawing.Point(8, 92)
		Me.label30.Name = "label30"
		Me.label30.Size = New System.Drawing.Size(120, 16)
		Me.label30.TabIndex = 30
		Me.label30.Text = "Heading 2"
		'
		'TextBox14
		'
		Me.TextBox14.Location = New System.Drawing.Point(8, 288)
		Me.TextBox14.Multiline = True
		Me.TextBox14.Name = "TextBox14"
		Me.TextBox14.Size = New System.Drawing.Size(272, 56)
		Me.TextBox14.TabIndex = 7
		AddHandler Me.TextBox14.Leave, AddressOf Me.TextBox14_Leave
		'
		'TextBox13
		'
		Me.TextBox13.Location = New System.Drawing.Point(8, 32)
		Me.TextBox13.Multiline = True
		Me.TextBox13.Name = "TextBox13"
		Me.TextBox13.Size = New System.Drawing.Size(272, 48)
		Me.TextBox13.TabIndex = 1
		AddHandler Me.TextBox13.Leave, AddressOf Me.TextBox13_Leave
		'
		'Label14
		'
		Me.Label14.Location = New System.Drawing.Point(8, 268)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(80, 16)
		Me.Label14.TabIndex = 28
		Me.Label14.Text = "Section End"
		'
		'ComboBox8
		'
		Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox8.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
		Me.ComboBox8.Location = New System.Drawing.Point(164, 8)
		Me.ComboBox8.Name = "ComboBox8"
		Me.ComboBox8.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox8.TabIndex = 2
		AddHandler Me.ComboBox8.SelectedIndexChanged, AddressOf Me.ComboBox8SelectedIndexChanged
		'
		'Label15
		'
		Me.Label15.Location = New System.Drawing.Point(8, 12)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(120, 16)
		Me.Label15.TabIndex = 24
		Me.Label15.Text = "Heading 1"
		'
		'ComboBox9
		'
		Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ComboBox9.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
		Me.ComboBox9.Location = New System.Drawing.Point(164, 264)
		Me.ComboBox9.Name = "ComboBox9"
		Me.ComboBox9.Size = New System.Drawing.Size(116, 21)
		Me.ComboBox9.TabIndex = 8
		AddHandler Me.ComboBox9.SelectedIndexChanged, AddressOf Me.ComboBox9SelectedIndexChanged
		'
		'panel1
		'
		Me.panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.panel1.Controls.Add(Me.PictureBox1)
		Me.panel1.Controls.Add(Me.Label4)
		Me.panel1.Location = New System.Drawing.Point(0, 0)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = New System.Drawing.Size(296, 40)
		Me.panel1.TabIndex = 31
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabPage1)
		Me.TabControl1.Controls.Add(Me.TabPage2)
		Me.TabControl1.Controls.Add(Me.TabPage6)
		Me.TabControl1.Controls.Add(Me.TabPage3)
		Me.TabControl1.Controls.Add(Me.TabPage5)
		Me.TabControl1.Controls.Add(Me.TabPage4)
		Me.TabControl1.HotTrack = True
		Me.TabControl1.Location = New System.Drawing.Point(0, 40)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(296, 376)
		Me.TabControl1.TabIndex = 30
		'
		'Form6
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(296, 456)
		Me.Controls.Add(Me.panel1)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Bold1)
		Me.Controls.Add(Me.Underline1)
		Me.Controls.Add(Me.Italic1)
		Me.Controls.Add(Me.Strike1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form6"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Style Editor"
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage4.ResumeLayout(False)
		Me.groupBox6.ResumeLayout(False)
		Me.groupBox6.PerformLayout()
		Me.groupBox5.ResumeLayout(False)
		Me.groupBox2.ResumeLayout(False)
		Me.groupBox2.PerformLayout()
		Me.TabPage5.ResumeLayout(False)
		Me.TabPage5.PerformLayout()
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage3.PerformLayout()
		Me.groupBox3.ResumeLayout(False)
		CType(Me.PageHeight, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PageWidth, System.ComponentModel.ISupportInitialize).EndInit()
		Me.groupBox1.ResumeLayout(False)
		CType(Me.MarginRight, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MarginTop, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage2.ResumeLayout(False)
		Me.TabPage2.PerformLayout()
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		Me.TabPage6.ResumeLayout(False)
		Me.TabPage6.PerformLayout()
		Me.panel1.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
End Class
