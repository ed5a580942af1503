''' <summary>The brief tree on the home folder, the evidence barrel and bulk export (issue 10).</summary>
Public Class BriefTreeTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so TheProgram.Start runs before every test in this
    ''' class.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test. Resetting to a new brief and rebuilding the tree drops
    ''' the folders and files the test made from the view the next test starts with.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                FileModified = False : FForm3.NewFile()
                FForm3.PopulateBriefTree()
            End Sub)
    End Sub

    ''' <summary>The brief of BriefFileTests.MakeBrief with its own tagline, saved by the program.</summary>
    Private Shared Sub Save(ByVal file As String, ByVal tag As String)
        ' Each saved brief gets a distinct tag in row 1, column 1, so a later open can be
        ' identified by that cell. The reset after saving leaves nothing open.
        BriefFileTests.MakeBrief()
        Evidence.Rows(1)(1) = tag
        FForm3.SaveFileDialog1.FileName = file
        FForm3.SaveFile()
        FileModified = False : FForm3.NewFile()
    End Sub

    ''' <summary>The node reached from the tree's root through the names given.</summary>
    Private Shared Function Node(ByVal tree As TreeView, ByVal ParamArray names As String()) As TreeNode
        ' Starts at the one root node and follows the names one level at a time, with an exact
        ' text match. First throws when a name is missing, so the test fails at that step.
        Dim n As TreeNode = tree.Nodes(0)
        For Each name As String In names
            n = n.Nodes.Cast(Of TreeNode).First(Function(k) k.Text = name)
        Next
        Return n
    End Function

    Private Shared Function Listed(ByVal n As TreeNode) As String()
        ' Each child becomes "text|image", for example "sub|1". The assertions expect image 1 for
        ' folders and 0, 2 and 3 for .brf, .xBrief and .OBF files.
        Return n.Nodes.Cast(Of TreeNode).Select(Function(k) k.Text & "|" & k.ImageIndex).ToArray()
    End Function

    ''' <summary>Raises a handler the form keeps private, as its event does.</summary>
    Private Shared Sub Raise(ByVal owner As Form, ByVal handler As String, ByVal sender As Object)
        ' Reflection finds the non-public instance method by name and calls it with an event
        ' handler's (sender, EventArgs.Empty) arguments. A wrong name makes GetMethod return
        ' Nothing, and the Invoke then throws.
        owner.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(owner, {sender, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub TheTreeListsSubfoldersAndBriefsInAnyCaseAndOpensThemByEnterAndDoubleClick()
        Dim Folder As String = NewFolder("tree")
        ' The empty subfolder checks that a folder with no briefs is still listed.
        Directory.CreateDirectory(Folder & "/sub/empty")
        Run(Sub()
                ' The mixed-case extensions check that briefs are recognised whatever the case.
                Save(Folder & "/a.brf", "Tree A") : Save(Folder & "/sub/b.xBrief", "Tree B") : Save(Folder & "/sub/C.OBF", "Tree C")
                Dim T As TreeView = FForm3.TreeView1
                ' F5 in the KeyUp handler rebuilds the tree, so it picks up the files just saved.
                FForm3.TreeView1KeyUp(T, New KeyEventArgs(Keys.F5))
                ' "sub" is listed before "a.brf", so folders are expected ahead of files.
                Assert.Equal({"sub|1", "a.brf|0"}, Listed(Node(T, "tree")))
                Assert.Equal({"empty|1", "b.xBrief|2", "C.OBF|3"}, Listed(Node(T, "tree", "sub")))
                T.SelectedNode = Node(T, "tree", "a.brf")
                FForm3.TreeView1KeyUp(T, New KeyEventArgs(Keys.Enter))
                ' Enter opens the selected brief. Its tag appears in row 1, and the window title
                ' uses the file name without its extension.
                Assert.Equal({"Tree A", "a - Milavio"}, {Evidence.Rows(1)(1), FForm3.Text})
                T.SelectedNode = Node(T, "tree", "sub", "C.OBF")
                ' TreeView1_DoubleClick is private, so it is invoked through Raise with the tree
                ' as sender.
                Raise(FForm3, "TreeView1_DoubleClick", T)
                Assert.Equal({"Tree C", "C - Milavio"}, {Evidence.Rows(1)(1), FForm3.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub TheTreeMenusAndDragMakeRenameMoveAndDeleteOnDiskButLeaveTheRoot()
        Dim Folder As String = NewFolder("tree2")
        Directory.CreateDirectory(Folder & "/sub")
        Run(Sub()
                Save(Folder & "/a.brf", "Tree A")
                FForm3.PopulateBriefTree()
                Dim T As TreeView = FForm3.TreeView1
                T.SelectedNode = Node(T, "tree2")
                ' The name dialog is answered "made" with OK, and the folder must appear under the
                ' selected root's folder.
                OptionsTests.Modal(Nothing, Sub() FForm3.NewFolderToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "OK", "made"))
                Assert.True(Directory.Exists(Folder & "/made"))
                ' Renaming the open brief renames its window too.
                T.SelectedNode = Node(T, "tree2", "a.brf")
                ' TreeViewLoad opens the selected brief, so the rename that follows applies to the
                ' open file and its title.
                FForm3.TreeViewLoad()
                OptionsTests.Modal(Nothing, Sub() FForm3.RenameToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "OK", "b"))
                Assert.Equal({False, True}, {File.Exists(Folder & "/a.brf"), File.Exists(Folder & "/b.brf")})
                Assert.Equal("b - Milavio", FForm3.Text)
                ' The move asks for its destination through treeViewFolderBrowser. Setting
                ' SelectedPath before OK picks "made".
                OptionsTests.Modal(Nothing, Sub() FForm3.MoveToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                   Sub(d)
                                       CType(Field(FForm3, "treeViewFolderBrowser"), FolderBrowserDialog).SelectedPath = Folder & "/made"
                                       OptionsTests.Press(d, "OK")
                                   End Sub)
                Assert.True(File.Exists(Folder & "/made/b.brf"))
                ' Dragging a folder onto another moves it there.
                Dim From As TreeNode = Node(T, "tree2", "sub")
                T.SelectedNode = Node(T, "tree2", "made")
                ' The drop point is 0, 0, so the test relies on the selected node, "made", as the
                ' destination. The confirmation is answered Yes.
                OptionsTests.Modal(Nothing, Sub() FForm3.TreeView1DragDrop(T, New DragEventArgs(New DataObject(From), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)), Sub(d) OptionsTests.Press(d, "Yes"))
                Assert.Equal({"b.brf|0", "sub|1"}, Listed(Node(T, "tree2", "made")))
                Assert.True(Directory.Exists(Folder & "/made/sub"))
                ' Dragging a folder over its own subfolder, selected before the drag began, is refused.
                Dim Over As TreeNode = Node(T, "tree2", "made", "sub")
                T.SelectedNode = Over : Over.EnsureVisible()
                ' A point 4 pixels inside the node's top-left corner, turned into screen
                ' coordinates, lands on Over. EnsureVisible beforehand makes its Bounds
                ' meaningful.
                Dim At As Point = T.PointToScreen(Over.Bounds.Location + New Size(4, 4))
                Dim Drag As New DragEventArgs(New DataObject(Node(T, "tree2", "made")), 0, At.X, At.Y, DragDropEffects.Move, DragDropEffects.Move)
                FForm3.TreeView1DragOver(T, Drag)
                ' Effect None means dropping "made" onto its own subfolder is refused.
                Assert.Equal(DragDropEffects.None, Drag.Effect)
                ' A folder takes the name typed, with a dot or without.
                For Each Name As String In {"sub.v2", "sub"}
                    OptionsTests.Modal(Nothing, Sub() FForm3.RenameToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "OK", Name))
                Next
                Assert.Equal({"sub"}, Directory.GetDirectories(Folder & "/made").Select(AddressOf Path.GetFileName))
                T.SelectedNode = Node(T, "tree2", "made", "sub")
                ' Delete is called directly rather than through Modal, as the test expects no
                ' dialog. A folder is removed first, then a brief, leaving "made" empty on disk
                ' and in the tree.
                FForm3.DeleteToolStripMenuItem1Click(Nothing, EventArgs.Empty)
                T.SelectedNode = Node(T, "tree2", "made", "b.brf")
                FForm3.DeleteToolStripMenuItem1Click(Nothing, EventArgs.Empty)
                Assert.Empty(Directory.GetFileSystemEntries(Folder & "/made"))
                Assert.Empty(Listed(Node(T, "tree2", "made")))
                ' The root, the home folder itself, offers none of them.
                T.SelectedNode = T.Nodes(0)
                FForm3.ContextMenuStrip1Opening(Nothing, New ComponentModel.CancelEventArgs())
                ' With the root selected, all four items, delete, rename, move and open location,
                ' must be disabled.
                Assert.Equal({False, False, False, False}, {"deleteToolStripMenuItem1", "renameToolStripMenuItem", "moveToolStripMenuItem", "openLocationToolStripMenuItem"}.Select(Function(m) CType(Field(FForm3, m), ToolStripMenuItem).Enabled))
                ' Delete on the root must leave the base folder on disk.
                FForm3.DeleteToolStripMenuItem1Click(Nothing, EventArgs.Empty)
                Assert.True(Directory.Exists(Folder))
                ' With no base folder the tree is empty, and its menu does not open.
                FOptions.HomeFolder.Text = "" : FForm3.PopulateBriefTree()
                Dim Menu As New ComponentModel.CancelEventArgs()
                Try
                    FForm3.ContextMenuStrip1Opening(T, Menu)
                Finally
                    FOptions.HomeFolder.Text = HomeFolder
                End Try
                ' Cancel set to True means the menu does not open.
                Assert.True(Menu.Cancel)
            End Sub)
    End Sub

    <Fact>
    Public Sub ARightClickOnABriefOpensTheMenuForThatBriefNotForTheNodeSelectedBefore()
        Dim Folder As String = NewFolder("tree3")
        Run(Sub()
                Save(Folder & "/a.brf", "Tree A")
                FForm3.PopulateBriefTree()
                Dim T As TreeView = FForm3.TreeView1, Brief As TreeNode = Node(T, "tree3", "a.brf")
                ' The root is selected first, so the test can show that the menu moves the
                ' selection to the node under the mouse.
                T.SelectedNode = T.Nodes(0)
                Brief.EnsureVisible()
                ' A right-click on the brief: the mouse is on it as the menu opens.
                Cursor.Position = T.PointToScreen(Brief.Bounds.Location + New Size(4, 4))
                FForm3.ContextMenuStrip1Opening(T, New ComponentModel.CancelEventArgs())
                Assert.Same(Brief, T.SelectedNode)
                Assert.Equal({True, True, True, True}, {"openToolStripMenuItem1", "deleteToolStripMenuItem1", "renameToolStripMenuItem", "moveToolStripMenuItem"}.Select(Function(m) CType(Field(FForm3, m), ToolStripMenuItem).Enabled))
            End Sub)
    End Sub

    <Fact>
    Public Sub ABriefOpenedByFileOpenIsFollowedWhenTheTreeRenamesDeletesOrMovesIt()
        Dim Folder As String = NewFolder("tree4")
        Directory.CreateDirectory(Folder & "/Topics/sub") : Directory.CreateDirectory(Folder & "/made")
        Run(Sub()
                Save(Folder & "/Topics/sub/gamma.brf", "Tree G") : Save(Folder & "/Topics/sub/zeta.brf", "Tree Z")
                FForm3.PopulateBriefTree()
                Dim T As TreeView = FForm3.TreeView1
                ' Open goes through the File Open handler and types the path into its dialog with
                ' Choose.
                Dim Open = Sub(file As String) OptionsTests.Modal(Nothing, Sub() FForm3.OpenToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) Choose(d, Folder & "/Topics/sub/" & file, "Open"))
                Open("gamma.brf")
                T.SelectedNode = Node(T, "tree4", "Topics", "sub", "gamma.brf")
                OptionsTests.Modal(Nothing, Sub() FForm3.RenameToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "OK", "epsilon"))
                Assert.Equal("epsilon - Milavio", FForm3.Text)
                ' Saving after the rename must write under the new name. Only epsilon.brf and
                ' zeta.brf may exist, with no gamma.brf written back.
                FForm3.SaveToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal({"epsilon.brf", "zeta.brf"}, Directory.GetFiles(Folder & "/Topics/sub").Select(AddressOf Path.GetFileName).OrderBy(Function(f) f))
                ' Deleted, it leaves the window for a new brief, so Save can't write it back.
                Open("epsilon.brf")
                T.SelectedNode = Node(T, "tree4", "Topics", "sub", "epsilon.brf")
                ' Deleting the open brief switches the window to Untitled, so a later Save has no
                ' path to write back to.
                FForm3.DeleteToolStripMenuItem1Click(Nothing, EventArgs.Empty)
                Assert.Equal("Untitled - Milavio", FForm3.Text)
                ' Its folder dragged into another and back (so the file dialogs find their last folder), Save follows it.
                Dim Drag = Sub(from As TreeNode, onto As TreeNode)
                               T.SelectedNode = onto
                               OptionsTests.Modal(Nothing, Sub() FForm3.TreeView1DragDrop(T, New DragEventArgs(New DataObject(from), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)), Sub(d) OptionsTests.Press(d, "Yes"))
                               FForm3.SaveToolStripMenuItemClick(Nothing, EventArgs.Empty)
                           End Sub
                Open("zeta.brf")
                Drag(Node(T, "tree4", "Topics", "sub"), Node(T, "tree4", "made"))
                ' Topics must be empty, so the Save did not recreate the old folder.
                Assert.Empty(Directory.GetFileSystemEntries(Folder & "/Topics"))
                ' Moving the folder back returns it to where the file dialogs last looked.
                Drag(Node(T, "tree4", "made", "sub"), Node(T, "tree4", "Topics"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangingTheBaseFolderInOptionsShowsTheNewTreeWithItsRootSelected()
        Dim Other As String = NewFolder("base2")
        Run(Sub()
                Save(Other & "/b.brf", "Base B")
                FForm3.PopulateBriefTree()
                Dim T As TreeView = FForm3.TreeView1
                T.SelectedNode = Node(T, "base2", "b.brf")
                ' Switching to Other and then back to HomeFolder leaves the base folder as the
                ' other tests expect it.
                For Each Base As String In {Other, HomeFolder}
                    OptionsTests.Modal(FOptions, Sub() FForm3.OptionsToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                       Sub(o)
                                           FOptions.HomeFolder.Text = Base
                                           OptionsTests.Click(FOptions.Button1)
                                       End Sub)
                    ' The root node's text is the base folder's full path, and the root becomes
                    ' selected even though b.brf was selected before.
                    Assert.Equal(Base, T.Nodes(0).Text)
                    Assert.Same(T.Nodes(0), T.SelectedNode)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TheBarrelFindsACardByTagOrTextInAnyCaseAndCopiesItWithItsSourceAndAuthorsIntoTheBrief()
        Dim Folder As String = NewFolder("barrel")
        Run(Sub()
                BriefFileTests.MakeBrief()
                ' Three distinct words let each search below target a single column of row 1.
                Evidence.Rows(1)(1) = "Barrel zeta" : Evidence.Rows(1)(2) = "Yodel evidence" : Evidence.Rows(1)(3) = "Qwertycat"
                AuthorBackCode = {"", "Sam Poe", "Editor", ""}
                ' Column 0 of the card gives its source slot through Val. The author reference
                ' that AddAuthorFromBackcode returns is appended to field 9 with a Chr(1)
                ' separator, the list that the last assertion splits.
                Sources(9, Val(Evidence.Rows(1)(0))) &= FForm3.AddAuthorFromBackcode() & Chr(1)
                FForm3.SaveFileDialog1.FileName = Folder & "/cards.brf"
                FForm3.SaveFile()
                FileModified = False : FForm3.NewFile()
                ' Found types the search text, clicks button3 and returns the number of rows left
                ' in EvidenceB.
                Dim Found = Function(Text As String)
                                FBarrel.ComboBox1.Text = Text
                                OptionsTests.Click(FBarrel.button3)
                                Return EvidenceB.Rows.Count
                            End Function
                OptionsTests.Modal(FBarrel, Sub() FForm3.EvidenceBarrelToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                   Sub(b)
                                       ' button1 loads every card, and the label must count all of
                                       ' them.
                                       OptionsTests.Click(FBarrel.button1)
                                       Dim Cards As Integer = EvidenceBF.Rows.Count
                                       Assert.Equal("Showing " & Cards & " of " & Cards & " cards", CType(Field(FBarrel, "label2"), Label).Text)
                                       ' The text from column 3 finds nothing, while the column 1
                                       ' and column 2 texts each find one card despite their
                                       ' changed case.
                                       Assert.Equal({0, 1, 1}, {Found("qwertycat"), Found("barrel ZETA"), Found("YODEL")})
                                       Assert.Equal("Showing 1 of " & Cards & " cards", CType(Field(FBarrel, "label2"), Label).Text)
                                       ' The first found row is selected, button2 copies it and
                                       ' Button5 closes the barrel. The paste below puts the
                                       ' copied card into the brief.
                                       FBarrel.DataGrid1.CurrentRowIndex = 0
                                       OptionsTests.Click(FBarrel.button2)
                                       OptionsTests.Click(FBarrel.Button5)
                                   End Sub)
                ' The main form must be enabled again once the barrel has closed.
                Assert.True(FForm3.Enabled)
                FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Dim Card As DataRow = Evidence.Rows(0)
                Assert.Equal({"Barrel zeta", "Yodel evidence", "Qwertycat"}, {Card(1), Card(2), Card(3)})
                Dim S As Integer = Val(Card(0))
                Assert.Equal("The Article", Sources(2, S))
                ' Field 9 is split on Chr(1), blanks are dropped and each index is looked up in
                ' Authors(1, index). The card must carry the brief's first author and the added
                ' one, in that order.
                Assert.Equal({"Jane Roe", "Sam Poe"}, Split(Sources(9, S), Chr(1)).Where(Function(a) a <> "").Select(Function(a) Authors(1, Val(a))))
            End Sub)
    End Sub

    ''' <summary>Types a path into a file dialog's name box and presses its button.</summary>
    Friend Shared Sub Choose(ByVal d As Form, ByVal file As String, ByVal button As String)
        ' The file name box is taken to be the first combo box in DropDown style. First throws if
        ' the dialog has none.
        OptionsTests.All(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        OptionsTests.Press(d, button)
    End Sub

    <Fact>
    Public Sub BulkExportQueuesFromTheTreeAndByDateAndWritesOneFsxWithDuplexBlanksOrOneFsxEach()
        Dim Folder As String = NewFolder("bulk"), Out As String = NewFolder("bulk-out")
        Dim Q As ListBox = FBulkExport.Queue
        ' A queue entry holds the brief's name before its first Chr(1), and Queued keeps only
        ' those names, trimmed.
        Dim Queued = Function() Q.Items.Cast(Of String).Select(Function(x) Split(x, Chr(1))(0).Trim()).ToArray()
        Dim Queue = Sub()
                        Dim T As TreeView = FBulkExport.TreeView1
                        T.SelectedNode = Node(T, "bulk", "one.brf")
                        ' Enter is pressed three times on one.brf, yet a single entry is expected,
                        ' so a brief already queued is not added again.
                        For i As Integer = 1 To 3 : FBulkExport.TreeView1KeyUp(T, New KeyEventArgs(Keys.Enter)) : Next
                        T.SelectedNode = Node(T, "bulk", "two.obf")
                        Raise(FBulkExport, "TreeView1DoubleClick", T)
                        Assert.Equal({"one.brf", "two.obf"}, Queued())
                    End Sub
        Run(Sub()
                Save(Folder & "/one.brf", "Bulk one") : Save(Folder & "/two.obf", "Bulk two")
                ' The brief open before, saved through Save As (not the last one opened), is open again after.
                BriefFileTests.MakeBrief()
                OptionsTests.Modal(Nothing, Sub() FForm3.SaveAsToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) Choose(d, Out & "/open.brf", "Save"))
                ' Clearing OpenFileDialog1's FileName leaves the path chosen in Save As as the
                ' only record of the open brief.
                FForm3.OpenFileDialog1.FileName = ""
                OptionsTests.Modal(FBulkExport, Sub() FForm3.BulkExportToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                   Sub(b)
                                       Dim Picker = CType(Field(FBulkExport, "dateTimePicker1"), DateTimePicker)
                                       ' A date of tomorrow queues nothing. With yesterday, every
                                       ' queued name must be one of the two briefs.
                                       Picker.Value = Today.AddDays(1) : OptionsTests.Click(FBulkExport.button4)
                                       Assert.Empty(Queued())
                                       Picker.Value = Today.AddDays(-1) : OptionsTests.Click(FBulkExport.button4)
                                       Assert.Subset(Queued().ToHashSet(), {"one.brf", "two.obf"}.ToHashSet())
                                       Q.Items.Clear()
                                       Queue()
                                       ' Dragging the second onto the first puts it first; Sort puts them back.
                                       Q.SelectedIndex = 1
                                       ' A screen point just inside item 0. The DataObject carries
                                       ' the selected item's text, so item 1 is dropped onto item
                                       ' 0.
                                       Dim At As Point = Q.PointToScreen(Q.GetItemRectangle(0).Location + New Size(2, 2))
                                       FBulkExport.QueueDragDrop(Q, New DragEventArgs(New DataObject(DataFormats.Text, Q.Text), 0, At.X, At.Y, DragDropEffects.All, DragDropEffects.Move))
                                       Assert.Equal({"two.obf", "one.brf"}, Queued())
                                       ' The link reorders the queue back to one.brf and then
                                       ' two.obf.
                                       FBulkExport.LinkLabel1LinkClicked(Nothing, Nothing)
                                       Assert.Equal({"one.brf", "two.obf"}, Queued())
                                       CType(Field(FBulkExport, "radioButton1"), RadioButton).Checked = True
                                       ' radioButton1 with Duplex writes everything into one file.
                                       ' SelectedIndex -1 clears the chosen format.
                                       FBulkExport.Duplex.Checked = True : FBulkExport.FileFormat.SelectedIndex = -1
                                       OptionsTests.Modal(Nothing, Sub() FBulkExport.Button1Click(Nothing, EventArgs.Empty),
                                                          Sub(d) Choose(d, Out & "/all.fsx", "Save"))
                                   End Sub)
                Dim All As String = File.ReadAllText(Out & "/all.fsx", Text.Encoding.Default)
                Dim Two As Integer = InStr(All, "Bulk two")
                ' The file must contain "Bulk one", and "Bulk two" must come after the first
                ' occurrence of this two-line escape sequence. And evaluates both sides.
                Assert.True(InStr(All, "Bulk one") > 0 And Two > InStr(All, Chr(27) & "BD" & vbCrLf & Chr(27) & "NB" & vbCrLf))
                ' No file starting with Export may be left in the preferences folder.
                Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(PrefLocation), "Export*"))
                ' The brief open before the export is open again: its title comes from the Save As
                ' path and its row 1 keeps the tag from MakeBrief.
                Assert.Equal({"open - Milavio", "Cards win"}, {FForm3.Text, Evidence.Rows(1)(1)})
                OptionsTests.Modal(FBulkExport, Sub() FForm3.BulkExportToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                   Sub(b)
                                       ' With no base folder the tree is empty: Enter and the date scan add nothing.
                                       FOptions.HomeFolder.Text = "" : FBulkExport.PopulateBriefTree()
                                       Try
                                           FBulkExport.TreeView1KeyUp(FBulkExport.TreeView1, New KeyEventArgs(Keys.Enter))
                                           OptionsTests.Click(FBulkExport.button4)
                                       Finally
                                           FOptions.HomeFolder.Text = HomeFolder : FBulkExport.PopulateBriefTree()
                                       End Try
                                       ' A brief added through Browse... as well as from the tree.
                                       OptionsTests.Modal(Nothing, Sub() FBulkExport.Button2Click(Nothing, EventArgs.Empty), Sub(d) Choose(d, Folder & "/one.brf", "Open"))
                                       Assert.Equal({"one.brf"}, Queued())
                                       FBulkExport.TreeView1.SelectedNode = Node(FBulkExport.TreeView1, "bulk", "two.obf")
                                       FBulkExport.TreeView1KeyUp(FBulkExport.TreeView1, New KeyEventArgs(Keys.Enter))
                                       ' radioButton2 with SingleFolder writes one .fsx per brief,
                                       ' each named after its brief, into the folder chosen in
                                       ' folderBrowserDialog1.
                                       CType(Field(FBulkExport, "radioButton2"), RadioButton).Checked = True
                                       FBulkExport.SingleFolder.Checked = True : FBulkExport.FileFormat.SelectedIndex = -1
                                       OptionsTests.Modal(Nothing, Sub() FBulkExport.Button1Click(Nothing, EventArgs.Empty),
                                                          Sub(d)
                                                              CType(Field(FBulkExport, "folderBrowserDialog1"), FolderBrowserDialog).SelectedPath = Out
                                                              OptionsTests.Press(d, "OK")
                                                          End Sub)
                                   End Sub)
                Assert.Contains("Bulk two", File.ReadAllText(Out & "/two.fsx", Text.Encoding.Default))
                Assert.Contains("Bulk one", File.ReadAllText(Out & "/one.fsx", Text.Encoding.Default))
            End Sub)
    End Sub
End Class
