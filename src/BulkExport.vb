Option Explicit On
Imports System.IO

Partial Public Class BulkExport

	Private MouseDownQueue As Boolean
	Private MousePointQueue As Point

#Region "Form control"
	Public Sub BulkExportFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
		' Here, we stop the form from closing and just hide it, instead, unless the program exits.
		If FForm3.Exiting Then Exit Sub
		e.Cancel = True
		Me.Hide()
	End Sub
	Public Sub Button3Click(ByVal sender As Object, ByVal e As EventArgs)
		' Cancel button clicked.
		Me.Hide()
	End Sub
	Public Sub RadioButton1CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Blank duplex pages apply only to a combined file, and a single output folder only to
		' separate files.
		If radioButton1.Checked = True Then
			Me.Duplex.Enabled = True
			Me.SingleFolder.Enabled = False
		Else
			Me.Duplex.Enabled = False
			Me.SingleFolder.Enabled = True
		End If
	End Sub
#End Region

#Region "TreeView"
	Public Sub PopulateBriefTree()
		TreeView1.Nodes.Clear()
		' Under Mono, Clear leaves SelectedNode on a removed node; the new tree starts with none.
		TreeView1.SelectedNode = Nothing

		If FOptions.HomeFolder.Text = "(unset)" Or FOptions.HomeFolder.Text = "" Then Exit Sub

		If Dir(FOptions.HomeFolder.Text, FileAttribute.Directory) = "" Then
			MsgBox("Unable to locate the base folder for the brief tree.", MsgBoxStyle.Exclamation, "Milavio")
			Exit Sub
		End If

		Dim RootNode As TreeNode
		Dim dirName As String = String.Empty

		dirName = FOptions.HomeFolder.Text

		RootNode = TreeView1.Nodes.Add(dirName)
		RootNode.ImageIndex = 1
		RootNode.SelectedImageIndex = 1
		' The root's text is the full home path, so every child's FullPath is a usable file path.
		RootNode.Tag = dirName
		PopulateTreeView(dirName, TreeView1.Nodes(0))
		RootNode.Expand()

	End Sub
	Private Sub PopulateTreeView(ByVal dir As String, ByVal parentNode As TreeNode)
		Dim folder As String = String.Empty
		Try
			' Recurse and populate child nodes.
			Dim subdirectory As String() = IO.Directory.GetDirectories(dir)
			If subdirectory.Length <> 0 Then
				Dim childNode As TreeNode = Nothing
				Dim DirectoryName As String = String.Empty
				For Each folder In subdirectory
					DirectoryName = Path.GetFileName(folder)
					childNode = parentNode.Nodes.Add(DirectoryName)
					childNode.Tag = "folder"
					childNode.ImageIndex = 1
					childNode.SelectedImageIndex = 1
					childNode.ToolTipText = childNode.FullPath
					PopulateTreeView(folder, childNode)
				Next
			End If

			' Add BRF files.
			Dim FilesBRF As String() = GetFilesAnyCase(dir, "*.BRF")
			If FilesBRF.Length <> 0 Then
				Dim childNode As TreeNode = Nothing
				For Each brief As String In FilesBRF
					childNode = parentNode.Nodes.Add(Path.GetFileName(brief))
					childNode.Tag = "file"
					childNode.ImageIndex = 0
					childNode.SelectedImageIndex = 0
					childNode.ToolTipText = childNode.FullPath
				Next
			End If

			' Add XBRIEF files.
			Dim FilesXBR As String() = GetFilesAnyCase(dir, "*.xBrief")
			If FilesXBR.Length <> 0 Then
				Dim childNode As TreeNode = Nothing
				For Each brief As String In FilesXBR
					childNode = parentNode.Nodes.Add(Path.GetFileName(brief))
					childNode.Tag = "file"
					childNode.ImageIndex = 2
					childNode.SelectedImageIndex = 2
					childNode.ToolTipText = childNode.FullPath
				Next
			End If

			' Add OBF files.
			Dim FilesOBR As String() = GetFilesAnyCase(dir, "*.OBF")
			If FilesOBR.Length <> 0 Then
				Dim childNode As TreeNode = Nothing
				For Each brief As String In FilesOBR
					childNode = parentNode.Nodes.Add(Path.GetFileName(brief))
					childNode.Tag = "file"
					childNode.ImageIndex = 3
					childNode.SelectedImageIndex = 3
					childNode.ToolTipText = childNode.FullPath
				Next
			End If

		Catch ex As UnauthorizedAccessException
			' Only access errors are caught. Entries added at this level before the error stay in
			' the tree.
			parentNode.Nodes.Add("Access Denied")
		End Try
	End Sub
	Private Sub TreeView1DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
		TreeViewLoad()
	End Sub
	Public Sub TreeView1KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
		' F5 rebuilds the tree. Enter toggles the brief in the queue.
		If e.KeyValue = Keys.F5 Then PopulateBriefTree()
		If e.KeyValue = Keys.Enter Then TreeViewLoad()
	End Sub
	Public Sub TreeViewLoad()
		If TreeView1.SelectedNode Is Nothing Then Exit Sub
		If UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 4)) = ".BRF" Or _
		   UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 7)) = ".XBRIEF" Or _
		   UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 4)) = ".OBF" Then
			Dim Tempstring As String
			' Add to listbox queue to import for bulk export.
			Tempstring = TreeView1.SelectedNode.Text & Space(64) & Chr(1) & TreeView1.SelectedNode.FullPath
			Dim i As Integer
			For i = 0 To Queue.Items.Count - 1
				' Whole-string match, so choosing a queued brief again removes it instead of
				' adding a duplicate.
				If Queue.Items(i) = Tempstring Then
					Queue.Items.RemoveAt(i)
					Exit Sub
				End If
			Next i
			Queue.Items.Add(Tempstring)

		End If
	End Sub
#End Region

#Region "Queue"
	Public Sub QueueDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
		If Queue.SelectedIndex = -1 Then Exit Sub
		Queue.Items.RemoveAt(Queue.SelectedIndex)
	End Sub
	Public Sub QueueKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
		If e.KeyValue = Keys.Enter Or e.KeyValue = Keys.Delete Then
			If Queue.SelectedIndex = -1 Then Exit Sub
			Queue.Items.RemoveAt(Queue.SelectedIndex)
		End If
	End Sub

	Public Sub Button2Click(ByVal sender As Object, ByVal e As EventArgs)
		' Manual add.
		Dim MultiFiles As String = ""
		If openFileDialog1.ShowDialog = DialogResult.OK Then
			MultiFiles = ""
			For Each MultiFiles In openFileDialog1.FileNames
				Dim Tempstring As String = Mid(MultiFiles, InStrRev(Replace(MultiFiles, "/", Chr(92)), Chr(92)) + 1) & Space(64) & Chr(1) & MultiFiles
				Dim Queued As Boolean = False
				For i = 0 To Queue.Items.Count - 1
					If Queue.Items(i) = Tempstring Then Queued = True
				Next i
				If Queued = False Then Queue.Items.Add(Tempstring)
			Next
		End If
	End Sub
	Public Sub LinkLabel1LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
		' Setting Sorted sorts the current items once by their text, file name first. Clearing it
		' keeps that order and lets later additions go to the end.
		Queue.Sorted = True
		Queue.Sorted = False
	End Sub

	Public Sub QueueDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
		' Text dragged in from elsewhere lacks the marker and is ignored.
		If InStr(e.Data.GetData(DataFormats.Text), "    " & Chr(1)) = 0 Then Exit Sub ' Not inside the listbox.
		Dim DropIndex As Integer = Queue.IndexFromPoint(Queue.PointToClient(New Point(e.X, e.Y)))
		' A drop below the last item appends.
		If DropIndex < 0 Then DropIndex = Queue.Items.Count
		Dim DragFrom As Integer = Queue.SelectedIndex
		Queue.Items.Insert(DropIndex, e.Data.GetData(DataFormats.Text))
		' A drop above the dragged item moves it down one; Mono leaves SelectedIndex where it was.
		Queue.Items.RemoveAt(If(DropIndex <= DragFrom, DragFrom + 1, DragFrom))
		Queue.Refresh()
		MouseDownQueue = False
	End Sub
	Public Sub QueueDragOver(ByVal sender As Object, ByVal e As DragEventArgs)
		e.Effect = DragDropEffects.Move
	End Sub
	Public Sub QueueMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
		' A drag can start only from an item under the mouse; QueueMouseMove measures from this point.
		MouseDownQueue = Queue.IndexFromPoint(e.X, e.Y) >= 0
		MousePointQueue = New Point(e.X, e.Y)
	End Sub
	Public Sub QueueMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
		MouseDownQueue = False
	End Sub
	Public Sub QueueMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
		If MouseDownQueue = True Then
			' Dragging starts only after the pointer moves more than 2 pixels, so clicks and
			' double-clicks still work.
			If Math.Sqrt((MousePointQueue.X - e.X) ^ 2 + (MousePointQueue.Y - e.Y) ^ 2) > 2 Then
				Queue.DoDragDrop(Queue.Text, DragDropEffects.All)
			End If
		End If
	End Sub
#End Region

	' ********************************************************************
	' D A T E   S C A N
	' ********************************************************************

	Public Sub Button4Click(ByVal sender As Object, ByVal e As EventArgs)
		' Like folder scan, except we check the last-modified date, not the folder location.
		' An unset or missing home folder leaves the tree empty, with nothing to scan.
		If TreeView1.Nodes.Count > 0 Then DateScanNode(TreeView1.Nodes(0))
	End Sub

	Public Sub DateScanNode(ByVal ParentNode As TreeNode)
		Dim NodeIndex As Integer
		For NodeIndex = 0 To ParentNode.Nodes.Count - 1 Step 1
			If ParentNode.Nodes(NodeIndex).Nodes.Count > 0 Then
				DateScanNode(ParentNode.Nodes(NodeIndex))
			Else
				' ImageIndex 1 marks folder nodes. An empty folder has no children and lands here,
				' so it is skipped by its icon.
				If Not ParentNode.Nodes(NodeIndex).ImageIndex = 1 Then
					' Not a folder node.  Check modification date.
					Dim d_modif_dat As DateTime = Date.Now
					Dim Referencenumber As Integer = FreeFile()
					Dim Tempstring As String
					Try
						Select Case UCase(Mid(ParentNode.Nodes(NodeIndex).Text, InStrRev(ParentNode.Nodes(NodeIndex).Text, ".")))
							Case ".BRF"
								Dim Signature As String = Space(3)
								Dim microver As Single = 0
								Dim BriefDate As Double = 0
								FileOpen(Referencenumber, ParentNode.Nodes(NodeIndex).FullPath, OpenMode.Binary)
								' The .BRF header is read in fixed order: three characters, a
								' Single, then a Double holding an OLE Automation date. Changing
								' any type or length shifts the date's offset.
								FileGet(Referencenumber, Signature, , True)
								FileGet(Referencenumber, microver)
								FileGet(Referencenumber, BriefDate)
								FileClose(Referencenumber)
								d_modif_dat = Date.FromOADate(BriefDate)
							Case ".OBF"
								Dim LineText As String = ""
								FileOpen(Referencenumber, ParentNode.Nodes(NodeIndex).FullPath, OpenMode.Binary)
								FileGet(Referencenumber, LineText, , True)
								Do Until EOF(Referencenumber)
									LineText = UCase(Trim(LineInput(Referencenumber)))
									' Expects the year in characters 13-16, month in 18-19 and day
									' in 21-22 after the tag, so any one-character separators
									' work. Only the first such line counts.
									If Mid(LineText, 1, 12) = "<MODIFYDATE>" Then
										d_modif_dat = New Date(CInt(Val(Mid(LineText, 13, 4))), CInt(Val(Mid(LineText, 18, 2))), CInt(Val(Mid(LineText, 21, 2))))
										Exit Do
									End If
								Loop
								FileClose(Referencenumber)
							Case ".XBRIEF", ".XBR"
								d_modif_dat = FileDateTime(ParentNode.Nodes(NodeIndex).FullPath)
						End Select
					Catch
						' Any failure reading a date gives 1900-01-01, so that file is added only
						' if the picker is on or before that day. The file read is closed here too.
						FileClose(Referencenumber)
						d_modif_dat = New Date(1900, 1, 1)
					End Try
					If d_modif_dat >= dateTimePicker1.Value Then
						'Add to listbox queue to import for bulk export.
						Tempstring = ParentNode.Nodes(NodeIndex).Text & Space(64) & Chr(1) & ParentNode.Nodes(NodeIndex).FullPath
						Dim Queued As Boolean = False
						For i = 0 To Queue.Items.Count - 1
							If Queue.Items(i) = Tempstring Then Queued = True
						Next i
						If Queued = False Then Queue.Items.Add(Tempstring)
					End If
				End If
			End If
		Next
	End Sub

	Public Sub Button1Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim Knt As Integer
		Dim ReferenceNum As Integer

		' The editor's current file and filter are saved here and restored at the end, because
		' each queued brief is loaded into the editor in turn. The current file is the save
		' dialog's once the brief has been saved or opened; an untitled brief has none.
		Dim refOpenFileDialog1 As String = If(FileBeenSaved, FForm3.SaveFileDialog1.FileName, "")
		Dim filterindex As Integer = FForm3.SaveFileDialog2.FilterIndex
		Dim tmpfilename As String = ""
		Dim preholder As String = ""

		ReferenceNum = FreeFile()

		If radioButton1.Checked = True Then
			' FilterIndex is 1-based and filter 1 is the native format, so combo item 0 maps to
			' filter 2.
			saveFileDialog1.FilterIndex = FileFormat.SelectedIndex + 2
			If saveFileDialog1.ShowDialog = DialogResult.OK Then
				tmpfilename = Mid(saveFileDialog1.FileName, 1, InStrRev(saveFileDialog1.FileName, ".")) & "fsx"
				preholder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio"
				FForm3.SaveFileDialog2.FilterIndex = 1
			Else
				Exit Sub
			End If
		Else
			If SingleFolder.Checked = True Then
				If folderBrowserDialog1.ShowDialog = DialogResult.OK Then
					preholder = folderBrowserDialog1.SelectedPath
				Else
					Exit Sub
				End If
			End If
			FForm3.SaveFileDialog2.FilterIndex = FileFormat.SelectedIndex + 2
		End If

		For Knt = 0 To Queue.Items.Count - 1
			'Actual file for export
			Dim filehold As String = Mid(Queue.Items(Knt), InStr(Queue.Items(Knt), Chr(1)) + 1)
			' Tree entries join names with "\"; a path from Browse... has "/" between them here.
			Dim filehold2 As String = Mid(filehold, InStrRev(Replace(filehold, "/", Chr(92)), Chr(92)) + 1)
			Dim filehold3 As String = Mid(filehold, 1, InStrRev(filehold, Chr(92)))

			' Str puts a leading space before non-negative numbers, hence Trim. For example, Knt 3
			' gives "Export3.brf".
			If radioButton1.Checked = True Then filehold2 = "Export" & Trim(Str(Knt)) & ".brf"
			FForm3.OpenFileDialog1.FileName = filehold
			FForm3.LoadFile(False)
			' With no chosen folder, the source path is passed, so the export lands beside the
			' original.
			If preholder = "" Then
				FForm3.Export_Main(filehold)
			Else
				FForm3.Export_Main(preholder & "\" & filehold2)
			End If
		Next

		If radioButton1.Checked = True Then
			Dim HoldString As String = ""
			Dim ReadyString As String
			Dim Tempstring As String
			For Knt = 0 To Queue.Items.Count - 1
				' Each intermediate export is read back by its index from AppData\Milavio and
				' deleted once read.
				ReadyString = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\Export" & Trim(Str(Knt)) & ".fsx"
				FileOpen(ReferenceNum, ReadyString, OpenMode.Binary)
				Tempstring = Space(CInt(LOF(ReferenceNum)))
				FileGet(ReferenceNum, Tempstring, , True)
				FileClose(ReferenceNum)
				Kill(ReadyString)
				' Separators go only between briefs, never before the first. With Duplex on, ESC
				' "BD" ends the previous brief before the ESC "NB" break.
				If HoldString <> "" Then
					If Duplex.Checked = True Then HoldString = HoldString & (Chr(27) & "BD")
					HoldString = HoldString & vbCrLf & Chr(27) & "NB" & vbCrLf
				End If
				HoldString = HoldString & Tempstring
			Next

			' Binary FilePut overwrites without truncating, so a longer old file would leave
			' trailing bytes. It is removed first.
			If Dir(tmpfilename) <> "" Then Kill(tmpfilename)
			FileOpen(ReferenceNum, tmpfilename, OpenMode.Binary)
			FilePut(ReferenceNum, HoldString, , True)
			FileClose(ReferenceNum)

			'Call plug-in if needed
			If saveFileDialog1.FilterIndex > 1 Then
				' Runs without waiting, so this form hides and the editor reloads while the
				' plug-in may still be running.
				Shell(LaunchDir & "\Plugins\" & PluginExes(saveFileDialog1.FilterIndex) & " " & Chr(34) & tmpfilename & Chr(34), AppWinStyle.MinimizedFocus, False)
			End If
		End If

		FForm3.SaveFileDialog2.FilterIndex = filterindex
		If refOpenFileDialog1 <> "" Then
			FForm3.OpenFileDialog1.FileName = refOpenFileDialog1
			FForm3.LoadFile(True)
		Else
			FForm3.NewFile()
		End If

		Me.Hide()

	End Sub
End Class
