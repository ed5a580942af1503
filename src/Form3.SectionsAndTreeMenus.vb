Partial Public Class Form3
	Inherits System.Windows.Forms.Form

	Sub ListView1DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		' The items that are selected are moved to the drop index
		Dim i As Integer, DropIndex As Integer, DropItem As ListViewItem, pPos As Point
		Dim MovedItems() As ListViewItem, MovedIndex() As Integer, CurrItem As ListViewItem, j As Integer
		Dim k As Integer 

		'Hide the Indicator panel
		DropIndicator.Visible = False

		If listView1.SelectedItems.Count() = 0 Then Exit Sub

		'Get the drop location
		pPos = listView1.PointToClient(New Point(e.X, e.Y))
		' The drop row is taken from the indicator panel's position, not the mouse position, so
		' the row used always matches the line the user saw. When no row is found, the items are
		' moved to the end.
		DropItem = listView1.GetItemAt(pPos.X, DropIndicator.Top - 16)

		'Don't know if this is the correct behaviour...
		If DropItem Is Nothing Then DropIndex = listView1.Items.Count() Else DropIndex = DropItem.Index

		'Save the selected items so they remain selected after the drag
		ReDim MovedItems(listView1.SelectedItems.Count)
		ReDim MovedIndex(listView1.SelectedItems.Count)
		For i = 0 To listView1.SelectedItems.Count - 1
			MovedItems(i) = listView1.SelectedItems.Item(i)
			MovedIndex(i) = listView1.SelectedItems.Item(i).Index
		Next

		'The above ensures that we get the right index (this seems to be broken in .Net)
		'Now for each item that's going to be moved, add a blank row, then shift the rows down
		'copy it to the DropIndex and delete the original
		AddUndoPoint()
		' Each selected item is moved in turn. A blank row is appended, rows from j down are
		' shifted one place to open a gap at j, the item is copied into the gap, and the old copy
		' is deleted. Example: with rows A B C D, moving D (3) to 1 shifts to A B B C D,
		' MovedIndex becomes 4, copying gives A D B C D, and deleting row 4 leaves A D B C.
		For i = 0 To listView1.SelectedItems.Count - 1
			CurrItem = MovedItems(i)
			j = DropIndex
			' CurrItem.Index is the item's place before the drag, because the list is only
			' reloaded after the loop. Dropping an item onto itself ends all remaining moves.
			If j = CurrItem.Index Then Exit For
			' When moving upward, each later item goes one row below the one before it, so the
			' selection keeps its order.
			If DropIndex < CurrItem.Index Then j = j + i
			Evidence.Rows.Add("")
			' Only columns 0 to 7 are copied. Every Evidence row must use exactly this layout,
			' which is also the layout of EvidenceBackCode.
			For k = Evidence.Rows.Count - 1 To j + 1 Step -1
				Evidence.Rows(k).Item(0) = Evidence.Rows(k - 1).Item(0)
				Evidence.Rows(k).Item(1) = Evidence.Rows(k - 1).Item(1)
				Evidence.Rows(k).Item(2) = Evidence.Rows(k - 1).Item(2)
				Evidence.Rows(k).Item(3) = Evidence.Rows(k - 1).Item(3)
				Evidence.Rows(k).Item(4) = Evidence.Rows(k - 1).Item(4)
				Evidence.Rows(k).Item(5) = Evidence.Rows(k - 1).Item(5)
				Evidence.Rows(k).Item(6) = Evidence.Rows(k - 1).Item(6)
				Evidence.Rows(k).Item(7) = Evidence.Rows(k - 1).Item(7)
			Next
			' Opening the gap pushes every row at or below j down by one, so the saved source
			' indices have to follow.
			For k = 0 To UBound(MovedIndex)
				If MovedIndex(k) >= j Then MovedIndex(k) = MovedIndex(k) + 1
			Next
			Evidence.Rows(j).Item(0) = Evidence.Rows(MovedIndex(i)).Item(0)
			Evidence.Rows(j).Item(1) = Evidence.Rows(MovedIndex(i)).Item(1)
			Evidence.Rows(j).Item(2) = Evidence.Rows(MovedIndex(i)).Item(2)
			Evidence.Rows(j).Item(3) = Evidence.Rows(MovedIndex(i)).Item(3)
			Evidence.Rows(j).Item(4) = Evidence.Rows(MovedIndex(i)).Item(4)
			Evidence.Rows(j).Item(5) = Evidence.Rows(MovedIndex(i)).Item(5)
			Evidence.Rows(j).Item(6) = Evidence.Rows(MovedIndex(i)).Item(6)
			Evidence.Rows(j).Item(7) = Evidence.Rows(MovedIndex(i)).Item(7)
			If Flag_DelKluge = True Then
				EvRowDelete(MovedIndex(i), True)
			Else
				' AcceptChanges removes the deleted row at once. Without it, row indices would not
				' close up, and the index adjustment below would be wrong.
				Evidence.Rows(MovedIndex(i)).Delete()
				Evidence.AcceptChanges()
			End If
			'Adjust the remainder of the move index
			For k = i + 1 To UBound(MovedIndex)
				If MovedIndex(k) > MovedIndex(i) Then MovedIndex(k) = MovedIndex(k) - 1
			Next
		Next

		' It seems to be quicker just to reload the whole list
		UpdateEvidenceView(0, listView1.Items.Count - 1)
		FileModified = True
	End Sub
	
	Sub ToolStrip_SectionClick(ByVal sender As Object, ByVal e As System.EventArgs)
		AddUndoPoint()
		listView1.SelectedIndices.Clear()
		EvidenceBackCode(0) = "HEAD"
		EvidenceBackCode(1) = ""
		EvidenceBackCode(2) = "New Section"
		EvidenceBackCode(3) = ""
		EvidenceBackCode(4) = ""
		EvidenceBackCode(5) = ""
		EvidenceBackCode(6) = ""
		EvidenceBackCode(7) = ""
		Evidence.Rows.Add(EvidenceBackCode)
		UpdateEvidenceView(Evidence.Rows.Count - 1, Evidence.Rows.Count - 1)
		' The Delete shortcut is cleared so that pressing Delete while naming the new section
		' reaches the label editor instead of the menu item.
		deleteToolStripMenuItem.ShortcutKeys = Keys.None
		listView1.LabelEdit = True
		' This assumes list items and Evidence rows match one to one, so the new row is the last
		' item.
		listView1.Items(Evidence.Rows.Count - 1).BeginEdit()
		FileModified = True
	End Sub
	
	
	Sub ToolStrip_TextClick(ByVal sender As Object, ByVal e As System.EventArgs)
		 PopupAddEvidence(1)
	End Sub
	
	Sub ToolStrip_RightClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim i As Integer
		If listView1.SelectedItems.Count = 0 Then Exit Sub
		AddUndoPoint()
		FileModified = True
		For i = 0 To listView1.SelectedItems.Count - 1
			' Only section rows are indented. There are two levels: "-> " and "--> ". A row
			' already at "--> " is left unchanged.
			If Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(0) = "HEAD" Then
				 If Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 1, 4) = "--> " Then
				 Else
					 If Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 1, 3) = "-> " Then
						 Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2) = "--> " & Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 4)
					 Else
						 Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2) = "-> " + Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2)
					 End If
				 End If
			End If
		Next i
		UpdateEvidenceView(listView1.SelectedItems.Item(0).Index, listView1.Items.Count - 1)
	End Sub
	
	Sub ToolStrip_LeftClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim i As Integer
		If listView1.SelectedItems.Count = 0 Then Exit Sub
		AddUndoPoint()
		FileModified = True
		For i = 0 To listView1.SelectedItems.Count - 1
			If Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(0) = "HEAD" Then
				 If Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 1, 4) = "--> " Then
					 Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2) = "-> " & Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 5)
				 ElseIf Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 1, 3) = "-> " Then
					 ' Mid from position 4 drops the three characters of "-> ", so "-> X" becomes
					 ' "X".
					 Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2) = Mid(Evidence.Rows(listView1.SelectedItems.Item(i).Index).Item(2), 4)
				 End If
			End If
		Next i
		UpdateEvidenceView(listView1.SelectedItems.Item(0).Index, listView1.Items.Count - 1)
	End Sub
	
	Sub CleanBriefToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim i As Integer, num_removedA As Integer, num_removedS As Integer, num_sources As Integer, first_source As String, j As Integer
		Dim foundA As Boolean
		If MsgBox("This will remove all unused sources and authors from the brief. Are you sure you want to continue?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Milavio") <> MsgBoxResult.Yes Then Exit Sub
		AddUndoPoint()
		num_removedS = 0
		num_removedA = 0
		first_source = ""
		For i = 1 To UBound(Sources, 2)
			foundA = False
			For j = 0 To Evidence.Rows.Count - 1
				' Column 0 holds the source number as text. Val of "HEAD" is 0, so section rows
				' never match a source, because source numbers start at 1.
				If Val(Evidence.Rows(j).Item(0)) = i Then
					foundA = True
					Exit For
				End If
			Next
			' An unused source is kept only when field 3 is "1" and field 8 is empty.
			If foundA = False And ((Sources(3, i) <> "1") Or (Sources(8, i) <> "")) Then
				' Slots that are already blank are cleared again but not counted.
				If Sources(2, i) <> "" Then num_removedS = num_removedS + 1
				For j = 1 To UBound(Sources, 1)
					Sources(j, i) = ""
				Next j
				For j = 0 To FForm1.ComboBox1.Items.Count - 1
					' List entries end in a 6-character number, which is the slot index in
					' Sources.
					If Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.Items(j), 6)) = i Then
						FForm1.ComboBox1.Items.RemoveAt(j)
						Exit For
					End If
				Next j
			End If
		Next i
		For i = 1 To UBound(Authors, 2)
			' Authors are checked only after the unused sources have been cleared. This order lets
			' an author whose only sources were just removed also count as unused.
			num_sources = FForm2.SourcesUsingAuthor(i, first_source)
			If num_sources = 0 Then
				If Authors(1, i) <> "" Then num_removedA = num_removedA + 1
				For j = 1 To UBound(Authors, 1)
					Authors(j, i) = ""
				Next j
				For j = 0 To FForm2.CheckedListBox1.Items.Count - 1
					If Val(Microsoft.VisualBasic.Right(FForm2.CheckedListBox1.Items(j), 6)) = i Then
						FForm2.CheckedListBox1.Items.RemoveAt(j)
						Exit For
					End If
				Next j
			End If
		Next i
		' Str puts a leading space before positive numbers, and Trim removes it.
		MsgBox(Trim(Str(num_removedS)) & " unused sources and " & Trim(Str(num_removedA)) & " unused authors removed.", MsgBoxStyle.Information, "Milavio")
		FileModified = True
	End Sub
	
	Sub LaunchUpdater()
		FUpdater.ShowDialog()
		If UpdateKillApp = True Then
			ShutDownApp()
		End If
	End Sub
	
	
	Sub ContextMenuStrip1Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
		' Under Mono the menu opens before TreeView1NodeMouseClick, so the node under the mouse is selected here.
		If TreeView1.GetNodeAt(TreeView1.PointToClient(MousePosition)) IsNot Nothing Then TreeView1.SelectedNode = TreeView1.GetNodeAt(TreeView1.PointToClient(MousePosition))
		If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Index = -1 Then
			e.Cancel = True
			Exit Sub
		End If
		' Image index 1 marks a folder. A node whose text holds a directory separator holds a whole path
		' rather than a name. It is treated as the tree root and cannot be opened, deleted,
		' renamed or moved.
		If TreeView1.SelectedNode.ImageIndex <> 1 And InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) = 0 Then
			openToolStripMenuItem1.Enabled = True
			deleteToolStripMenuItem1.Enabled = True
			renameToolStripMenuItem.Enabled = True
			moveToolStripMenuItem.Enabled = True
		Else
			openToolStripMenuItem1.Enabled = False
			If InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then
				deleteToolStripMenuItem1.Enabled = False
				renameToolStripMenuItem.Enabled = False
				moveToolStripMenuItem.Enabled = False
			Else
				deleteToolStripMenuItem1.Enabled = True
				renameToolStripMenuItem.Enabled = True
				moveToolStripMenuItem.Enabled = True
			End If
		End If
		If InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then
			openLocationToolStripMenuItem.Enabled = False
		Else
			openLocationToolStripMenuItem.Enabled = True
		End If
	End Sub
	
	Sub TreeView1NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
		' Right-clicking selects the node, so the context menu works on the clicked node instead
		' of the previous selection.
		If e.Button = Windows.Forms.MouseButtons.Right Then
			TreeView1.SelectedNode = e.Node
		End If
	End Sub
	
	Sub OpenToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If TreeView1.SelectedNode.Index = -1 Or InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then Exit Sub
		TreeViewLoad()
	End Sub
	
	Sub DeleteToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If TreeView1.SelectedNode.Index = -1 Or InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then Exit Sub
		Try
			If TreeView1.SelectedNode.ImageIndex = 1 Then
				' If the user cancels a dialog, an exception is thrown. The catch then leaves the
				' node in the tree.
				Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(TreeView1.SelectedNode.FullPath, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
				' If the open brief sits inside the deleted folder, a new empty brief is started. Paths are
				' compared with "/" as "\": the tree joins names with "\", a dialog's path under Mono has "/".
				If Replace(TreeView1.SelectedNode.FullPath & "\", "/", "\") = Replace(Microsoft.VisualBasic.Left(SaveFileDialog1.FileName, Len(TreeView1.SelectedNode.FullPath) + 1), "/", "\") Then
					NewFile()
				End If
			Else
				Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(TreeView1.SelectedNode.FullPath, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
				If Replace(TreeView1.SelectedNode.FullPath, "/", "\") = Replace(SaveFileDialog1.FileName, "/", "\") Then
					NewFile()
				End If
			End If
		Catch Err As Exception
			Exit Sub
		End Try
		TreeView1.SelectedNode.Remove()
	End Sub
	
	Sub MoveToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		If TreeView1.SelectedNode.Index = -1 Or InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then Exit Sub
		treeViewFolderBrowser.SelectedPath = TreeView1.SelectedNode.Parent.FullPath
		If treeViewFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
			If TreeView1.SelectedNode.ImageIndex = 1 Then
				' The open brief's path is rewritten before the folder moves. Example: FullPath
				' "R\Old" with FileName "R\Old\a.brf", moved to "T", gives "T\Old\a.brf".
				If Replace(TreeView1.SelectedNode.FullPath & "\", "/", "\") = Replace(Microsoft.VisualBasic.Left(SaveFileDialog1.FileName, Len(TreeView1.SelectedNode.FullPath) + 1), "/", "\") Then SaveFileDialog1.FileName = treeViewFolderBrowser.SelectedPath & "\" & TreeView1.SelectedNode.Text & Mid(SaveFileDialog1.FileName, Microsoft.VisualBasic.Len(TreeView1.SelectedNode.FullPath) + 1)
				Microsoft.VisualBasic.FileIO.FileSystem.MoveDirectory(TreeView1.SelectedNode.FullPath, treeViewFolderBrowser.SelectedPath & "\" & TreeView1.SelectedNode.Text)
				PopulateBriefTree()
			Else
				Microsoft.VisualBasic.FileIO.FileSystem.MoveFile(TreeView1.SelectedNode.FullPath, treeViewFolderBrowser.SelectedPath & "\" & TreeView1.SelectedNode.Text)
				If Replace(TreeView1.SelectedNode.FullPath, "/", "\") = Replace(SaveFileDialog1.FileName, "/", "\") Then SaveFileDialog1.FileName = treeViewFolderBrowser.SelectedPath & "\" & TreeView1.SelectedNode.Text
				PopulateBriefTree()
			End If
		End If
	End Sub
	
	Sub RenameToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim NewName As String
		Dim Prompt As String
		Dim OldName As String
		Dim Response As String
		If TreeView1.SelectedNode.Index = -1 Or InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then Exit Sub
		Prompt = "New brief name:"
		If TreeView1.SelectedNode.ImageIndex = 1 Then Prompt = "New folder name:"
		OldName = TreeView1.SelectedNode.Text
		If TreeView1.SelectedNode.ImageIndex <> 1 Then OldName = Mid(OldName, 1, InStrRev(OldName, ".") - 1)
		Response = InputBox(Prompt, "Milavio", OldName)
		' InputBox returns "" on Cancel, so an empty answer means no rename.
		If Response = "" Then Exit Sub
		NewName = Response
		If TreeView1.SelectedNode.ImageIndex <> 1 And InStr(TreeView1.SelectedNode.Text, ".") <> 0 Then
			NewName = NewName + Mid(TreeView1.SelectedNode.Text, InStrRev(TreeView1.SelectedNode.Text, "."))
		End If
		If NewName <> TreeView1.SelectedNode.Text Then
			If TreeView1.SelectedNode.ImageIndex = 1 Then
				If Replace(TreeView1.SelectedNode.FullPath & "\", "/", "\") = Replace(Microsoft.VisualBasic.Left(SaveFileDialog1.FileName, Len(TreeView1.SelectedNode.FullPath) + 1), "/", "\") Then
					SaveFileDialog1.FileName = TreeView1.SelectedNode.Parent.FullPath & "\" & NewName & Mid(SaveFileDialog1.FileName, Microsoft.VisualBasic.Len(TreeView1.SelectedNode.FullPath) + 1)
				End If
				' RenameDirectory and RenameFile take the new name only, not a full path.
				Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(TreeView1.SelectedNode.FullPath, NewName)
			Else
				If Replace(TreeView1.SelectedNode.FullPath, "/", "\") = Replace(SaveFileDialog1.FileName, "/", "\") Then
					' Renaming the open brief also changes its stored name and the window title.
					BriefName = Microsoft.VisualBasic.Left(NewName, InStrRev(NewName, ".") - 1)
					SaveFileDialog1.FileName = TreeView1.SelectedNode.Parent.FullPath & "\" & NewName
					Text = BriefName + " - Milavio"
				End If
				Microsoft.VisualBasic.FileIO.FileSystem.RenameFile(TreeView1.SelectedNode.FullPath, NewName)
			End If
		End If
		TreeView1.SelectedNode.Text = NewName
	End Sub
	
	Sub NewFolderToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Directory As String
		Dim NewName As String
		Directory = ""
		' A new folder goes inside the selected folder or root. If a brief is selected, it goes
		' beside the brief.
		If TreeView1.SelectedNode.ImageIndex = 1 Or TreeView1.SelectedNode.ImageIndex = -1 Then
			Directory = TreeView1.SelectedNode.FullPath
		Else
			Directory = TreeView1.SelectedNode.Parent.FullPath
		End If
		NewName = InputBox("New folder name:", "Milavio", "New Folder")
		If NewName = "" Then Exit Sub
		Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(Directory & "\" & NewName)
		PopulateBriefTree()
	End Sub
	
	Sub OpenLocationToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		If TreeView1.SelectedNode.Index = -1 Or InStr(TreeView1.SelectedNode.Text, IO.Path.DirectorySeparatorChar) Then Exit Sub
		' The path is quoted so that folders with spaces open correctly.
		Shell("explorer """ & TreeView1.SelectedNode.Parent.FullPath & """",AppWinStyle.NormalFocus)
	End Sub
	
	Sub TreeView1DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)    ' Check for the custom TreeNode 
		' Format--if absent then exit 
		Dim targetNode As TreeNode 
		Dim fromNode As TreeNode
		  if not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) then Exit Sub
		  ' Get the selected target node and extract the node to be moved
		  ' from the drop information stream. 
		  targetNode = TreeView1.SelectedNode 
		  fromNode = e.Data.GetData("System.Windows.Forms.TreeNode")
		  ' Check for assorted conditions that can indicate 
		  ' a failed drop return after clean-up. 
		  if fromNode.Text = targetNode.Text then Exit Sub
		  if Not (targetNode.ImageIndex = 1 Or targetNode.ImageIndex = -1) then Exit Sub
		if MsgBox("Are you sure you want to move " & fromNode.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Milavio") <> MsgBoxResult.Yes then Exit Sub
		If fromNode.ImageIndex = 1 Or fromNode.ImageIndex = -1 Then
			' The open brief's saved path is moved along with the folder that holds it.
			If Replace(fromNode.FullPath & "\", "/", "\") = Replace(Microsoft.VisualBasic.Left(SaveFileDialog1.FileName, Len(fromNode.FullPath) + 1), "/", "\") Then
				SaveFileDialog1.FileName = targetNode.FullPath & "\" & fromNode.Text & Mid(SaveFileDialog1.FileName, Microsoft.VisualBasic.Len(fromNode.FullPath)+1)
			end If
			System.IO.Directory.Move(fromNode.FullPath, targetNode.FullPath & "\" & fromNode.Text)
		Else
		  If Replace(SaveFileDialog1.FileName, "/", "\") = Replace(fromNode.FullPath, "/", "\") Then
		  	SaveFileDialog1.FileName = targetNode.FullPath & "\" & fromNode.Text 
		  End If
		  System.IO.File.Move(fromNode.FullPath, targetNode.FullPath & "\" & fromNode.Text)
		End If
		  ' Remove the drop node from its current location 
		  fromNode.Remove() 
		  ' If there is no targetNode add dropNode to the bottom of the tree 
		  ' else add it to the selected node. 
		  if targetNode Is Nothing then
		  	TreeView1.Nodes.Add(fromNode) 
		  else
		  	targetNode.Nodes.Add(fromNode) 
		  end if 
		  ' Ensure the newly created node is visible to 
		  ' the user and select it. 
		  fromNode.EnsureVisible() 
		  TreeView1.SelectedNode = fromNode
	End Sub
	
	Sub TreeView1DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		if e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) then
		  e.Effect = DragDropEffects.Move 
		else
		  e.Effect = DragDropEffects.None 
		end if
	End Sub
	
	Sub TreeView1DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		 if e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = false then Exit Sub
		  ' The drag-and-drop mechanics of the TreeView control handle the  
		  ' automatic scrolling when the user drags a node to the top or  
		  ' bottom of the control. So the only drag-and-drop mechanics that  
		  ' you need to code are the mouse pointer feedback, which this  
		  ' procedure handles. To provide the user with appropriate visual 
		  ' feedback regarding a drop, adjust the target node's position in  
		  ' the TreeView based on the position of the mouse pointer. If the 
		  ' TreeView scrolls, update the TreeView and TargetNode variables. 
		  ' For this example, when the mouse pointer is dragged over a node,  
		  ' that node is selected. If the pointer is above the first  
		  ' fully-displayed node or below the last fully-displayed node,  
		  ' then the next or previous node will scroll into view, if one  
		  ' is available. This allows the entire structure of a treeview to 
		  ' be displayed within a relatively small area. 
		  ' Set the target drop effect to the effect  
		  ' specified in the ItemDrag event handler.
		  Dim targetNode As TreeNode 
		  Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y)) 
		  Dim senderTree As TreeView = CType(sender, TreeView)   
		  targetNode = senderTree.GetNodeAt(pt)   
		  ' If the mouse pointer is not over a treenode, no 
		  ' drop can occur so don't allow the drop. 
		  If targetNode Is Nothing Then
			  e.Effect = DragDropEffects.None
			  Exit Sub
		  End If
		  ' A target that is not selected yet is selected if it is a folder. One selected before the drag
		  ' began gets the walk below as well, and DragDrop refuses it if it is a brief.
		  if targetNode IsNot senderTree.SelectedNode then
			  If (targetNode.ImageIndex = 1) Or (targetNode.ImageIndex = -1) Then
					  ' Select the node to draw attention. 
					  senderTree.SelectedNode = targetNode 
			  Else
			    e.Effect = DragDropEffects.None
			    Exit Sub
			  End If
		  end if
			  ' Retrieve dropNode from the drop information and 
			  ' copy it to position the user has selected. 
			  ' Check the targetNode to ensure it's not the dropNode 
			  ' or targetNode parent. This also ensures a valid drop location.
			  ' True = dropNode is moved to the location provided. 
			  ' See DragDrop method that uses this method for more information.
			    Dim fromNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
			    ' Walks up from the target. Dropping a folder into itself or into one of its own
			    ' subfolders is refused.
			    while (targetNode IsNot Nothing)
				If targetNode IsNot fromNode Then
					targetNode = targetNode.Parent
				Else
					e.Effect = DragDropEffects.None 
					Exit Sub
				End if
			End While
		  e.Effect = DragDropEffects.Move
	End Sub
	
	Sub TreeView1ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
		  ' Start dragging the node. Dragging begins when the left mouse button 
		  ' is pressed down. 
		  DoDragDrop( e.Item, DragDropEffects.Move) 
		  ' This example handles the drop effects in the TreeView.DragDrop event.
	End Sub
	
	Sub ContextMenuStrip2Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
		' A clipboard whose second bound is 0 holds no entries. If nothing is selected as well,
		' the menu has nothing to offer and does not open.
		If listView1.SelectedItems.Count = 0 And UBound(Clipboard_Ev, 2) = 0 Then
			e.Cancel = True
			Exit Sub
		End If
		If listView1.SelectedItems.Count = 0 Then
			cutToolStripMenuItem1.Enabled = False
			copyToolStripMenuItem1.Enabled = False
			deleteToolStripMenuItem2.Enabled = False
			copyAsTextToolStripMenuItem.Enabled = False
		Else
			cutToolStripMenuItem1.Enabled = True
			copyToolStripMenuItem1.Enabled = True
			deleteToolStripMenuItem2.Enabled = True
			copyAsTextToolStripMenuItem.Enabled = True
		End If
		If UBound(Clipboard_Ev, 2) > 0 Then
			pasteToolStripMenuItem1.Enabled = True
		Else
			pasteToolStripMenuItem1.Enabled = False
		End If
		If listView1.Items.Count > 0 Then
			selectAllToolStripMenuItem1.Enabled = True
		Else
			selectAllToolStripMenuItem1.Enabled = False
		End If
	End Sub
	
	Sub CutToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs)
		' These items call the main menu's items, so both menus share one handler.
		cutToolStripMenuItem.PerformClick()
	End Sub
	
	Sub CopyToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs)
		copyToolStripMenuItem.PerformClick()
	End Sub
	
End Class
