<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.panel1 = New System.Windows.Forms.Panel
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.textBox2 = New System.Windows.Forms.TextBox
        Me.textBox3 = New System.Windows.Forms.TextBox
        Me.textBox4 = New System.Windows.Forms.TextBox
        Me.label13 = New System.Windows.Forms.Label
        Me.label14 = New System.Windows.Forms.Label
        Me.label15 = New System.Windows.Forms.Label
        Me.label16 = New System.Windows.Forms.Label
        Me.button8 = New System.Windows.Forms.Button
        Me.checkBox1 = New System.Windows.Forms.CheckBox
        Me.Tab_Standards = New System.Windows.Forms.TabPage
        Me.groupBox7 = New System.Windows.Forms.GroupBox
        Me.UpdateCheckFrequency = New System.Windows.Forms.ComboBox
        Me.AutoUpdate = New System.Windows.Forms.CheckBox
        Me.Updates = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Standards_Summary = New System.Windows.Forms.CheckBox
        Me.Standards_Evidence = New System.Windows.Forms.CheckBox
        Me.Standards_PageNumber = New System.Windows.Forms.CheckBox
        Me.Standards_Flag = New System.Windows.Forms.CheckBox
        Me.Standards_Source_CredentialURL = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Credentials = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Authors = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Volume = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Publication = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Organization = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Date = New System.Windows.Forms.CheckBox
        Me.Standards_Source_URL = New System.Windows.Forms.CheckBox
        Me.Standards_Source_Name = New System.Windows.Forms.CheckBox
        Me.Standards_Category = New System.Windows.Forms.CheckBox
        Me.Standards_Impact = New System.Windows.Forms.CheckBox
        Me.Standards_Tag = New System.Windows.Forms.CheckBox
        Me.Standards_Source = New System.Windows.Forms.CheckBox
        Me.Tab_Storage = New System.Windows.Forms.TabPage
        Me.NetSyncGBox = New System.Windows.Forms.GroupBox
        Me.NetSyncPanel = New System.Windows.Forms.Panel
        Me.button9 = New System.Windows.Forms.Button
        Me.NetSync_Folder = New System.Windows.Forms.TextBox
        Me.label24 = New System.Windows.Forms.Label
        Me.Netsync_Host = New System.Windows.Forms.TextBox
        Me.NetSync_Password = New System.Windows.Forms.TextBox
        Me.label21 = New System.Windows.Forms.Label
        Me.NetSync_Username = New System.Windows.Forms.TextBox
        Me.label23 = New System.Windows.Forms.Label
        Me.label22 = New System.Windows.Forms.Label
        Me.NetSync = New System.Windows.Forms.CheckBox
        Me.groupBox6 = New System.Windows.Forms.GroupBox
        Me.label20 = New System.Windows.Forms.Label
        Me.label17 = New System.Windows.Forms.Label
        Me.Personal_Club = New System.Windows.Forms.TextBox
        Me.label19 = New System.Windows.Forms.Label
        Me.Personal_Name = New System.Windows.Forms.TextBox
        Me.Personal_Region = New System.Windows.Forms.TextBox
        Me.label18 = New System.Windows.Forms.Label
        Me.Tab_Interface = New System.Windows.Forms.TabPage
        Me.groupBox9 = New System.Windows.Forms.GroupBox
        Me.ToC_PageNums = New System.Windows.Forms.CheckBox
        Me.ToC_Dynamic = New System.Windows.Forms.CheckBox
        Me.ThemeName = New System.Windows.Forms.ComboBox
        Me.UseTheme = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ImpactVisible = New System.Windows.Forms.CheckBox
        Me.DoubleSpace = New System.Windows.Forms.CheckBox
        Me.TitleRetrieve = New System.Windows.Forms.CheckBox
        Me.Evidence_AutoExpand = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.UseCtrlIns = New System.Windows.Forms.CheckBox
        Me.EcoView = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.BG_Color2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.BG_Color1 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Tab_Style = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Style_CITE = New System.Windows.Forms.Label
        Me.Style_Description = New System.Windows.Forms.TextBox
        Me.Style_Version = New System.Windows.Forms.TextBox
        Me.Style_Copyright = New System.Windows.Forms.TextBox
        Me.Style_Author = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.StyleList = New System.Windows.Forms.ListBox
        Me.IncludeAccess = New System.Windows.Forms.CheckBox
        Me.StripCommas = New System.Windows.Forms.CheckBox
        Me.Tab_General = New System.Windows.Forms.TabPage
        Me.groupBox8 = New System.Windows.Forms.GroupBox
        Me.UseInfoBox = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.HomeFolder = New System.Windows.Forms.TextBox
        Me.Autosave = New System.Windows.Forms.CheckBox
        Me.WarnVersion = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.DefaultDateFmt = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.DateOrder = New System.Windows.Forms.ComboBox
        Me.label11 = New System.Windows.Forms.Label
        Me.BaseYear = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TopYear = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel1.SuspendLayout()
        Me.Tab_Standards.SuspendLayout()
        Me.groupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Tab_Storage.SuspendLayout()
        Me.NetSyncGBox.SuspendLayout()
        Me.NetSyncPanel.SuspendLayout()
        Me.groupBox6.SuspendLayout()
        Me.Tab_Interface.SuspendLayout()
        Me.groupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Tab_Style.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tab_General.SuspendLayout()
        Me.groupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.TopYear, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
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
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Options"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(272, 328)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "OK"
        '
        'Button3
        '
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(360, 328)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "Cancel"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.White
        '
        'panel1
        '
        Me.panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panel1.Controls.Add(Me.PictureBox1)
        Me.panel1.Controls.Add(Me.Label1)
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(448, 40)
        Me.panel1.TabIndex = 12
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(8, 112)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(256, 88)
        Me.textBox1.TabIndex = 7
        Me.textBox1.TabStop = False
        '
        'textBox2
        '
        Me.textBox2.Location = New System.Drawing.Point(64, 70)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.ReadOnly = True
        Me.textBox2.Size = New System.Drawing.Size(200, 20)
        Me.textBox2.TabIndex = 6
        Me.textBox2.TabStop = False
        '
        'textBox3
        '
        Me.textBox3.Location = New System.Drawing.Point(64, 46)
        Me.textBox3.Name = "textBox3"
        Me.textBox3.ReadOnly = True
        Me.textBox3.Size = New System.Drawing.Size(200, 20)
        Me.textBox3.TabIndex = 5
        Me.textBox3.TabStop = False
        '
        'textBox4
        '
        Me.textBox4.Location = New System.Drawing.Point(64, 22)
        Me.textBox4.Name = "textBox4"
        Me.textBox4.ReadOnly = True
        Me.textBox4.Size = New System.Drawing.Size(200, 20)
        Me.textBox4.TabIndex = 4
        Me.textBox4.TabStop = False
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(8, 96)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(64, 16)
        Me.label13.TabIndex = 3
        Me.label13.Text = "Description:"
        '
        'label14
        '
        Me.label14.Location = New System.Drawing.Point(8, 72)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(56, 16)
        Me.label14.TabIndex = 2
        Me.label14.Text = "Version:"
        '
        'label15
        '
        Me.label15.Location = New System.Drawing.Point(8, 48)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(56, 16)
        Me.label15.TabIndex = 1
        Me.label15.Text = "Copyright:"
        '
        'label16
        '
        Me.label16.Location = New System.Drawing.Point(8, 24)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(56, 16)
        Me.label16.TabIndex = 0
        Me.label16.Text = "Author:"
        '
        'button8
        '
        Me.button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button8.Location = New System.Drawing.Point(8, 328)
        Me.button8.Name = "button8"
        Me.button8.Size = New System.Drawing.Size(104, 24)
        Me.button8.TabIndex = 13
        Me.button8.Text = "Setup Wizard..."
        Me.button8.UseVisualStyleBackColor = True
        AddHandler Me.button8.Click, AddressOf Me.Button8Click
        '
        'checkBox1
        '
        Me.checkBox1.Location = New System.Drawing.Point(184, 16)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(208, 16)
        Me.checkBox1.TabIndex = 7
        Me.checkBox1.Text = "Include page numbers"
        Me.checkBox1.UseVisualStyleBackColor = True
        '
        'Tab_Standards
        '
        Me.Tab_Standards.Controls.Add(Me.groupBox7)
        Me.Tab_Standards.Controls.Add(Me.GroupBox1)
        Me.Tab_Standards.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Standards.Name = "Tab_Standards"
        Me.Tab_Standards.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Standards.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Standards.TabIndex = 4
        Me.Tab_Standards.Text = "Standards"
        Me.Tab_Standards.UseVisualStyleBackColor = True
        '
        'groupBox7
        '
        Me.groupBox7.Controls.Add(Me.UpdateCheckFrequency)
        Me.groupBox7.Controls.Add(Me.AutoUpdate)
        Me.groupBox7.Controls.Add(Me.Updates)
        Me.groupBox7.Location = New System.Drawing.Point(8, 176)
        Me.groupBox7.Name = "groupBox7"
        Me.groupBox7.Size = New System.Drawing.Size(424, 40)
        Me.groupBox7.TabIndex = 4
        Me.groupBox7.TabStop = False
        Me.groupBox7.Text = "Updates"
        '
        'UpdateCheckFrequency
        '
        Me.UpdateCheckFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UpdateCheckFrequency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UpdateCheckFrequency.FormattingEnabled = True
        Me.UpdateCheckFrequency.Items.AddRange(New Object() {"Always", "Daily", "Weekly"})
        Me.UpdateCheckFrequency.Location = New System.Drawing.Point(128, 13)
        Me.UpdateCheckFrequency.Name = "UpdateCheckFrequency"
        Me.UpdateCheckFrequency.Size = New System.Drawing.Size(136, 21)
        Me.UpdateCheckFrequency.Sorted = True
        Me.UpdateCheckFrequency.TabIndex = 20
        '
        'AutoUpdate
        '
        Me.AutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.AutoUpdate.Location = New System.Drawing.Point(280, 16)
        Me.AutoUpdate.Name = "AutoUpdate"
        Me.AutoUpdate.Size = New System.Drawing.Size(144, 16)
        Me.AutoUpdate.TabIndex = 7
        Me.AutoUpdate.Text = "Download automatically"
        Me.AutoUpdate.UseVisualStyleBackColor = False
        '
        'Updates
        '
        Me.Updates.BackColor = System.Drawing.Color.Transparent
        Me.Updates.Location = New System.Drawing.Point(8, 16)
        Me.Updates.Name = "Updates"
        Me.Updates.Size = New System.Drawing.Size(120, 16)
        Me.Updates.TabIndex = 6
        Me.Updates.Text = "Check for updates:"
        Me.Updates.UseVisualStyleBackColor = False
        AddHandler Me.Updates.CheckedChanged, AddressOf Me.UpdatesCheckedChanged
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Standards_Summary)
        Me.GroupBox1.Controls.Add(Me.Standards_Evidence)
        Me.GroupBox1.Controls.Add(Me.Standards_PageNumber)
        Me.GroupBox1.Controls.Add(Me.Standards_Flag)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_CredentialURL)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Credentials)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Authors)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Volume)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Publication)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Organization)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Date)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_URL)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Name)
        Me.GroupBox1.Controls.Add(Me.Standards_Category)
        Me.GroupBox1.Controls.Add(Me.Standards_Impact)
        Me.GroupBox1.Controls.Add(Me.Standards_Tag)
        Me.GroupBox1.Controls.Add(Me.Standards_Source)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 160)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Evidence Standards"
        '
        'Standards_Summary
        '
        Me.Standards_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Summary.Location = New System.Drawing.Point(136, 40)
        Me.Standards_Summary.Name = "Standards_Summary"
        Me.Standards_Summary.Size = New System.Drawing.Size(144, 16)
        Me.Standards_Summary.TabIndex = 6
        Me.Standards_Summary.Text = "Require summary"
        Me.Standards_Summary.UseVisualStyleBackColor = False
        '
        'Standards_Evidence
        '
        Me.Standards_Evidence.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Evidence.Location = New System.Drawing.Point(8, 64)
        Me.Standards_Evidence.Name = "Standards_Evidence"
        Me.Standards_Evidence.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Evidence.TabIndex = 2
        Me.Standards_Evidence.Text = "Require evidence"
        Me.Standards_Evidence.UseVisualStyleBackColor = False
        '
        'Standards_PageNumber
        '
        Me.Standards_PageNumber.BackColor = System.Drawing.Color.Transparent
        Me.Standards_PageNumber.Location = New System.Drawing.Point(136, 16)
        Me.Standards_PageNumber.Name = "Standards_PageNumber"
        Me.Standards_PageNumber.Size = New System.Drawing.Size(144, 16)
        Me.Standards_PageNumber.TabIndex = 5
        Me.Standards_PageNumber.Text = "Require page number"
        Me.Standards_PageNumber.UseVisualStyleBackColor = False
        '
        'Standards_Flag
        '
        Me.Standards_Flag.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Flag.Enabled = False
        Me.Standards_Flag.Location = New System.Drawing.Point(8, 136)
        Me.Standards_Flag.Name = "Standards_Flag"
        Me.Standards_Flag.Size = New System.Drawing.Size(272, 16)
        Me.Standards_Flag.TabIndex = 16
        Me.Standards_Flag.Text = "Allow violations, but flag the evidence"
        Me.Standards_Flag.UseVisualStyleBackColor = False
        '
        'Standards_Source_CredentialURL
        '
        Me.Standards_Source_CredentialURL.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_CredentialURL.Location = New System.Drawing.Point(280, 136)
        Me.Standards_Source_CredentialURL.Name = "Standards_Source_CredentialURL"
        Me.Standards_Source_CredentialURL.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_CredentialURL.TabIndex = 15
        Me.Standards_Source_CredentialURL.Text = "Require credentials URL"
        Me.Standards_Source_CredentialURL.UseVisualStyleBackColor = False
        '
        'Standards_Source_Credentials
        '
        Me.Standards_Source_Credentials.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Credentials.Location = New System.Drawing.Point(280, 112)
        Me.Standards_Source_Credentials.Name = "Standards_Source_Credentials"
        Me.Standards_Source_Credentials.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_Credentials.TabIndex = 14
        Me.Standards_Source_Credentials.Text = "Require credentials"
        Me.Standards_Source_Credentials.UseVisualStyleBackColor = False
        '
        'Standards_Source_Authors
        '
        Me.Standards_Source_Authors.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Authors.Location = New System.Drawing.Point(280, 88)
        Me.Standards_Source_Authors.Name = "Standards_Source_Authors"
        Me.Standards_Source_Authors.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_Authors.TabIndex = 13
        Me.Standards_Source_Authors.Text = "Require authors"
        Me.Standards_Source_Authors.UseVisualStyleBackColor = False
        '
        'Standards_Source_Volume
        '
        Me.Standards_Source_Volume.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Volume.Location = New System.Drawing.Point(280, 64)
        Me.Standards_Source_Volume.Name = "Standards_Source_Volume"
        Me.Standards_Source_Volume.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_Volume.TabIndex = 12
        Me.Standards_Source_Volume.Text = "Require volume/issue"
        Me.Standards_Source_Volume.UseVisualStyleBackColor = False
        '
        'Standards_Source_Publication
        '
        Me.Standards_Source_Publication.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Publication.Location = New System.Drawing.Point(280, 40)
        Me.Standards_Source_Publication.Name = "Standards_Source_Publication"
        Me.Standards_Source_Publication.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_Publication.TabIndex = 11
        Me.Standards_Source_Publication.Text = "Require publication"
        Me.Standards_Source_Publication.UseVisualStyleBackColor = False
        '
        'Standards_Source_Organization
        '
        Me.Standards_Source_Organization.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Organization.Location = New System.Drawing.Point(280, 16)
        Me.Standards_Source_Organization.Name = "Standards_Source_Organization"
        Me.Standards_Source_Organization.Size = New System.Drawing.Size(152, 16)
        Me.Standards_Source_Organization.TabIndex = 10
        Me.Standards_Source_Organization.Text = "Require organization"
        Me.Standards_Source_Organization.UseVisualStyleBackColor = False
        '
        'Standards_Source_Date
        '
        Me.Standards_Source_Date.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Date.Location = New System.Drawing.Point(136, 112)
        Me.Standards_Source_Date.Name = "Standards_Source_Date"
        Me.Standards_Source_Date.Size = New System.Drawing.Size(144, 16)
        Me.Standards_Source_Date.TabIndex = 9
        Me.Standards_Source_Date.Text = "Require source date"
        Me.Standards_Source_Date.UseVisualStyleBackColor = False
        '
        'Standards_Source_URL
        '
        Me.Standards_Source_URL.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_URL.Location = New System.Drawing.Point(136, 88)
        Me.Standards_Source_URL.Name = "Standards_Source_URL"
        Me.Standards_Source_URL.Size = New System.Drawing.Size(144, 16)
        Me.Standards_Source_URL.TabIndex = 8
        Me.Standards_Source_URL.Text = "Require source URL"
        Me.Standards_Source_URL.UseVisualStyleBackColor = False
        '
        'Standards_Source_Name
        '
        Me.Standards_Source_Name.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source_Name.Location = New System.Drawing.Point(136, 64)
        Me.Standards_Source_Name.Name = "Standards_Source_Name"
        Me.Standards_Source_Name.Size = New System.Drawing.Size(144, 16)
        Me.Standards_Source_Name.TabIndex = 7
        Me.Standards_Source_Name.Text = "Require source name"
        Me.Standards_Source_Name.UseVisualStyleBackColor = False
        '
        'Standards_Category
        '
        Me.Standards_Category.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Category.Location = New System.Drawing.Point(8, 112)
        Me.Standards_Category.Name = "Standards_Category"
        Me.Standards_Category.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Category.TabIndex = 4
        Me.Standards_Category.Text = "Require category"
        Me.Standards_Category.UseVisualStyleBackColor = False
        '
        'Standards_Impact
        '
        Me.Standards_Impact.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Impact.Location = New System.Drawing.Point(8, 88)
        Me.Standards_Impact.Name = "Standards_Impact"
        Me.Standards_Impact.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Impact.TabIndex = 3
        Me.Standards_Impact.Text = "Require impact"
        Me.Standards_Impact.UseVisualStyleBackColor = False
        '
        'Standards_Tag
        '
        Me.Standards_Tag.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Tag.Location = New System.Drawing.Point(8, 40)
        Me.Standards_Tag.Name = "Standards_Tag"
        Me.Standards_Tag.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Tag.TabIndex = 1
        Me.Standards_Tag.Text = "Require tag"
        Me.Standards_Tag.UseVisualStyleBackColor = False
        '
        'Standards_Source
        '
        Me.Standards_Source.BackColor = System.Drawing.Color.Transparent
        Me.Standards_Source.Location = New System.Drawing.Point(8, 16)
        Me.Standards_Source.Name = "Standards_Source"
        Me.Standards_Source.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Source.TabIndex = 0
        Me.Standards_Source.Text = "Require source"
        Me.Standards_Source.UseVisualStyleBackColor = False
        '
        'Tab_Storage
        '
        Me.Tab_Storage.Controls.Add(Me.NetSyncGBox)
        Me.Tab_Storage.Controls.Add(Me.groupBox6)
        Me.Tab_Storage.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Storage.Name = "Tab_Storage"
        Me.Tab_Storage.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Storage.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Storage.TabIndex = 3
        Me.Tab_Storage.Text = "Storage"
        Me.Tab_Storage.UseVisualStyleBackColor = True
        '
        'NetSyncGBox
        '
        Me.NetSyncGBox.Controls.Add(Me.NetSyncPanel)
        Me.NetSyncGBox.Controls.Add(Me.NetSync)
        Me.NetSyncGBox.Location = New System.Drawing.Point(8, 112)
        Me.NetSyncGBox.Name = "NetSyncGBox"
        Me.NetSyncGBox.Size = New System.Drawing.Size(424, 128)
        Me.NetSyncGBox.TabIndex = 20
        Me.NetSyncGBox.TabStop = False
        Me.NetSyncGBox.Text = "Internet Database"
        '
        'NetSyncPanel
        '
        Me.NetSyncPanel.Controls.Add(Me.button9)
        Me.NetSyncPanel.Controls.Add(Me.NetSync_Folder)
        Me.NetSyncPanel.Controls.Add(Me.label24)
        Me.NetSyncPanel.Controls.Add(Me.Netsync_Host)
        Me.NetSyncPanel.Controls.Add(Me.NetSync_Password)
        Me.NetSyncPanel.Controls.Add(Me.label21)
        Me.NetSyncPanel.Controls.Add(Me.NetSync_Username)
        Me.NetSyncPanel.Controls.Add(Me.label23)
        Me.NetSyncPanel.Controls.Add(Me.label22)
        Me.NetSyncPanel.Enabled = False
        Me.NetSyncPanel.Location = New System.Drawing.Point(8, 40)
        Me.NetSyncPanel.Name = "NetSyncPanel"
        Me.NetSyncPanel.Size = New System.Drawing.Size(408, 80)
        Me.NetSyncPanel.TabIndex = 20
        '
        'button9
        '
        Me.button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button9.Location = New System.Drawing.Point(336, 54)
        Me.button9.Name = "button9"
        Me.button9.Size = New System.Drawing.Size(72, 24)
        Me.button9.TabIndex = 8
        Me.button9.Text = "Browse..."
        AddHandler Me.button9.Click, AddressOf Me.Button9Click
        '
        'NetSync_Folder
        '
        Me.NetSync_Folder.Location = New System.Drawing.Point(112, 56)
        Me.NetSync_Folder.Name = "NetSync_Folder"
        Me.NetSync_Folder.Size = New System.Drawing.Size(216, 20)
        Me.NetSync_Folder.TabIndex = 7
        Me.NetSync_Folder.Text = "(base)"
        '
        'label24
        '
        Me.label24.Location = New System.Drawing.Point(0, 58)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(112, 16)
        Me.label24.TabIndex = 6
        Me.label24.Text = "Syncronized Folder:"
        '
        'Netsync_Host
        '
        Me.Netsync_Host.Location = New System.Drawing.Point(72, 0)
        Me.Netsync_Host.Name = "Netsync_Host"
        Me.Netsync_Host.Size = New System.Drawing.Size(336, 20)
        Me.Netsync_Host.TabIndex = 1
        '
        'NetSync_Password
        '
        Me.NetSync_Password.Location = New System.Drawing.Point(280, 28)
        Me.NetSync_Password.Name = "NetSync_Password"
        Me.NetSync_Password.Size = New System.Drawing.Size(128, 20)
        Me.NetSync_Password.TabIndex = 5
        '
        'label21
        '
        Me.label21.Location = New System.Drawing.Point(0, 2)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(64, 16)
        Me.label21.TabIndex = 0
        Me.label21.Text = "Host URL:"
        '
        'NetSync_Username
        '
        Me.NetSync_Username.Location = New System.Drawing.Point(72, 28)
        Me.NetSync_Username.Name = "NetSync_Username"
        Me.NetSync_Username.Size = New System.Drawing.Size(120, 20)
        Me.NetSync_Username.TabIndex = 3
        '
        'label23
        '
        Me.label23.Location = New System.Drawing.Point(208, 30)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(64, 16)
        Me.label23.TabIndex = 4
        Me.label23.Text = "Password:"
        '
        'label22
        '
        Me.label22.Location = New System.Drawing.Point(0, 30)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(64, 16)
        Me.label22.TabIndex = 2
        Me.label22.Text = "Username:"
        '
        'NetSync
        '
        Me.NetSync.Location = New System.Drawing.Point(8, 16)
        Me.NetSync.Name = "NetSync"
        Me.NetSync.Size = New System.Drawing.Size(408, 16)
        Me.NetSync.TabIndex = 19
        Me.NetSync.Text = "Enable synchronizing to an online brief database"
        Me.NetSync.UseVisualStyleBackColor = True
        AddHandler Me.NetSync.CheckedChanged, AddressOf Me.NetSyncCheckedChanged
        '
        'groupBox6
        '
        Me.groupBox6.Controls.Add(Me.label20)
        Me.groupBox6.Controls.Add(Me.label17)
        Me.groupBox6.Controls.Add(Me.Personal_Club)
        Me.groupBox6.Controls.Add(Me.label19)
        Me.groupBox6.Controls.Add(Me.Personal_Name)
        Me.groupBox6.Controls.Add(Me.Personal_Region)
        Me.groupBox6.Controls.Add(Me.label18)
        Me.groupBox6.Location = New System.Drawing.Point(8, 8)
        Me.groupBox6.Name = "groupBox6"
        Me.groupBox6.Size = New System.Drawing.Size(424, 96)
        Me.groupBox6.TabIndex = 18
        Me.groupBox6.TabStop = False
        Me.groupBox6.Text = "Personal Information"
        '
        'label20
        '
        Me.label20.BackColor = System.Drawing.Color.Transparent
        Me.label20.Location = New System.Drawing.Point(8, 18)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(408, 16)
        Me.label20.TabIndex = 18
        Me.label20.Text = "Use the following personal information when saving briefs:"
        '
        'label17
        '
        Me.label17.BackColor = System.Drawing.Color.Transparent
        Me.label17.Location = New System.Drawing.Point(8, 42)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(48, 16)
        Me.label17.TabIndex = 12
        Me.label17.Text = "Name:"
        '
        'Personal_Club
        '
        Me.Personal_Club.Location = New System.Drawing.Point(80, 68)
        Me.Personal_Club.Name = "Personal_Club"
        Me.Personal_Club.Size = New System.Drawing.Size(152, 20)
        Me.Personal_Club.TabIndex = 14
        '
        'label19
        '
        Me.label19.BackColor = System.Drawing.Color.Transparent
        Me.label19.Location = New System.Drawing.Point(8, 70)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(64, 16)
        Me.label19.TabIndex = 16
        Me.label19.Text = "Club name:"
        '
        'Personal_Name
        '
        Me.Personal_Name.Location = New System.Drawing.Point(80, 40)
        Me.Personal_Name.Name = "Personal_Name"
        Me.Personal_Name.Size = New System.Drawing.Size(152, 20)
        Me.Personal_Name.TabIndex = 13
        '
        'Personal_Region
        '
        Me.Personal_Region.Location = New System.Drawing.Point(304, 40)
        Me.Personal_Region.Name = "Personal_Region"
        Me.Personal_Region.Size = New System.Drawing.Size(112, 20)
        Me.Personal_Region.TabIndex = 15
        '
        'label18
        '
        Me.label18.BackColor = System.Drawing.Color.Transparent
        Me.label18.Location = New System.Drawing.Point(248, 42)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(48, 16)
        Me.label18.TabIndex = 14
        Me.label18.Text = "Region:"
        '
        'Tab_Interface
        '
        Me.Tab_Interface.Controls.Add(Me.groupBox9)
        Me.Tab_Interface.Controls.Add(Me.ThemeName)
        Me.Tab_Interface.Controls.Add(Me.UseTheme)
        Me.Tab_Interface.Controls.Add(Me.GroupBox4)
        Me.Tab_Interface.Controls.Add(Me.GroupBox3)
        Me.Tab_Interface.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Interface.Name = "Tab_Interface"
        Me.Tab_Interface.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Interface.TabIndex = 2
        Me.Tab_Interface.Text = "Interface"
        Me.Tab_Interface.UseVisualStyleBackColor = True
        '
        'groupBox9
        '
        Me.groupBox9.Controls.Add(Me.ToC_PageNums)
        Me.groupBox9.Controls.Add(Me.ToC_Dynamic)
        Me.groupBox9.Location = New System.Drawing.Point(8, 176)
        Me.groupBox9.Name = "groupBox9"
        Me.groupBox9.Size = New System.Drawing.Size(424, 40)
        Me.groupBox9.TabIndex = 16
        Me.groupBox9.TabStop = False
        Me.groupBox9.Text = "Tables of Contents"
        '
        'ToC_PageNums
        '
        Me.ToC_PageNums.Location = New System.Drawing.Point(184, 16)
        Me.ToC_PageNums.Name = "ToC_PageNums"
        Me.ToC_PageNums.Size = New System.Drawing.Size(208, 16)
        Me.ToC_PageNums.TabIndex = 7
        Me.ToC_PageNums.Text = "Include page numbers"
        Me.ToC_PageNums.UseVisualStyleBackColor = True
        '
        'ToC_Dynamic
        '
        Me.ToC_Dynamic.BackColor = System.Drawing.Color.Transparent
        Me.ToC_Dynamic.Location = New System.Drawing.Point(8, 16)
        Me.ToC_Dynamic.Name = "ToC_Dynamic"
        Me.ToC_Dynamic.Size = New System.Drawing.Size(152, 16)
        Me.ToC_Dynamic.TabIndex = 6
        Me.ToC_Dynamic.Text = "Dynamic"
        Me.ToC_Dynamic.UseVisualStyleBackColor = False
        '
        'ThemeName
        '
        Me.ThemeName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThemeName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ThemeName.FormattingEnabled = True
        Me.ThemeName.Location = New System.Drawing.Point(240, 226)
        Me.ThemeName.Name = "ThemeName"
        Me.ThemeName.Size = New System.Drawing.Size(192, 21)
        Me.ThemeName.Sorted = True
        Me.ThemeName.TabIndex = 19
        '
        'UseTheme
        '
        Me.UseTheme.BackColor = System.Drawing.Color.Transparent
        Me.UseTheme.Location = New System.Drawing.Point(8, 228)
        Me.UseTheme.Name = "UseTheme"
        Me.UseTheme.Size = New System.Drawing.Size(224, 16)
        Me.UseTheme.TabIndex = 18
        Me.UseTheme.Text = "Use a graphic theme for header bars:"
        Me.UseTheme.UseVisualStyleBackColor = False
        AddHandler Me.UseTheme.CheckedChanged, AddressOf Me.UseThemeCheckedChanged
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ImpactVisible)
        Me.GroupBox4.Controls.Add(Me.DoubleSpace)
        Me.GroupBox4.Controls.Add(Me.TitleRetrieve)
        Me.GroupBox4.Controls.Add(Me.Evidence_AutoExpand)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 62)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Evidence Editor"
        '
        'ImpactVisible
        '
        Me.ImpactVisible.BackColor = System.Drawing.Color.Transparent
        Me.ImpactVisible.Location = New System.Drawing.Point(200, 38)
        Me.ImpactVisible.Name = "ImpactVisible"
        Me.ImpactVisible.Size = New System.Drawing.Size(200, 16)
        Me.ImpactVisible.TabIndex = 9
        Me.ImpactVisible.Text = "Always show Impact field"
        Me.ImpactVisible.UseVisualStyleBackColor = False
        '
        'DoubleSpace
        '
        Me.DoubleSpace.BackColor = System.Drawing.Color.Transparent
        Me.DoubleSpace.Location = New System.Drawing.Point(200, 16)
        Me.DoubleSpace.Name = "DoubleSpace"
        Me.DoubleSpace.Size = New System.Drawing.Size(224, 16)
        Me.DoubleSpace.TabIndex = 8
        Me.DoubleSpace.Text = "Cut double spaces on Remove Breaks"
        Me.DoubleSpace.UseVisualStyleBackColor = False
        '
        'TitleRetrieve
        '
        Me.TitleRetrieve.BackColor = System.Drawing.Color.Transparent
        Me.TitleRetrieve.Location = New System.Drawing.Point(8, 38)
        Me.TitleRetrieve.Name = "TitleRetrieve"
        Me.TitleRetrieve.Size = New System.Drawing.Size(200, 16)
        Me.TitleRetrieve.TabIndex = 7
        Me.TitleRetrieve.Text = "Always get titles automatically"
        Me.TitleRetrieve.UseVisualStyleBackColor = False
        '
        'Evidence_AutoExpand
        '
        Me.Evidence_AutoExpand.BackColor = System.Drawing.Color.Transparent
        Me.Evidence_AutoExpand.Location = New System.Drawing.Point(8, 16)
        Me.Evidence_AutoExpand.Name = "Evidence_AutoExpand"
        Me.Evidence_AutoExpand.Size = New System.Drawing.Size(208, 16)
        Me.Evidence_AutoExpand.TabIndex = 6
        Me.Evidence_AutoExpand.Text = "Expand extras panel by default"
        Me.Evidence_AutoExpand.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.UseCtrlIns)
        Me.GroupBox3.Controls.Add(Me.EcoView)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.BG_Color2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.BG_Color1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 88)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Evidence Chart"
        '
        'UseCtrlIns
        '
        Me.UseCtrlIns.BackColor = System.Drawing.Color.Transparent
        Me.UseCtrlIns.Location = New System.Drawing.Point(8, 64)
        Me.UseCtrlIns.Name = "UseCtrlIns"
        Me.UseCtrlIns.Size = New System.Drawing.Size(408, 18)
        Me.UseCtrlIns.TabIndex = 21
        Me.UseCtrlIns.Text = "Use Ctrl+Insert and Shift+Insert for evidence copy/paste"
        Me.UseCtrlIns.UseVisualStyleBackColor = False
        '
        'EcoView
        '
        Me.EcoView.BackColor = System.Drawing.Color.Transparent
        Me.EcoView.Location = New System.Drawing.Point(8, 42)
        Me.EcoView.Name = "EcoView"
        Me.EcoView.Size = New System.Drawing.Size(280, 20)
        Me.EcoView.TabIndex = 20
        Me.EcoView.Text = "Use eco-view instead of classic grid view"
        Me.EcoView.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(352, 16)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(64, 24)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Change"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'BG_Color2
        '
        Me.BG_Color2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BG_Color2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BG_Color2.Location = New System.Drawing.Point(288, 16)
        Me.BG_Color2.Name = "BG_Color2"
        Me.BG_Color2.Size = New System.Drawing.Size(56, 24)
        Me.BG_Color2.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(216, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Row color 2:"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(144, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 24)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "Change"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'BG_Color1
        '
        Me.BG_Color1.BackColor = System.Drawing.Color.White
        Me.BG_Color1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BG_Color1.Location = New System.Drawing.Point(80, 16)
        Me.BG_Color1.Name = "BG_Color1"
        Me.BG_Color1.Size = New System.Drawing.Size(56, 24)
        Me.BG_Color1.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Row color 1:"
        '
        'Tab_Style
        '
        Me.Tab_Style.Controls.Add(Me.Button5)
        Me.Tab_Style.Controls.Add(Me.Button4)
        Me.Tab_Style.Controls.Add(Me.GroupBox2)
        Me.Tab_Style.Controls.Add(Me.StyleList)
        Me.Tab_Style.Controls.Add(Me.IncludeAccess)
        Me.Tab_Style.Controls.Add(Me.StripCommas)
        Me.Tab_Style.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Style.Name = "Tab_Style"
        Me.Tab_Style.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Style.TabIndex = 1
        Me.Tab_Style.Text = "Style"
        Me.Tab_Style.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(264, 224)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "New Style..."
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(352, 224)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Edit Style..."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Style_CITE)
        Me.GroupBox2.Controls.Add(Me.Style_Description)
        Me.GroupBox2.Controls.Add(Me.Style_Version)
        Me.GroupBox2.Controls.Add(Me.Style_Copyright)
        Me.GroupBox2.Controls.Add(Me.Style_Author)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(160, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 208)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Style Details"
        '
        'Style_CITE
        '
        Me.Style_CITE.BackColor = System.Drawing.SystemColors.Control
        Me.Style_CITE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Style_CITE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Style_CITE.ForeColor = System.Drawing.Color.ForestGreen
        Me.Style_CITE.Location = New System.Drawing.Point(147, 72)
        Me.Style_CITE.Name = "Style_CITE"
        Me.Style_CITE.Size = New System.Drawing.Size(115, 16)
        Me.Style_CITE.TabIndex = 8
        Me.Style_CITE.Text = "CITE-compliant"
        Me.Style_CITE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Style_Description
        '
        Me.Style_Description.Location = New System.Drawing.Point(8, 112)
        Me.Style_Description.Multiline = True
        Me.Style_Description.Name = "Style_Description"
        Me.Style_Description.ReadOnly = True
        Me.Style_Description.Size = New System.Drawing.Size(256, 88)
        Me.Style_Description.TabIndex = 7
        Me.Style_Description.TabStop = False
        '
        'Style_Version
        '
        Me.Style_Version.Location = New System.Drawing.Point(64, 70)
        Me.Style_Version.Name = "Style_Version"
        Me.Style_Version.ReadOnly = True
        Me.Style_Version.Size = New System.Drawing.Size(200, 20)
        Me.Style_Version.TabIndex = 6
        Me.Style_Version.TabStop = False
        '
        'Style_Copyright
        '
        Me.Style_Copyright.Location = New System.Drawing.Point(64, 46)
        Me.Style_Copyright.Name = "Style_Copyright"
        Me.Style_Copyright.ReadOnly = True
        Me.Style_Copyright.Size = New System.Drawing.Size(200, 20)
        Me.Style_Copyright.TabIndex = 5
        Me.Style_Copyright.TabStop = False
        '
        'Style_Author
        '
        Me.Style_Author.Location = New System.Drawing.Point(64, 22)
        Me.Style_Author.Name = "Style_Author"
        Me.Style_Author.ReadOnly = True
        Me.Style_Author.Size = New System.Drawing.Size(200, 20)
        Me.Style_Author.TabIndex = 4
        Me.Style_Author.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Description:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Version:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Copyright:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Author:"
        '
        'StyleList
        '
        Me.StyleList.Location = New System.Drawing.Point(8, 14)
        Me.StyleList.Name = "StyleList"
        Me.StyleList.Size = New System.Drawing.Size(144, 199)
        Me.StyleList.TabIndex = 0
        '
        'IncludeAccess
        '
        Me.IncludeAccess.BackColor = System.Drawing.Color.Transparent
        Me.IncludeAccess.Location = New System.Drawing.Point(132, 223)
        Me.IncludeAccess.Name = "IncludeAccess"
        Me.IncludeAccess.Size = New System.Drawing.Size(140, 27)
        Me.IncludeAccess.TabIndex = 20
        Me.IncludeAccess.Text = "Include access dates"
        Me.IncludeAccess.UseVisualStyleBackColor = False
        '
        'StripCommas
        '
        Me.StripCommas.BackColor = System.Drawing.Color.Transparent
        Me.StripCommas.Location = New System.Drawing.Point(8, 223)
        Me.StripCommas.Name = "StripCommas"
        Me.StripCommas.Size = New System.Drawing.Size(128, 27)
        Me.StripCommas.TabIndex = 19
        Me.StripCommas.Text = "Strip extra commas"
        Me.StripCommas.UseVisualStyleBackColor = False
        '
        'Tab_General
        '
        Me.Tab_General.BackColor = System.Drawing.Color.Transparent
        Me.Tab_General.Controls.Add(Me.groupBox8)
        Me.Tab_General.Controls.Add(Me.WarnVersion)
        Me.Tab_General.Controls.Add(Me.GroupBox5)
        Me.Tab_General.Location = New System.Drawing.Point(4, 22)
        Me.Tab_General.Name = "Tab_General"
        Me.Tab_General.Size = New System.Drawing.Size(440, 254)
        Me.Tab_General.TabIndex = 0
        Me.Tab_General.Text = "General"
        Me.Tab_General.UseVisualStyleBackColor = True
        '
        'groupBox8
        '
        Me.groupBox8.Controls.Add(Me.UseInfoBox)
        Me.groupBox8.Controls.Add(Me.Button2)
        Me.groupBox8.Controls.Add(Me.Label2)
        Me.groupBox8.Controls.Add(Me.HomeFolder)
        Me.groupBox8.Controls.Add(Me.Autosave)
        Me.groupBox8.Location = New System.Drawing.Point(8, 8)
        Me.groupBox8.Name = "groupBox8"
        Me.groupBox8.Size = New System.Drawing.Size(424, 96)
        Me.groupBox8.TabIndex = 1
        Me.groupBox8.TabStop = False
        Me.groupBox8.Text = "Brief Tree"
        '
        'UseInfoBox
        '
        Me.UseInfoBox.BackColor = System.Drawing.Color.Transparent
        Me.UseInfoBox.Location = New System.Drawing.Point(8, 68)
        Me.UseInfoBox.Name = "UseInfoBox"
        Me.UseInfoBox.Size = New System.Drawing.Size(408, 20)
        Me.UseInfoBox.TabIndex = 5
        Me.UseInfoBox.Text = "Display brief information preview in info box instead of statusbar"
        Me.UseInfoBox.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(344, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Browse..."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Base folder:"
        '
        'HomeFolder
        '
        Me.HomeFolder.Location = New System.Drawing.Point(80, 18)
        Me.HomeFolder.Name = "HomeFolder"
        Me.HomeFolder.Size = New System.Drawing.Size(256, 20)
        Me.HomeFolder.TabIndex = 1
        Me.HomeFolder.Text = "(unset)"
        '
        'Autosave
        '
        Me.Autosave.BackColor = System.Drawing.Color.Transparent
        Me.Autosave.Location = New System.Drawing.Point(8, 44)
        Me.Autosave.Name = "Autosave"
        Me.Autosave.Size = New System.Drawing.Size(408, 18)
        Me.Autosave.TabIndex = 4
        Me.Autosave.Text = "Autosave current file when opening a file with the Brief Tree"
        Me.Autosave.UseVisualStyleBackColor = False
        '
        'WarnVersion
        '
        Me.WarnVersion.BackColor = System.Drawing.Color.Transparent
        Me.WarnVersion.Location = New System.Drawing.Point(8, 224)
        Me.WarnVersion.Name = "WarnVersion"
        Me.WarnVersion.Size = New System.Drawing.Size(424, 24)
        Me.WarnVersion.TabIndex = 3
        Me.WarnVersion.Text = "Warn about version differences when opening files"
        Me.WarnVersion.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.DefaultDateFmt)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.DateOrder)
        Me.GroupBox5.Controls.Add(Me.label11)
        Me.GroupBox5.Controls.Add(Me.BaseYear)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.TopYear)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(424, 104)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Date Parser"
        '
        'DefaultDateFmt
        '
        Me.DefaultDateFmt.Location = New System.Drawing.Point(232, 72)
        Me.DefaultDateFmt.Name = "DefaultDateFmt"
        Me.DefaultDateFmt.Size = New System.Drawing.Size(184, 20)
        Me.DefaultDateFmt.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(8, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Default date formatting where unspecified:"
        '
        'DateOrder
        '
        Me.DateOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateOrder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DateOrder.FormattingEnabled = True
        Me.DateOrder.Items.AddRange(New Object() {"Month, Day, Year                                                                MDY", "Day, Month, Year                                                                DMY", "Year, Month, Day                                                                YMD"})
        Me.DateOrder.Location = New System.Drawing.Point(232, 40)
        Me.DateOrder.Name = "DateOrder"
        Me.DateOrder.Size = New System.Drawing.Size(184, 21)
        Me.DateOrder.TabIndex = 10
        '
        'label11
        '
        Me.label11.BackColor = System.Drawing.Color.Transparent
        Me.label11.Location = New System.Drawing.Point(232, 20)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(184, 16)
        Me.label11.TabIndex = 9
        Me.label11.Text = "Where unknown, use the order..."
        '
        'BaseYear
        '
        Me.BaseYear.Location = New System.Drawing.Point(8, 40)
        Me.BaseYear.Name = "BaseYear"
        Me.BaseYear.ReadOnly = True
        Me.BaseYear.Size = New System.Drawing.Size(88, 20)
        Me.BaseYear.TabIndex = 8
        Me.BaseYear.TabStop = False
        Me.BaseYear.Text = "1930"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(104, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "to"
        '
        'TopYear
        '
        Me.TopYear.Location = New System.Drawing.Point(128, 40)
        Me.TopYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TopYear.Name = "TopYear"
        Me.TopYear.Size = New System.Drawing.Size(88, 20)
        Me.TopYear.TabIndex = 7
        Me.TopYear.Value = New Decimal(New Integer() {2029, 0, 0, 0})
        AddHandler Me.TopYear.ValueChanged, AddressOf Me.TopYearValueChanged
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(8, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Interpret two-digit years as from..."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_General)
        Me.TabControl1.Controls.Add(Me.Tab_Style)
        Me.TabControl1.Controls.Add(Me.Tab_Interface)
        Me.TabControl1.Controls.Add(Me.Tab_Storage)
        Me.TabControl1.Controls.Add(Me.Tab_Standards)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(448, 280)
        Me.TabControl1.TabIndex = 9
        '
        'Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 359)
        Me.Controls.Add(Me.button8)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel1.ResumeLayout(False)
        Me.Tab_Standards.ResumeLayout(False)
        Me.groupBox7.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Tab_Storage.ResumeLayout(False)
        Me.NetSyncGBox.ResumeLayout(False)
        Me.NetSyncPanel.ResumeLayout(False)
        Me.NetSyncPanel.PerformLayout()
        Me.groupBox6.ResumeLayout(False)
        Me.groupBox6.PerformLayout()
        Me.Tab_Interface.ResumeLayout(False)
        Me.groupBox9.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Tab_Style.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tab_General.ResumeLayout(False)
        Me.groupBox8.ResumeLayout(False)
        Me.groupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.TopYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Tab_General As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Style As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Interface As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HomeFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Standards_Source As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Tag As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Impact As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Category As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_URL As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Name As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Organization As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Date As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Publication As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Credentials As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Authors As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Flag As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Style_Author As System.Windows.Forms.TextBox
    Friend WithEvents Style_Copyright As System.Windows.Forms.TextBox
    Friend WithEvents Style_Version As System.Windows.Forms.TextBox
    Friend WithEvents Style_Description As System.Windows.Forms.TextBox
    Friend WithEvents StyleList As System.Windows.Forms.ListBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend Style_CITE As System.Windows.Forms.Label
    Friend ImpactVisible As System.Windows.Forms.CheckBox
    Friend DoubleSpace As System.Windows.Forms.CheckBox
    Friend UpdateCheckFrequency As System.Windows.Forms.ComboBox
    Friend Updates As System.Windows.Forms.CheckBox
    Friend AutoUpdate As System.Windows.Forms.CheckBox
    Private groupBox7 As System.Windows.Forms.GroupBox
    Friend TitleRetrieve As System.Windows.Forms.CheckBox
    Friend IncludeAccess As System.Windows.Forms.CheckBox
    Friend EcoView As System.Windows.Forms.CheckBox
    Friend StripCommas As System.Windows.Forms.CheckBox
    Friend ToC_Dynamic As System.Windows.Forms.CheckBox
    Friend ToC_PageNums As System.Windows.Forms.CheckBox
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private groupBox9 As System.Windows.Forms.GroupBox
    Friend button9 As System.Windows.Forms.Button
    Friend NetSync_Folder As System.Windows.Forms.TextBox
    Private label24 As System.Windows.Forms.Label
    Friend NetSyncPanel As System.Windows.Forms.Panel
    Private Tab_Storage As System.Windows.Forms.TabPage
    Private label22 As System.Windows.Forms.Label
    Friend NetSync_Username As System.Windows.Forms.TextBox
    Private label23 As System.Windows.Forms.Label
    Friend NetSync_Password As System.Windows.Forms.TextBox
    Private NetSyncGBox As System.Windows.Forms.GroupBox
    Friend NetSync As System.Windows.Forms.CheckBox
    Private label21 As System.Windows.Forms.Label
    Friend Netsync_Host As System.Windows.Forms.TextBox
    Private button8 As System.Windows.Forms.Button
    Friend UseInfoBox As System.Windows.Forms.CheckBox
    Private groupBox8 As System.Windows.Forms.GroupBox
    Private Tab_Standards As System.Windows.Forms.TabPage
    Friend UseCtrlIns As System.Windows.Forms.CheckBox
    Private label20 As System.Windows.Forms.Label
    Private groupBox6 As System.Windows.Forms.GroupBox
    Friend label17 As System.Windows.Forms.Label
    Friend Personal_Name As System.Windows.Forms.TextBox
    Friend label18 As System.Windows.Forms.Label
    Friend Personal_Region As System.Windows.Forms.TextBox
    Friend label19 As System.Windows.Forms.Label
    Friend Personal_Club As System.Windows.Forms.TextBox
    Friend UseTheme As System.Windows.Forms.CheckBox
    Friend label16 As System.Windows.Forms.Label
    Friend label15 As System.Windows.Forms.Label
    Friend label14 As System.Windows.Forms.Label
    Friend label13 As System.Windows.Forms.Label
    Friend textBox4 As System.Windows.Forms.TextBox
    Friend textBox3 As System.Windows.Forms.TextBox
    Friend textBox2 As System.Windows.Forms.TextBox
    Friend textBox1 As System.Windows.Forms.TextBox
    Friend ThemeName As System.Windows.Forms.ComboBox
    Friend panel1 As System.Windows.Forms.Panel
    Private Label12 As System.Windows.Forms.Label
    Friend DefaultDateFmt As System.Windows.Forms.TextBox
    Private label11 As System.Windows.Forms.Label
    Friend DateOrder As System.Windows.Forms.ComboBox
    Private Label9 As System.Windows.Forms.Label
    Friend TopYear As System.Windows.Forms.NumericUpDown
    Private Label10 As System.Windows.Forms.Label
    Friend BaseYear As System.Windows.Forms.TextBox
    Private GroupBox5 As System.Windows.Forms.GroupBox
    Friend Standards_Summary As System.Windows.Forms.CheckBox
    Friend Evidence_AutoExpand As System.Windows.Forms.CheckBox
    Private GroupBox4 As System.Windows.Forms.GroupBox
    Friend WarnVersion As System.Windows.Forms.CheckBox
    Friend Autosave As System.Windows.Forms.CheckBox
    Friend Standards_PageNumber As System.Windows.Forms.CheckBox
    Friend Standards_Evidence As System.Windows.Forms.CheckBox
    Friend BG_Color2 As System.Windows.Forms.Panel
    Private Label8 As System.Windows.Forms.Label
    Friend BG_Color1 As System.Windows.Forms.Panel
    Friend ColorDialog1 As System.Windows.Forms.ColorDialog
    Private Label7 As System.Windows.Forms.Label
    Private GroupBox3 As System.Windows.Forms.GroupBox
    Friend Standards_Source_Volume As System.Windows.Forms.CheckBox
    Friend Standards_Source_CredentialURL As System.Windows.Forms.CheckBox
    Private FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
