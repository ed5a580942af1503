Partial Class Form3
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.toolStrip_Add = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Section = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Text = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Edit = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Delete = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip_Left = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Right = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip_Up = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Down = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip_Cut = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Copy = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Paste = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip_Sort = New System.Windows.Forms.ToolStripDropDownButton
        Me.toolStrip_Sort_Tag = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStrip_Sort_Evidence = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStrip_Sort_Category = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStrip_Sort_Quality = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.sortByTaglineInSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.byEvidenceInSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.byCategoryInSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.byQualityInSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStrip_Sync = New System.Windows.Forms.ToolStripButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.SystemWideHotkeyComponent1 = New MCLHotkey.SystemWideHotkeyComponent(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.BriefInfoBox = New System.Windows.Forms.Panel
        Me.panel2 = New System.Windows.Forms.Panel
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.Info_Name = New System.Windows.Forms.Label
        Me.Info_Modified = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.Info_Author = New System.Windows.Forms.TextBox
        Me.Info_Region = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.Info_Club = New System.Windows.Forms.TextBox
        Me.toolStrip2 = New System.Windows.Forms.ToolStrip
        Me.toolStrip_Save = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Data = New System.Windows.Forms.ToolStripButton
        Me.toolStrip_Export = New System.Windows.Forms.ToolStripButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.openToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.openLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.deleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.renameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.moveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.newFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DropIndicator = New System.Windows.Forms.Panel
        Me.listView1 = New System.Windows.Forms.ListView
        Me.Tagline = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Category = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Quality = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.copyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.pasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.deleteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.selectAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.copyAsTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.newToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.openToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.saveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.saveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.importToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.exportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.bulkExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.printToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.emailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.editToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.undoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.redoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.cutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.copyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.selectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.findToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.optionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.statisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.openBaseFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.syncronizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.updatedBriefsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.insertSectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cleanBriefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sourceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.evidenceBarrelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.hacksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.fakeEvidenceScribeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.contentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.aboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BaseStrip = New System.Windows.Forms.ToolStrip
        Me.BS_BriefName = New System.Windows.Forms.ToolStripLabel
        Me.toolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.BS_Author = New System.Windows.Forms.ToolStripLabel
        Me.BS_Club = New System.Windows.Forms.ToolStripLabel
        Me.BS_Region = New System.Windows.Forms.ToolStripLabel
        Me.BS_Modified = New System.Windows.Forms.ToolStripLabel
        Me.SaveIndicator = New System.Windows.Forms.ToolStripLabel
        Me.DummyRichTextBox = New System.Windows.Forms.RichTextBox
        Me.treeViewFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveIndicatorTimer = New System.Windows.Forms.Timer(Me.components)
        Me.onlineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.BriefInfoBox.SuspendLayout()
        Me.panel2.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip2.SuspendLayout()
        Me.contextMenuStrip1.SuspendLayout()
        Me.contextMenuStrip2.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.BaseStrip.SuspendLayout()
        Me.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.toolStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(605, 28)
        Me.Panel1.TabIndex = 2
        '
        'toolStrip1
        '
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStrip_Add, Me.toolStrip_Section, Me.toolStrip_Text, Me.toolStrip_Edit, Me.toolStrip_Delete, Me.toolStripSeparator21, Me.toolStrip_Left, Me.toolStrip_Right, Me.toolStripSeparator1, Me.toolStrip_Up, Me.toolStrip_Down, Me.toolStripSeparator2, Me.toolStrip_Cut, Me.toolStrip_Copy, Me.toolStrip_Paste, Me.toolStripSeparator3, Me.toolStrip_Sort, Me.toolStripSeparator12, Me.toolStrip_Sync})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(605, 25)
        Me.toolStrip1.TabIndex = 5
        Me.toolStrip1.Text = "toolStrip1"
        '
        'toolStrip_Add
        '
        Me.toolStrip_Add.Image = CType(resources.GetObject("toolStrip_Add.Image"), System.Drawing.Image)
        Me.toolStrip_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Add.Name = "toolStrip_Add"
        Me.toolStrip_Add.Size = New System.Drawing.Size(99, 22)
        Me.toolStrip_Add.Text = "Add Evidence"
        Me.toolStrip_Add.ToolTipText = "Add new evidence"
        AddHandler Me.toolStrip_Add.Click, AddressOf Me.ToolStrip_AddClick
        '
        'toolStrip_Section
        '
        Me.toolStrip_Section.Image = CType(resources.GetObject("toolStrip_Section.Image"), System.Drawing.Image)
        Me.toolStrip_Section.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Section.Name = "toolStrip_Section"
        Me.toolStrip_Section.Size = New System.Drawing.Size(91, 22)
        Me.toolStrip_Section.Text = "Add Section"
        Me.toolStrip_Section.ToolTipText = "Add a new section header"
        AddHandler Me.toolStrip_Section.Click, AddressOf Me.ToolStrip_SectionClick
        '
        'toolStrip_Text
        '
        Me.toolStrip_Text.Image = CType(resources.GetObject("toolStrip_Text.Image"), System.Drawing.Image)
        Me.toolStrip_Text.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Text.Name = "toolStrip_Text"
        Me.toolStrip_Text.Size = New System.Drawing.Size(73, 22)
        Me.toolStrip_Text.Text = "Add Text"
        Me.toolStrip_Text.ToolTipText = "Add a block of raw text"
        AddHandler Me.toolStrip_Text.Click, AddressOf Me.ToolStrip_TextClick
        '
        'toolStrip_Edit
        '
        Me.toolStrip_Edit.Image = CType(resources.GetObject("toolStrip_Edit.Image"), System.Drawing.Image)
        Me.toolStrip_Edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Edit.Name = "toolStrip_Edit"
        Me.toolStrip_Edit.Size = New System.Drawing.Size(47, 22)
        Me.toolStrip_Edit.Text = "Edit"
        Me.toolStrip_Edit.ToolTipText = "Edit the current evidence"
        Me.toolStrip_Edit.Visible = False
        AddHandler Me.toolStrip_Edit.Click, AddressOf Me.ToolStrip_EditClick
        '
        'toolStrip_Delete
        '
        Me.toolStrip_Delete.Image = CType(resources.GetObject("toolStrip_Delete.Image"), System.Drawing.Image)
        Me.toolStrip_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Delete.Name = "toolStrip_Delete"
        Me.toolStrip_Delete.Size = New System.Drawing.Size(60, 22)
        Me.toolStrip_Delete.Text = "Delete"
        Me.toolStrip_Delete.ToolTipText = "Delete the selected items"
        AddHandler Me.toolStrip_Delete.Click, AddressOf Me.ToolStrip_DeleteClick
        '
        'toolStripSeparator21
        '
        Me.toolStripSeparator21.Name = "toolStripSeparator21"
        Me.toolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'toolStrip_Left
        '
        Me.toolStrip_Left.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStrip_Left.Image = CType(resources.GetObject("toolStrip_Left.Image"), System.Drawing.Image)
        Me.toolStrip_Left.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Left.Name = "toolStrip_Left"
        Me.toolStrip_Left.Size = New System.Drawing.Size(23, 22)
        Me.toolStrip_Left.Text = "Decrease heading level"
        AddHandler Me.toolStrip_Left.Click, AddressOf Me.ToolStrip_LeftClick
        '
        'toolStrip_Right
        '
        Me.toolStrip_Right.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStrip_Right.Image = CType(resources.GetObject("toolStrip_Right.Image"), System.Drawing.Image)
        Me.toolStrip_Right.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Right.Name = "toolStrip_Right"
        Me.toolStrip_Right.Size = New System.Drawing.Size(23, 22)
        Me.toolStrip_Right.Text = "Increase heading level"
        AddHandler Me.toolStrip_Right.Click, AddressOf Me.ToolStrip_RightClick
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.toolStripSeparator1.Visible = False
        '
        'toolStrip_Up
        '
        Me.toolStrip_Up.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStrip_Up.Image = CType(resources.GetObject("toolStrip_Up.Image"), System.Drawing.Image)
        Me.toolStrip_Up.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Up.Name = "toolStrip_Up"
        Me.toolStrip_Up.Size = New System.Drawing.Size(23, 22)
        Me.toolStrip_Up.Text = "Up"
        Me.toolStrip_Up.ToolTipText = "Move evidence up"
        Me.toolStrip_Up.Visible = False
        AddHandler Me.toolStrip_Up.Click, AddressOf Me.ToolStrip_UpClick
        '
        'toolStrip_Down
        '
        Me.toolStrip_Down.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStrip_Down.Image = CType(resources.GetObject("toolStrip_Down.Image"), System.Drawing.Image)
        Me.toolStrip_Down.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Down.Name = "toolStrip_Down"
        Me.toolStrip_Down.Size = New System.Drawing.Size(23, 22)
        Me.toolStrip_Down.Text = "Down"
        Me.toolStrip_Down.ToolTipText = "Move evidence down"
        Me.toolStrip_Down.Visible = False
        AddHandler Me.toolStrip_Down.Click, AddressOf Me.ToolStrip_DownClick
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'toolStrip_Cut
        '
        Me.toolStrip_Cut.Image = CType(resources.GetObject("toolStrip_Cut.Image"), System.Drawing.Image)
        Me.toolStrip_Cut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Cut.Name = "toolStrip_Cut"
        Me.toolStrip_Cut.Size = New System.Drawing.Size(46, 22)
        Me.toolStrip_Cut.Text = "Cut"
        Me.toolStrip_Cut.ToolTipText = "Move the selected items to the clipboard"
        AddHandler Me.toolStrip_Cut.Click, AddressOf Me.ToolStrip_CutClick
        '
        'toolStrip_Copy
        '
        Me.toolStrip_Copy.Image = CType(resources.GetObject("toolStrip_Copy.Image"), System.Drawing.Image)
        Me.toolStrip_Copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Copy.Name = "toolStrip_Copy"
        Me.toolStrip_Copy.Size = New System.Drawing.Size(55, 22)
        Me.toolStrip_Copy.Text = "Copy"
        Me.toolStrip_Copy.ToolTipText = "Copy the selected items to the clipboard"
        AddHandler Me.toolStrip_Copy.Click, AddressOf Me.ToolStrip_CopyClick
        '
        'toolStrip_Paste
        '
        Me.toolStrip_Paste.Image = CType(resources.GetObject("toolStrip_Paste.Image"), System.Drawing.Image)
        Me.toolStrip_Paste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Paste.Name = "toolStrip_Paste"
        Me.toolStrip_Paste.Size = New System.Drawing.Size(55, 22)
        Me.toolStrip_Paste.Text = "Paste"
        Me.toolStrip_Paste.ToolTipText = "Paste the contents of the clipboard into the file"
        AddHandler Me.toolStrip_Paste.Click, AddressOf Me.ToolStrip_PasteClick
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'toolStrip_Sort
        '
        Me.toolStrip_Sort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStrip_Sort_Tag, Me.toolStrip_Sort_Evidence, Me.toolStrip_Sort_Category, Me.toolStrip_Sort_Quality, Me.toolStripSeparator11, Me.sortByTaglineInSectionToolStripMenuItem, Me.byEvidenceInSectionToolStripMenuItem, Me.byCategoryInSectionToolStripMenuItem, Me.byQualityInSectionToolStripMenuItem})
        Me.toolStrip_Sort.Image = CType(resources.GetObject("toolStrip_Sort.Image"), System.Drawing.Image)
        Me.toolStrip_Sort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Sort.Name = "toolStrip_Sort"
        Me.toolStrip_Sort.Size = New System.Drawing.Size(57, 22)
        Me.toolStrip_Sort.Text = "Sort"
        Me.toolStrip_Sort.ToolTipText = "Sort the evidence"
        '
        'toolStrip_Sort_Tag
        '
        Me.toolStrip_Sort_Tag.Name = "toolStrip_Sort_Tag"
        Me.toolStrip_Sort_Tag.Size = New System.Drawing.Size(196, 22)
        Me.toolStrip_Sort_Tag.Text = "By tagline"
        AddHandler Me.toolStrip_Sort_Tag.Click, AddressOf Me.ToolStrip_Sort_TagClick
        '
        'toolStrip_Sort_Evidence
        '
        Me.toolStrip_Sort_Evidence.Name = "toolStrip_Sort_Evidence"
        Me.toolStrip_Sort_Evidence.Size = New System.Drawing.Size(196, 22)
        Me.toolStrip_Sort_Evidence.Text = "By evidence"
        AddHandler Me.toolStrip_Sort_Evidence.Click, AddressOf Me.ToolStrip_Sort_EvidenceClick
        '
        'toolStrip_Sort_Category
        '
        Me.toolStrip_Sort_Category.Name = "toolStrip_Sort_Category"
        Me.toolStrip_Sort_Category.Size = New System.Drawing.Size(196, 22)
        Me.toolStrip_Sort_Category.Text = "By category"
        AddHandler Me.toolStrip_Sort_Category.Click, AddressOf Me.ToolStrip_Sort_CategoryClick
        '
        'toolStrip_Sort_Quality
        '
        Me.toolStrip_Sort_Quality.Name = "toolStrip_Sort_Quality"
        Me.toolStrip_Sort_Quality.Size = New System.Drawing.Size(196, 22)
        Me.toolStrip_Sort_Quality.Text = "By quality"
        AddHandler Me.toolStrip_Sort_Quality.Click, AddressOf Me.ToolStrip_Sort_QualityClick
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        Me.toolStripSeparator11.Size = New System.Drawing.Size(193, 6)
        '
        'sortByTaglineInSectionToolStripMenuItem
        '
        Me.sortByTaglineInSectionToolStripMenuItem.Name = "sortByTaglineInSectionToolStripMenuItem"
        Me.sortByTaglineInSectionToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.sortByTaglineInSectionToolStripMenuItem.Text = "By tagline in sections"
        AddHandler Me.sortByTaglineInSectionToolStripMenuItem.Click, AddressOf Me.SortByTaglineInSectionToolStripMenuItemClick
        '
        'byEvidenceInSectionToolStripMenuItem
        '
        Me.byEvidenceInSectionToolStripMenuItem.Name = "byEvidenceInSectionToolStripMenuItem"
        Me.byEvidenceInSectionToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.byEvidenceInSectionToolStripMenuItem.Text = "By evidence in sections"
        AddHandler Me.byEvidenceInSectionToolStripMenuItem.Click, AddressOf Me.ByEvidenceInSectionToolStripMenuItemClick
        '
        'byCategoryInSectionToolStripMenuItem
        '
        Me.byCategoryInSectionToolStripMenuItem.Name = "byCategoryInSectionToolStripMenuItem"
        Me.byCategoryInSectionToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.byCategoryInSectionToolStripMenuItem.Text = "By category in sections"
        AddHandler Me.byCategoryInSectionToolStripMenuItem.Click, AddressOf Me.ByCategoryInSectionToolStripMenuItemClick
        '
        'byQualityInSectionToolStripMenuItem
        '
        Me.byQualityInSectionToolStripMenuItem.Name = "byQualityInSectionToolStripMenuItem"
        Me.byQualityInSectionToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.byQualityInSectionToolStripMenuItem.Text = "By quality in sections"
        AddHandler Me.byQualityInSectionToolStripMenuItem.Click, AddressOf Me.ByQualityInSectionToolStripMenuItemClick
        '
        'toolStripSeparator12
        '
        Me.toolStripSeparator12.Name = "toolStripSeparator12"
        Me.toolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        Me.toolStripSeparator12.Visible = False
        '
        'toolStrip_Sync
        '
        Me.toolStrip_Sync.Image = CType(resources.GetObject("toolStrip_Sync.Image"), System.Drawing.Image)
        Me.toolStrip_Sync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Sync.Name = "toolStrip_Sync"
        Me.toolStrip_Sync.Size = New System.Drawing.Size(91, 20)
        Me.toolStrip_Sync.Text = "Synchronize"
        Me.toolStrip_Sync.ToolTipText = "Synchronize to online database"
        Me.toolStrip_Sync.Visible = False
        AddHandler Me.toolStrip_Sync.Click, AddressOf Me.ToolStrip_SyncClick
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "Button_Down.ico")
        Me.ImageList1.Images.SetKeyName(5, "Paste.ico")
        Me.ImageList1.Images.SetKeyName(6, "Cut.ico")
        Me.ImageList1.Images.SetKeyName(7, "Copy.ico")
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowSorting = False
        Me.DataGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(0, 28)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.PreferredColumnWidth = 250
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.Size = New System.Drawing.Size(605, 437)
        Me.DataGrid1.TabIndex = 3
        Me.DataGrid1.Visible = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "Untitled"
        Me.SaveFileDialog1.Filter = "Milavio Brief (*.brf)|*.brf|Evidence Scribe brief (*.xBrief)|*.xBrief|OpenBrief " & _
            "File (*.obf)|*.obf|All Files (*.*)|*.*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All formats (*.brf, *.xBrief, *.obf)|*.brf;*.xBrief;*.obf|Milavio briefs (*.brf)" & _
            "|*.brf|Evidence Scribe brief (*.xBrief)|*.xBrief|Open Brief file (*.obf)|*.obf|All " & _
            "files (*.*)|*.*"
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.FileName = "Untitled"
        Me.SaveFileDialog2.Filter = "Milavio Export File (*.fsx)|*.fsx|All files|*.*"
        Me.SaveFileDialog2.Title = "Export Brief"
        '
        'SystemWideHotkeyComponent1
        '
        Me.SystemWideHotkeyComponent1.Altkey = True
        Me.SystemWideHotkeyComponent1.ControlKey = True
        Me.SystemWideHotkeyComponent1.HotKey = System.Windows.Forms.Keys.A
        Me.SystemWideHotkeyComponent1.ShiftKey = False
        Me.SystemWideHotkeyComponent1.WinKey = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.BriefInfoBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.toolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DropIndicator)
        Me.SplitContainer1.Panel2.Controls.Add(Me.listView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGrid1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(809, 465)
        Me.SplitContainer1.SplitterDistance = 200
        Me.SplitContainer1.TabIndex = 5
        '
        'BriefInfoBox
        '
        Me.BriefInfoBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BriefInfoBox.Controls.Add(Me.panel2)
        Me.BriefInfoBox.Controls.Add(Me.Info_Modified)
        Me.BriefInfoBox.Controls.Add(Me.label2)
        Me.BriefInfoBox.Controls.Add(Me.label1)
        Me.BriefInfoBox.Controls.Add(Me.Info_Author)
        Me.BriefInfoBox.Controls.Add(Me.Info_Region)
        Me.BriefInfoBox.Controls.Add(Me.label3)
        Me.BriefInfoBox.Controls.Add(Me.label4)
        Me.BriefInfoBox.Controls.Add(Me.Info_Club)
        Me.BriefInfoBox.Location = New System.Drawing.Point(0, 307)
        Me.BriefInfoBox.Name = "BriefInfoBox"
        Me.BriefInfoBox.Size = New System.Drawing.Size(208, 146)
        Me.BriefInfoBox.TabIndex = 13
        '
        'panel2
        '
        Me.panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panel2.Controls.Add(Me.pictureBox1)
        Me.panel2.Controls.Add(Me.Info_Name)
        Me.panel2.Location = New System.Drawing.Point(0, 0)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(208, 40)
        Me.panel2.TabIndex = 3
        '
        'pictureBox1
        '
        Me.pictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox1.TabIndex = 3
        Me.pictureBox1.TabStop = False
        '
        'Info_Name
        '
        Me.Info_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info_Name.BackColor = System.Drawing.Color.Transparent
        Me.Info_Name.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info_Name.Location = New System.Drawing.Point(40, 0)
        Me.Info_Name.Name = "Info_Name"
        Me.Info_Name.Size = New System.Drawing.Size(168, 40)
        Me.Info_Name.TabIndex = 2
        Me.Info_Name.Text = "Brief Information"
        Me.Info_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Info_Modified
        '
        Me.Info_Modified.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info_Modified.Location = New System.Drawing.Point(64, 120)
        Me.Info_Modified.Name = "Info_Modified"
        Me.Info_Modified.ReadOnly = True
        Me.Info_Modified.Size = New System.Drawing.Size(128, 21)
        Me.Info_Modified.TabIndex = 11
        Me.Info_Modified.TabStop = False
        '
        'label2
        '
        Me.label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label2.Location = New System.Drawing.Point(8, 50)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(48, 16)
        Me.label2.TabIndex = 4
        Me.label2.Text = "Author:"
        '
        'label1
        '
        Me.label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label1.Location = New System.Drawing.Point(8, 122)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(56, 16)
        Me.label1.TabIndex = 10
        Me.label1.Text = "Modified:"
        '
        'Info_Author
        '
        Me.Info_Author.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info_Author.Location = New System.Drawing.Point(64, 48)
        Me.Info_Author.Name = "Info_Author"
        Me.Info_Author.ReadOnly = True
        Me.Info_Author.Size = New System.Drawing.Size(128, 21)
        Me.Info_Author.TabIndex = 5
        Me.Info_Author.TabStop = False
        '
        'Info_Region
        '
        Me.Info_Region.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info_Region.Location = New System.Drawing.Point(64, 96)
        Me.Info_Region.Name = "Info_Region"
        Me.Info_Region.ReadOnly = True
        Me.Info_Region.Size = New System.Drawing.Size(128, 21)
        Me.Info_Region.TabIndex = 9
        Me.Info_Region.TabStop = False
        '
        'label3
        '
        Me.label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label3.Location = New System.Drawing.Point(8, 74)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(48, 16)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Club:"
        '
        'label4
        '
        Me.label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label4.Location = New System.Drawing.Point(8, 98)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(48, 16)
        Me.label4.TabIndex = 8
        Me.label4.Text = "Region:"
        '
        'Info_Club
        '
        Me.Info_Club.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info_Club.Location = New System.Drawing.Point(64, 72)
        Me.Info_Club.Name = "Info_Club"
        Me.Info_Club.ReadOnly = True
        Me.Info_Club.Size = New System.Drawing.Size(128, 21)
        Me.Info_Club.TabIndex = 7
        Me.Info_Club.TabStop = False
        '
        'toolStrip2
        '
        Me.toolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStrip_Save, Me.toolStrip_Data, Me.toolStrip_Export})
        Me.toolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip2.Name = "toolStrip2"
        Me.toolStrip2.Size = New System.Drawing.Size(200, 25)
        Me.toolStrip2.TabIndex = 12
        Me.toolStrip2.Text = "toolStrip2"
        '
        'toolStrip_Save
        '
        Me.toolStrip_Save.Image = CType(resources.GetObject("toolStrip_Save.Image"), System.Drawing.Image)
        Me.toolStrip_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Save.Name = "toolStrip_Save"
        Me.toolStrip_Save.Size = New System.Drawing.Size(51, 22)
        Me.toolStrip_Save.Text = "Save"
        Me.toolStrip_Save.ToolTipText = "Save the brief"
        AddHandler Me.toolStrip_Save.Click, AddressOf Me.ToolStrip_SaveClick
        '
        'toolStrip_Data
        '
        Me.toolStrip_Data.Image = CType(resources.GetObject("toolStrip_Data.Image"), System.Drawing.Image)
        Me.toolStrip_Data.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Data.Name = "toolStrip_Data"
        Me.toolStrip_Data.Size = New System.Drawing.Size(74, 22)
        Me.toolStrip_Data.Text = "Edit Data"
        Me.toolStrip_Data.ToolTipText = "Edit the brief information (author, etc.)"
        AddHandler Me.toolStrip_Data.Click, AddressOf Me.ToolStrip_DataClick
        '
        'toolStrip_Export
        '
        Me.toolStrip_Export.Image = CType(resources.GetObject("toolStrip_Export.Image"), System.Drawing.Image)
        Me.toolStrip_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStrip_Export.Name = "toolStrip_Export"
        Me.toolStrip_Export.Size = New System.Drawing.Size(60, 22)
        Me.toolStrip_Export.Text = "Export"
        Me.toolStrip_Export.ToolTipText = "Export the brief to a printable document"
        AddHandler Me.toolStrip_Export.Click, AddressOf Me.ToolStrip_ExportClick
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ContextMenuStrip = Me.contextMenuStrip1
        Me.TreeView1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.ImageIndex = 1
        Me.TreeView1.ImageList = Me.ImageList2
        Me.TreeView1.ItemHeight = 18
        Me.TreeView1.Location = New System.Drawing.Point(0, 28)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 1
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(200, 288)
        Me.TreeView1.TabIndex = 1
        AddHandler Me.TreeView1.DragDrop, AddressOf Me.TreeView1DragDrop
        AddHandler Me.TreeView1.AfterSelect, AddressOf Me.TreeView1AfterSelect
        AddHandler Me.TreeView1.DragEnter, AddressOf Me.TreeView1DragEnter
        AddHandler Me.TreeView1.KeyUp, AddressOf Me.TreeView1KeyUp
        AddHandler Me.TreeView1.NodeMouseClick, AddressOf Me.TreeView1NodeMouseClick
        AddHandler Me.TreeView1.ItemDrag, AddressOf Me.TreeView1ItemDrag
        AddHandler Me.TreeView1.DragOver, AddressOf Me.TreeView1DragOver
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.openToolStripMenuItem1, Me.openLocationToolStripMenuItem, Me.toolStripSeparator16, Me.deleteToolStripMenuItem1, Me.renameToolStripMenuItem, Me.moveToolStripMenuItem, Me.toolStripSeparator17, Me.newFolderToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(153, 148)
        AddHandler Me.contextMenuStrip1.Opening, AddressOf Me.ContextMenuStrip1Opening
        '
        'openToolStripMenuItem1
        '
        Me.openToolStripMenuItem1.Name = "openToolStripMenuItem1"
        Me.openToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.openToolStripMenuItem1.Text = "&Open"
        AddHandler Me.openToolStripMenuItem1.Click, AddressOf Me.OpenToolStripMenuItem1Click
        '
        'openLocationToolStripMenuItem
        '
        Me.openLocationToolStripMenuItem.Name = "openLocationToolStripMenuItem"
        Me.openLocationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.openLocationToolStripMenuItem.Text = "Open &Location"
        AddHandler Me.openLocationToolStripMenuItem.Click, AddressOf Me.OpenLocationToolStripMenuItemClick
        '
        'toolStripSeparator16
        '
        Me.toolStripSeparator16.Name = "toolStripSeparator16"
        Me.toolStripSeparator16.Size = New System.Drawing.Size(149, 6)
        '
        'deleteToolStripMenuItem1
        '
        Me.deleteToolStripMenuItem1.Name = "deleteToolStripMenuItem1"
        Me.deleteToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.deleteToolStripMenuItem1.Text = "&Delete"
        AddHandler Me.deleteToolStripMenuItem1.Click, AddressOf Me.DeleteToolStripMenuItem1Click
        '
        'renameToolStripMenuItem
        '
        Me.renameToolStripMenuItem.Name = "renameToolStripMenuItem"
        Me.renameToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.renameToolStripMenuItem.Text = "&Rename..."
        AddHandler Me.renameToolStripMenuItem.Click, AddressOf Me.RenameToolStripMenuItemClick
        '
        'moveToolStripMenuItem
        '
        Me.moveToolStripMenuItem.Name = "moveToolStripMenuItem"
        Me.moveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.moveToolStripMenuItem.Text = "&Move..."
        AddHandler Me.moveToolStripMenuItem.Click, AddressOf Me.MoveToolStripMenuItemClick
        '
        'toolStripSeparator17
        '
        Me.toolStripSeparator17.Name = "toolStripSeparator17"
        Me.toolStripSeparator17.Size = New System.Drawing.Size(149, 6)
        '
        'newFolderToolStripMenuItem
        '
        Me.newFolderToolStripMenuItem.Name = "newFolderToolStripMenuItem"
        Me.newFolderToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.newFolderToolStripMenuItem.Text = "&New Folder..."
        AddHandler Me.newFolderToolStripMenuItem.Click, AddressOf Me.NewFolderToolStripMenuItemClick
        '
        'DropIndicator
        '
        Me.DropIndicator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropIndicator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.DropIndicator.Enabled = False
        Me.DropIndicator.Location = New System.Drawing.Point(0, 152)
        Me.DropIndicator.Name = "DropIndicator"
        Me.DropIndicator.Size = New System.Drawing.Size(605, 2)
        Me.DropIndicator.TabIndex = 12
        Me.DropIndicator.Visible = False
        '
        'listView1
        '
        Me.listView1.AllowDrop = True
        Me.listView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listView1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Tagline, Me.Category, Me.Quality})
        Me.listView1.ContextMenuStrip = Me.contextMenuStrip2
        Me.listView1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listView1.FullRowSelect = True
        Me.listView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listView1.HideSelection = False
        Me.listView1.Location = New System.Drawing.Point(0, 28)
        Me.listView1.Name = "listView1"
        Me.listView1.ShowItemToolTips = True
        Me.listView1.Size = New System.Drawing.Size(605, 437)
        Me.listView1.TabIndex = 4
        Me.listView1.TileSize = New System.Drawing.Size(25, 25)
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Details
        AddHandler Me.listView1.AfterLabelEdit, AddressOf Me.ListView1AfterLabelEdit
        AddHandler Me.listView1.SelectedIndexChanged, AddressOf Me.ListView1SelectedIndexChanged
        AddHandler Me.listView1.DoubleClick, AddressOf Me.ListView1DoubleClick
        AddHandler Me.listView1.DragDrop, AddressOf Me.ListView1DragDrop
        AddHandler Me.listView1.DragEnter, AddressOf Me.ListView1DragEnter
        AddHandler Me.listView1.KeyPress, AddressOf Me.ListView1KeyPress
        AddHandler Me.listView1.DragLeave, AddressOf Me.ListView1DragLeave
        AddHandler Me.listView1.ItemDrag, AddressOf Me.ListView1ItemDrag
        AddHandler Me.listView1.DragOver, AddressOf Me.ListView1DragOver
        '
        'Tagline
        '
        Me.Tagline.Text = "Tagline"
        Me.Tagline.Width = 300
        '
        'Category
        '
        Me.Category.Text = "Category"
        Me.Category.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Category.Width = 150
        '
        'Quality
        '
        Me.Quality.Text = "Q"
        Me.Quality.Width = 30
        '
        'contextMenuStrip2
        '
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cutToolStripMenuItem1, Me.copyToolStripMenuItem1, Me.pasteToolStripMenuItem1, Me.deleteToolStripMenuItem2, Me.toolStripSeparator20, Me.selectAllToolStripMenuItem1, Me.toolStripSeparator19, Me.copyAsTextToolStripMenuItem})
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
        Me.contextMenuStrip2.Size = New System.Drawing.Size(150, 148)
        AddHandler Me.contextMenuStrip2.Opening, AddressOf Me.ContextMenuStrip2Opening
        '
        'cutToolStripMenuItem1
        '
        Me.cutToolStripMenuItem1.Name = "cutToolStripMenuItem1"
        Me.cutToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.cutToolStripMenuItem1.Text = "Cu&t"
        AddHandler Me.cutToolStripMenuItem1.Click, AddressOf Me.CutToolStripMenuItem1Click
        '
        'copyToolStripMenuItem1
        '
        Me.copyToolStripMenuItem1.Name = "copyToolStripMenuItem1"
        Me.copyToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.copyToolStripMenuItem1.Text = "&Copy"
        AddHandler Me.copyToolStripMenuItem1.Click, AddressOf Me.CopyToolStripMenuItem1Click
        '
        'pasteToolStripMenuItem1
        '
        Me.pasteToolStripMenuItem1.Name = "pasteToolStripMenuItem1"
        Me.pasteToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.pasteToolStripMenuItem1.Text = "&Paste"
        AddHandler Me.pasteToolStripMenuItem1.Click, AddressOf Me.PasteToolStripMenuItem1Click
        '
        'deleteToolStripMenuItem2
        '
        Me.deleteToolStripMenuItem2.Name = "deleteToolStripMenuItem2"
        Me.deleteToolStripMenuItem2.Size = New System.Drawing.Size(149, 22)
        Me.deleteToolStripMenuItem2.Text = "&Delete"
        AddHandler Me.deleteToolStripMenuItem2.Click, AddressOf Me.DeleteToolStripMenuItem2Click
        '
        'toolStripSeparator20
        '
        Me.toolStripSeparator20.Name = "toolStripSeparator20"
        Me.toolStripSeparator20.Size = New System.Drawing.Size(146, 6)
        '
        'selectAllToolStripMenuItem1
        '
        Me.selectAllToolStripMenuItem1.Name = "selectAllToolStripMenuItem1"
        Me.selectAllToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.selectAllToolStripMenuItem1.Text = "Select &All"
        AddHandler Me.selectAllToolStripMenuItem1.Click, AddressOf Me.SelectAllToolStripMenuItem1Click
        '
        'toolStripSeparator19
        '
        Me.toolStripSeparator19.Name = "toolStripSeparator19"
        Me.toolStripSeparator19.Size = New System.Drawing.Size(146, 6)
        Me.toolStripSeparator19.Visible = False
        '
        'copyAsTextToolStripMenuItem
        '
        Me.copyAsTextToolStripMenuItem.Enabled = False
        Me.copyAsTextToolStripMenuItem.Name = "copyAsTextToolStripMenuItem"
        Me.copyAsTextToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.copyAsTextToolStripMenuItem.Text = "Copy as &Text..."
        Me.copyAsTextToolStripMenuItem.Visible = False
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.editToolStripMenuItem, Me.toolsToolStripMenuItem, Me.helpToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(809, 24)
        Me.menuStrip1.TabIndex = 6
        Me.menuStrip1.Text = "menuStrip1"
        '
        'fileToolStripMenuItem
        '
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newToolStripMenuItem, Me.openToolStripMenuItem, Me.saveToolStripMenuItem, Me.saveAsToolStripMenuItem, Me.toolStripSeparator4, Me.importToolStripMenuItem, Me.exportToolStripMenuItem, Me.bulkExportToolStripMenuItem, Me.toolStripSeparator15, Me.printToolStripMenuItem, Me.emailToolStripMenuItem, Me.toolStripSeparator6, Me.toolStripMenuItem1, Me.toolStripSeparator5, Me.exitToolStripMenuItem})
        Me.fileToolStripMenuItem.Name = "fileToolStripMenuItem"
        Me.fileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.fileToolStripMenuItem.Text = "&File"
        '
        'newToolStripMenuItem
        '
        Me.newToolStripMenuItem.Image = CType(resources.GetObject("newToolStripMenuItem.Image"), System.Drawing.Image)
        Me.newToolStripMenuItem.Name = "newToolStripMenuItem"
        Me.newToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.newToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.newToolStripMenuItem.Text = "&New"
        AddHandler Me.newToolStripMenuItem.Click, AddressOf Me.NewToolStripMenuItemClick
        '
        'openToolStripMenuItem
        '
        Me.openToolStripMenuItem.Image = CType(resources.GetObject("openToolStripMenuItem.Image"), System.Drawing.Image)
        Me.openToolStripMenuItem.Name = "openToolStripMenuItem"
        Me.openToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.openToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.openToolStripMenuItem.Text = "&Open..."
        AddHandler Me.openToolStripMenuItem.Click, AddressOf Me.OpenToolStripMenuItemClick
        '
        'saveToolStripMenuItem
        '
        Me.saveToolStripMenuItem.Image = CType(resources.GetObject("saveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.saveToolStripMenuItem.Name = "saveToolStripMenuItem"
        Me.saveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.saveToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.saveToolStripMenuItem.Text = "&Save"
        AddHandler Me.saveToolStripMenuItem.Click, AddressOf Me.SaveToolStripMenuItemClick
        '
        'saveAsToolStripMenuItem
        '
        Me.saveAsToolStripMenuItem.Image = CType(resources.GetObject("saveAsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.saveAsToolStripMenuItem.Name = "saveAsToolStripMenuItem"
        Me.saveAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.saveAsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.saveAsToolStripMenuItem.Text = "Save &As..."
        AddHandler Me.saveAsToolStripMenuItem.Click, AddressOf Me.SaveAsToolStripMenuItemClick
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(192, 6)
        '
        'importToolStripMenuItem
        '
        Me.importToolStripMenuItem.Image = CType(resources.GetObject("importToolStripMenuItem.Image"), System.Drawing.Image)
        Me.importToolStripMenuItem.Name = "importToolStripMenuItem"
        Me.importToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.importToolStripMenuItem.Text = "&Import..."
        Me.importToolStripMenuItem.Visible = False
        AddHandler Me.importToolStripMenuItem.Click, AddressOf Me.ImportToolStripMenuItemClick
        '
        'exportToolStripMenuItem
        '
        Me.exportToolStripMenuItem.Image = CType(resources.GetObject("exportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.exportToolStripMenuItem.Name = "exportToolStripMenuItem"
        Me.exportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.exportToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.exportToolStripMenuItem.Text = "&Export..."
        AddHandler Me.exportToolStripMenuItem.Click, AddressOf Me.ExportToolStripMenuItemClick
        '
        'bulkExportToolStripMenuItem
        '
        Me.bulkExportToolStripMenuItem.Image = CType(resources.GetObject("bulkExportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.bulkExportToolStripMenuItem.Name = "bulkExportToolStripMenuItem"
        Me.bulkExportToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.bulkExportToolStripMenuItem.Text = "B&ulk Export..."
        AddHandler Me.bulkExportToolStripMenuItem.Click, AddressOf Me.BulkExportToolStripMenuItemClick
        '
        'toolStripSeparator15
        '
        Me.toolStripSeparator15.Name = "toolStripSeparator15"
        Me.toolStripSeparator15.Size = New System.Drawing.Size(192, 6)
        '
        'printToolStripMenuItem
        '
        Me.printToolStripMenuItem.Image = CType(resources.GetObject("printToolStripMenuItem.Image"), System.Drawing.Image)
        Me.printToolStripMenuItem.Name = "printToolStripMenuItem"
        Me.printToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.printToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.printToolStripMenuItem.Text = "&Print..."
        AddHandler Me.printToolStripMenuItem.Click, AddressOf Me.PrintToolStripMenuItemClick
        '
        'emailToolStripMenuItem
        '
        Me.emailToolStripMenuItem.Image = CType(resources.GetObject("emailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.emailToolStripMenuItem.Name = "emailToolStripMenuItem"
        Me.emailToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.emailToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.emailToolStripMenuItem.Text = "E&mail..."
        AddHandler Me.emailToolStripMenuItem.Click, AddressOf Me.EmailToolStripMenuItemClick
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(192, 6)
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Image = CType(resources.GetObject("toolStripMenuItem1.Image"), System.Drawing.Image)
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
        Me.toolStripMenuItem1.Text = "&Brief Data..."
        AddHandler Me.toolStripMenuItem1.Click, AddressOf Me.ToolStripMenuItem1Click
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(192, 6)
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
        Me.exitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.exitToolStripMenuItem.Text = "E&xit"
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf Me.ExitToolStripMenuItemClick
        '
        'editToolStripMenuItem
        '
        Me.editToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.undoToolStripMenuItem, Me.redoToolStripMenuItem, Me.toolStripSeparator14, Me.cutToolStripMenuItem, Me.copyToolStripMenuItem, Me.pasteToolStripMenuItem, Me.deleteToolStripMenuItem, Me.toolStripSeparator18, Me.selectAllToolStripMenuItem, Me.toolStripSeparator7, Me.findToolStripMenuItem})
        Me.editToolStripMenuItem.Name = "editToolStripMenuItem"
        Me.editToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.editToolStripMenuItem.Text = "&Edit"
        '
        'undoToolStripMenuItem
        '
        Me.undoToolStripMenuItem.Enabled = False
        Me.undoToolStripMenuItem.Image = CType(resources.GetObject("undoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.undoToolStripMenuItem.Name = "undoToolStripMenuItem"
        Me.undoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.undoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.undoToolStripMenuItem.Text = "&Undo"
        AddHandler Me.undoToolStripMenuItem.Click, AddressOf Me.UndoToolStripMenuItemClick
        '
        'redoToolStripMenuItem
        '
        Me.redoToolStripMenuItem.Enabled = False
        Me.redoToolStripMenuItem.Image = CType(resources.GetObject("redoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.redoToolStripMenuItem.Name = "redoToolStripMenuItem"
        Me.redoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.redoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.redoToolStripMenuItem.Text = "&Redo"
        AddHandler Me.redoToolStripMenuItem.Click, AddressOf Me.RedoToolStripMenuItemClick
        '
        'toolStripSeparator14
        '
        Me.toolStripSeparator14.Name = "toolStripSeparator14"
        Me.toolStripSeparator14.Size = New System.Drawing.Size(161, 6)
        '
        'cutToolStripMenuItem
        '
        Me.cutToolStripMenuItem.Image = CType(resources.GetObject("cutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.cutToolStripMenuItem.Name = "cutToolStripMenuItem"
        Me.cutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.cutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.cutToolStripMenuItem.Text = "Cu&t"
        AddHandler Me.cutToolStripMenuItem.Click, AddressOf Me.CutToolStripMenuItemClick
        '
        'copyToolStripMenuItem
        '
        Me.copyToolStripMenuItem.Image = CType(resources.GetObject("copyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.copyToolStripMenuItem.Name = "copyToolStripMenuItem"
        Me.copyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.copyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.copyToolStripMenuItem.Text = "&Copy"
        AddHandler Me.copyToolStripMenuItem.Click, AddressOf Me.CopyToolStripMenuItemClick
        '
        'pasteToolStripMenuItem
        '
        Me.pasteToolStripMenuItem.Image = CType(resources.GetObject("pasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.pasteToolStripMenuItem.Name = "pasteToolStripMenuItem"
        Me.pasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.pasteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.pasteToolStripMenuItem.Text = "&Paste"
        AddHandler Me.pasteToolStripMenuItem.Click, AddressOf Me.PasteToolStripMenuItemClick
        '
        'deleteToolStripMenuItem
        '
        Me.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem"
        Me.deleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.deleteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.deleteToolStripMenuItem.Text = "&Delete"
        AddHandler Me.deleteToolStripMenuItem.Click, AddressOf Me.DeleteToolStripMenuItemClick
        '
        'toolStripSeparator18
        '
        Me.toolStripSeparator18.Name = "toolStripSeparator18"
        Me.toolStripSeparator18.Size = New System.Drawing.Size(161, 6)
        '
        'selectAllToolStripMenuItem
        '
        Me.selectAllToolStripMenuItem.Name = "selectAllToolStripMenuItem"
        Me.selectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.selectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.selectAllToolStripMenuItem.Text = "Select &All"
        AddHandler Me.selectAllToolStripMenuItem.Click, AddressOf Me.SelectAllToolStripMenuItemClick
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(161, 6)
        '
        'findToolStripMenuItem
        '
        Me.findToolStripMenuItem.Image = CType(resources.GetObject("findToolStripMenuItem.Image"), System.Drawing.Image)
        Me.findToolStripMenuItem.Name = "findToolStripMenuItem"
        Me.findToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.findToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.findToolStripMenuItem.Text = "&Find..."
        AddHandler Me.findToolStripMenuItem.Click, AddressOf Me.FindToolStripMenuItemClick
        '
        'toolsToolStripMenuItem
        '
        Me.toolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.optionsToolStripMenuItem, Me.statisticsToolStripMenuItem, Me.openBaseFolderToolStripMenuItem, Me.toolStripSeparator8, Me.syncronizeToolStripMenuItem, Me.updatedBriefsToolStripMenuItem, Me.toolStripSeparator13, Me.insertSectionsToolStripMenuItem, Me.cleanBriefToolStripMenuItem, Me.sourceListToolStripMenuItem, Me.evidenceBarrelToolStripMenuItem, Me.toolStripSeparator9, Me.hacksToolStripMenuItem})
        Me.toolsToolStripMenuItem.Name = "toolsToolStripMenuItem"
        Me.toolsToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.toolsToolStripMenuItem.Text = "&Tools"
        '
        'optionsToolStripMenuItem
        '
        Me.optionsToolStripMenuItem.Name = "optionsToolStripMenuItem"
        Me.optionsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.optionsToolStripMenuItem.Text = "&Options..."
        AddHandler Me.optionsToolStripMenuItem.Click, AddressOf Me.OptionsToolStripMenuItemClick
        '
        'statisticsToolStripMenuItem
        '
        Me.statisticsToolStripMenuItem.Name = "statisticsToolStripMenuItem"
        Me.statisticsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.statisticsToolStripMenuItem.Text = "&Statistics..."
        AddHandler Me.statisticsToolStripMenuItem.Click, AddressOf Me.StatisticsToolStripMenuItemClick
        '
        'openBaseFolderToolStripMenuItem
        '
        Me.openBaseFolderToolStripMenuItem.Name = "openBaseFolderToolStripMenuItem"
        Me.openBaseFolderToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.openBaseFolderToolStripMenuItem.Text = "Open Base &Folder"
        AddHandler Me.openBaseFolderToolStripMenuItem.Click, AddressOf Me.OpenBaseFolderToolStripMenuItemClick
        '
        'toolStripSeparator8
        '
        Me.toolStripSeparator8.Name = "toolStripSeparator8"
        Me.toolStripSeparator8.Size = New System.Drawing.Size(201, 6)
        '
        'syncronizeToolStripMenuItem
        '
        Me.syncronizeToolStripMenuItem.Enabled = False
        Me.syncronizeToolStripMenuItem.Image = CType(resources.GetObject("syncronizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.syncronizeToolStripMenuItem.Name = "syncronizeToolStripMenuItem"
        Me.syncronizeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.syncronizeToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.syncronizeToolStripMenuItem.Text = "S&ynchronize"
        AddHandler Me.syncronizeToolStripMenuItem.Click, AddressOf Me.SyncronizeToolStripMenuItemClick
        '
        'updatedBriefsToolStripMenuItem
        '
        Me.updatedBriefsToolStripMenuItem.Name = "updatedBriefsToolStripMenuItem"
        Me.updatedBriefsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.updatedBriefsToolStripMenuItem.Text = "&Updated Briefs..."
        AddHandler Me.updatedBriefsToolStripMenuItem.Click, AddressOf Me.UpdatedBriefsToolStripMenuItemClick
        '
        'toolStripSeparator13
        '
        Me.toolStripSeparator13.Name = "toolStripSeparator13"
        Me.toolStripSeparator13.Size = New System.Drawing.Size(201, 6)
        '
        'insertSectionsToolStripMenuItem
        '
        Me.insertSectionsToolStripMenuItem.Name = "insertSectionsToolStripMenuItem"
        Me.insertSectionsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.insertSectionsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.insertSectionsToolStripMenuItem.Text = "&Insert Sections"
        AddHandler Me.insertSectionsToolStripMenuItem.Click, AddressOf Me.InsertSectionsToolStripMenuItemClick
        '
        'cleanBriefToolStripMenuItem
        '
        Me.cleanBriefToolStripMenuItem.Name = "cleanBriefToolStripMenuItem"
        Me.cleanBriefToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.cleanBriefToolStripMenuItem.Text = "&Clean Brief"
        AddHandler Me.cleanBriefToolStripMenuItem.Click, AddressOf Me.CleanBriefToolStripMenuItemClick
        '
        'sourceListToolStripMenuItem
        '
        Me.sourceListToolStripMenuItem.Name = "sourceListToolStripMenuItem"
        Me.sourceListToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.sourceListToolStripMenuItem.Text = "Source &List..."
        AddHandler Me.sourceListToolStripMenuItem.Click, AddressOf Me.SourceListToolStripMenuItemClick
        '
        'evidenceBarrelToolStripMenuItem
        '
        Me.evidenceBarrelToolStripMenuItem.Name = "evidenceBarrelToolStripMenuItem"
        Me.evidenceBarrelToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.evidenceBarrelToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.evidenceBarrelToolStripMenuItem.Text = "Evidence &Barrel..."
        AddHandler Me.evidenceBarrelToolStripMenuItem.Click, AddressOf Me.EvidenceBarrelToolStripMenuItemClick
        '
        'toolStripSeparator9
        '
        Me.toolStripSeparator9.Name = "toolStripSeparator9"
        Me.toolStripSeparator9.Size = New System.Drawing.Size(201, 6)
        Me.toolStripSeparator9.Visible = False
        '
        'hacksToolStripMenuItem
        '
        Me.hacksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fakeEvidenceScribeToolStripMenuItem})
        Me.hacksToolStripMenuItem.Name = "hacksToolStripMenuItem"
        Me.hacksToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.hacksToolStripMenuItem.Text = "&Hacks"
        Me.hacksToolStripMenuItem.Visible = False
        '
        'fakeEvidenceScribeToolStripMenuItem
        '
        Me.fakeEvidenceScribeToolStripMenuItem.Name = "fakeEvidenceScribeToolStripMenuItem"
        Me.fakeEvidenceScribeToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.fakeEvidenceScribeToolStripMenuItem.Text = "&Fake Evidence Scribe"
        AddHandler Me.fakeEvidenceScribeToolStripMenuItem.Click, AddressOf Me.FakeEvidenceScribeToolStripMenuItemClick
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contentsToolStripMenuItem, Me.onlineHelpToolStripMenuItem, Me.toolStripSeparator10, Me.aboutToolStripMenuItem})
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.helpToolStripMenuItem.Text = "&Help"
        '
        'contentsToolStripMenuItem
        '
        Me.contentsToolStripMenuItem.Image = CType(resources.GetObject("contentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.contentsToolStripMenuItem.Name = "contentsToolStripMenuItem"
        Me.contentsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.contentsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.contentsToolStripMenuItem.Text = "&Contents..."
        AddHandler Me.contentsToolStripMenuItem.Click, AddressOf Me.ContentsToolStripMenuItemClick
        '
        'toolStripSeparator10
        '
        Me.toolStripSeparator10.Name = "toolStripSeparator10"
        Me.toolStripSeparator10.Size = New System.Drawing.Size(149, 6)
        '
        'aboutToolStripMenuItem
        '
        Me.aboutToolStripMenuItem.Image = CType(resources.GetObject("aboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem"
        Me.aboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.aboutToolStripMenuItem.Text = "&About"
        AddHandler Me.aboutToolStripMenuItem.Click, AddressOf Me.AboutToolStripMenuItemClick
        '
        'BaseStrip
        '
        Me.BaseStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BaseStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BS_BriefName, Me.toolStripLabel1, Me.BS_Author, Me.BS_Club, Me.BS_Region, Me.BS_Modified, Me.SaveIndicator})
        Me.BaseStrip.Location = New System.Drawing.Point(0, 490)
        Me.BaseStrip.Name = "BaseStrip"
        Me.BaseStrip.Size = New System.Drawing.Size(809, 25)
        Me.BaseStrip.TabIndex = 7
        Me.BaseStrip.Text = "toolStrip3"
        '
        'BS_BriefName
        '
        Me.BS_BriefName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BS_BriefName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BS_BriefName.Image = CType(resources.GetObject("BS_BriefName.Image"), System.Drawing.Image)
        Me.BS_BriefName.Name = "BS_BriefName"
        Me.BS_BriefName.Size = New System.Drawing.Size(120, 22)
        Me.BS_BriefName.Text = "Brief Information"
        '
        'toolStripLabel1
        '
        Me.toolStripLabel1.Name = "toolStripLabel1"
        Me.toolStripLabel1.Size = New System.Drawing.Size(19, 22)
        Me.toolStripLabel1.Text = "    "
        '
        'BS_Author
        '
        Me.BS_Author.Image = CType(resources.GetObject("BS_Author.Image"), System.Drawing.Image)
        Me.BS_Author.Name = "BS_Author"
        Me.BS_Author.Size = New System.Drawing.Size(63, 22)
        Me.BS_Author.Text = "Author:"
        '
        'BS_Club
        '
        Me.BS_Club.Image = CType(resources.GetObject("BS_Club.Image"), System.Drawing.Image)
        Me.BS_Club.Name = "BS_Club"
        Me.BS_Club.Size = New System.Drawing.Size(51, 22)
        Me.BS_Club.Text = "Club:"
        '
        'BS_Region
        '
        Me.BS_Region.Image = CType(resources.GetObject("BS_Region.Image"), System.Drawing.Image)
        Me.BS_Region.Name = "BS_Region"
        Me.BS_Region.Size = New System.Drawing.Size(63, 22)
        Me.BS_Region.Text = "Region:"
        '
        'BS_Modified
        '
        Me.BS_Modified.Image = CType(resources.GetObject("BS_Modified.Image"), System.Drawing.Image)
        Me.BS_Modified.Name = "BS_Modified"
        Me.BS_Modified.Size = New System.Drawing.Size(74, 22)
        Me.BS_Modified.Text = "Modified:"
        '
        'SaveIndicator
        '
        Me.SaveIndicator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SaveIndicator.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveIndicator.Name = "SaveIndicator"
        Me.SaveIndicator.Size = New System.Drawing.Size(41, 22)
        Me.SaveIndicator.Text = "Saved"
        Me.SaveIndicator.Visible = False
        '
        'DummyRichTextBox
        '
        Me.DummyRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.DummyRichTextBox.Name = "DummyRichTextBox"
        Me.DummyRichTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.DummyRichTextBox.Size = New System.Drawing.Size(5, 5)
        Me.DummyRichTextBox.TabIndex = 0
        Me.DummyRichTextBox.Text = ""
        Me.DummyRichTextBox.Visible = False
        '
        'treeViewFolderBrowser
        '
        Me.treeViewFolderBrowser.Description = "Select the destination folder:"
        '
        'SaveIndicatorTimer
        '
        Me.SaveIndicatorTimer.Interval = 2000
        AddHandler Me.SaveIndicatorTimer.Tick, AddressOf Me.SaveIndicatorTimerTick
        '
        'onlineHelpToolStripMenuItem
        '
        Me.onlineHelpToolStripMenuItem.Name = "onlineHelpToolStripMenuItem"
        Me.onlineHelpToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.onlineHelpToolStripMenuItem.Text = "&Online Help..."
        AddHandler Me.onlineHelpToolStripMenuItem.Click, AddressOf Me.OnlineHelpToolStripMenuItemClick
        '
        'Form3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(809, 515)
        Me.Controls.Add(Me.BaseStrip)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.menuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form3"
        Me.Text = "Untitled - Milavio"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.BriefInfoBox.ResumeLayout(False)
        Me.BriefInfoBox.PerformLayout()
        Me.panel2.ResumeLayout(False)
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip2.ResumeLayout(False)
        Me.toolStrip2.PerformLayout()
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.contextMenuStrip2.ResumeLayout(False)
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.BaseStrip.ResumeLayout(False)
        Me.BaseStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
