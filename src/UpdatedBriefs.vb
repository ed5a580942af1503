Partial Public Class UpdatedBriefs
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent
	End Sub
	
	''' <summary>
	''' Rebuilds the list from Updated.txt in the sync folder, one entry per line. Dir returns an
	''' empty string when that file does not exist, so a missing file just leaves the list empty.
	''' </summary>
	Public Sub UpdateList()
		listBox1.Items.Clear
		
		If Dir(FNetSync.SyncFolder() & "\Updated.txt") <> "" Then
			Dim file As Integer = FreeFile()
			FileOpen(file, FNetSync.SyncFolder() & "\Updated.txt", OpenMode.Input)
			
			Dim filename as string
			Do While Not EOF(file)
				filename = ""
				filename = LineInput(file)
				' A name that occurs on several lines is listed only once.
				If Not listbox1.items.contains(filename) Then
					listbox1.items.add(filename)
				End If
			Loop
			
			FileClose(file)
		End If
	End Sub
	
	Sub Button1Click(sender As Object, e As EventArgs)
		'close
		Hide
	End Sub
	
	Sub Button3Click(sender As Object, e As EventArgs)
		'clear
		Dim r As Integer = MsgBox("Are you sure you want to clear the list?",MsgBoxStyle.YesNo or MsgBoxStyle.Question)
		' The file is deleted only when the user answers Yes and the file exists. The list is
		' cleared here too, so it matches the next UpdateList call.
		If r = MsgBoxResult.Yes and dir(FNetSync.SyncFolder() & "\Updated.txt") <> "" Then
			Kill(FNetSync.SyncFolder() & "\Updated.txt")
			listbox1.Items.clear
		End If
	End Sub
	
	Sub Button2Click(sender As Object, e As EventArgs)
		'export
		Dim r as integer = saveFileDialog1.ShowDialog
		If r = DialogResult.OK Then
			Dim file As Integer = FreeFile()
			FileOpen(file, saveFileDialog1.FileName, OpenMode.Output)

			Dim i as integer
			' Writes the entries in their displayed order, one per line. OpenMode.Output replaces
			' any existing content in the chosen file.
			For i = 0 to listbox1.Items.Count-1 Step 1
				PrintLine(file,listbox1.Items(i))
			Next
			
			FileClose(file)
		End If
	End Sub
	
	Sub ListBox1DoubleClick(sender As Object, e As EventArgs)
		'open
		If listBox1.SelectedIndex = -1 Then Exit Sub
		Hide
		' The selected entry's text is handed to FForm3 through its open dialog's FileName, and
		' LoadFile(True) then opens it.
		FForm3.OpenFileDialog1.FileName = CStr(listbox1.Items.Item(listBox1.SelectedIndex))
		FForm3.LoadFile(True)
	End Sub
	
	Sub UpdatedBriefsFormClosing(sender As Object, e As FormClosingEventArgs) 
		' Unless FForm3 is exiting, closing only hides the form, so the same instance and its list
		' can be shown again.
		If FForm3.Exiting = False Then
			e.Cancel=True
			Hide
		End If
	End Sub
End Class
