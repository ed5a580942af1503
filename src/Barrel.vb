''' <summary>
''' Compiles the card records of .BRF brief files found under the home folder into one table,
''' EvidenceBF, and shows a text-filtered subset of it in EvidenceB. Compiling clears EvidenceBF,
''' rebuilds the folder tree while reading each brief, then runs SearchBarrel to fill EvidenceB. The
''' search box and button refilter EvidenceB from EvidenceBF without rereading files. Button2Click
''' copies the grid's selected EvidenceB rows into the Clipboard_Ev, Clipboard_Source and
''' Clipboard_Author arrays. Reading, searching and copying all pass cards through the shared
''' EvidenceBFBackCode buffer, one card of 21 fields at a time: fields 0-7 come from the record,
''' 8-17 from its source, and 18-20 are Chr(1)-terminated author lists.
''' </summary>
Public Class Barrel
	Dim CRLF As String = vbCrLf
	Public Sub Button5Click (sender As Object, e As EventArgs) 
		Me.Hide
	End Sub
	Public Sub BarrelFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) 
		' Closing only hides the window, so the compiled card list survives until the next
		' Compile. At the program's exit it closes.
		If FForm3.Exiting Then Exit Sub
		e.Cancel = True
		Me.Hide
	End Sub
	''' <summary>
	''' EvidenceBF is cleared before PopulateTree, so recompiling never duplicates cards. The
	''' follow-up empty search with a cap of 500 lists at most 500 of them in EvidenceB.
	''' </summary>
	Public Sub Button1Click(sender As Object, e As EventArgs)
		label2.Text = "Compiling..."
		EvidenceBF.Rows.Clear
		PopulateTree()
		SearchBarrel("",500)
	End Sub
    
	''' <summary>
	''' Rebuilds the tree from scratch and, through PopulateTreeView, loads the cards of each .BRF
	''' file found into EvidenceBF. When the home folder reads "(unset)", the tree stays empty and
	''' nothing is loaded. The root node's text is the full home path, which lets each file node's
	''' FullPath serve as that file's path on disk.
	''' </summary>
	Public Sub PopulateTree()
		treeView1.Nodes.Clear()
		Dim temp As String = String.Empty
		temp = FOptions.HomeFolder.Text
		If temp = "(unset)" Then Exit Sub
		Dim rootNode As TreeNode = treeView1.Nodes.Add(temp)
		rootNode.Tag = temp
		PopulateTreeView(temp,treeView1.Nodes(0))
		rootNode.Expand
	End Sub 'PopulateTree
    
	''' <summary>
	''' Works depth first: subfolders are recursed into before this folder's .BRF files are read, so
	''' cards from nested folders enter EvidenceBF ahead of the parent's. A file gets a node even if
	''' it turns out not to be a brief. On a read error the file is closed, a message is shown and
	''' the next file is tried; rows already added from that file stay in EvidenceBF.
	''' </summary>
	Private Sub PopulateTreeView(dir As String, parentNode As TreeNode)
		Dim folder As String = String.Empty
		Dim folders As String() = System.IO.Directory.GetDirectories(dir)
		If folders.Length <> 0 Then
			Dim node As TreeNode = Nothing
			Dim folderName As String = String.Empty
			For Each folder In folders
				folderName = System.IO.Path.GetFileName(folder)
				node = parentNode.Nodes.Add(folderName)
				node.Tag = "folder"
				PopulateTreeView (folder, node)
			Next folder
		End If
		Dim mFiles() As String
		mFiles = GetFilesAnyCase(dir, "*.BRF")
		If mFiles.Length <> 0 Then
			Dim file As String
			Dim node As TreeNode = Nothing
			For Each file In mFiles
				node = parentNode.Nodes.Add(IO.Path.GetFileName(file))
				node.Tag = "file"
				Dim FFile As Integer = 0
				Try
					Dim NumberOfRecords As Integer = 0
					Dim DataLength As Integer = 0
					Dim tempstr As String = ""
					Dim tempstr2 As String
					Dim BriefVersion As Single = 0
					Dim BriefDate As Double = 0
					Dim i As Integer = 0
					Dim CharPos As Integer
					Dim AuthIdx As Integer
					FFile = FreeFile()
					' FullPath joins the node texts with the tree's path separator, giving the
					' home path followed by the file's relative path.
					FileOpen(FFile,node.FullPath,OpenMode.Binary)
					' In binary mode FileGet fills a string to its current length, so three spaces
					' make it read exactly the three-character signature. Files that don't start
					' with FSB are closed and skipped.
					tempstr = "   "
					FileGet(FFile,tempstr)
					If tempstr <> "FSB" Then
						FileClose(FFile)
						Continue For
					End If
					' The header is a Single version, a Double date and one skipped string. Every
					' string in the file is an Integer length followed by that many characters,
					' read by sizing tempstr with Space first.
					FileGet(FFile,BriefVersion)
					FileGet(FFile,BriefDate)
					FileGet(FFile,DataLength)
					tempstr = Space(DataLength)
					FileGet(FFile,tempstr)
					' Briefs of version 0.6 or later carry four more header strings, which are
					' skipped too.
					If BriefVersion >= 0.6 Then
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
					End If
					' Sources are stored 1-based, with ten strings each in rows 0-9. Column 0
					' stays unused, so a record's source number indexes BriefSources directly. A
					' count of 0 leaves only column 0, and the loop doesn't run.
					Dim BriefSources(9,0) As String
					FileGet(FFile,DataLength)
					ReDim BriefSources(9,DataLength)
					For i=1 To UBound(BriefSources,2)
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(0,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(1,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(2,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(3,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(4,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(5,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(6,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(7,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(8,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefSources(9,i) = tempstr
					Next
					' Authors are likewise 1-based, with three strings each in rows 1-3; row 0 and
					' column 0 are never filled.
					Dim BriefAuthors(3,0) As String
					FileGet(FFile,DataLength)
					ReDim BriefAuthors(3,DataLength)
					For i=1 To UBound(BriefAuthors,2)
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefAuthors(1,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefAuthors(2,i) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
						BriefAuthors(3,i) = tempstr
					Next
					' A counted block of strings that this reader skips.
					FileGet(FFile,NumberOfRecords)
					For i=1 To NumberOfRecords
						FileGet(FFile,DataLength)
						tempstr = Space(DataLength)
						FileGet(FFile,tempstr)
					Next
					' Each card record holds eight strings, read into fields 0-7. The buffer is
					' blanked first, so fields 8-20 of the previous card don't carry over.
					FileGet(FFile,NumberOfRecords)
					For i=1 To NumberOfRecords
						Dim j As Integer = 0
						For j=0 To UBound(EvidenceBFBackCode)
							EvidenceBFBackCode(j) = ""
						Next j
						'Fact Details
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (0) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (1) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (2) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (3) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (4) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (5) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (6) = tempstr
						FileGet(FFile,DataLength)
						tempstr = Space (DataLength)
						FileGet(FFile,tempstr)
						EvidenceBFBackCode (7) = tempstr
						'Locate Source
						If EvidenceBFBackCode (0) <> "TEXT" And EvidenceBFBackCode (0) <> "HEAD" Then
							EvidenceBFBackCode (8) = BriefSources (0,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (9) = BriefSources (1,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (10) = BriefSources (2,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (11) = BriefSources (3,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (12) = BriefSources (4,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (13) = BriefSources (5,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (14) = BriefSources (6,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (15) = BriefSources (7,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (16) = BriefSources (8,CInt(Val(EvidenceBFBackCode (0))))
							EvidenceBFBackCode (17) = BriefSources (9,CInt(Val(EvidenceBFBackCode (0))))
							' Field 17 lists author numbers, each ended by Chr(1). Characters are
							' gathered until a Chr(1); that number then picks an author, whose
							' name, title and detail are appended to fields 18-20, each followed
							' by Chr(1). For example, "2"+Chr(1)+"1"+Chr(1) makes field 18 name 2
							' + Chr(1) + name 1 + Chr(1). Text after the last Chr(1) is ignored,
							' and an out-of-range author number is skipped by the inner Catch.
							If Trim(EvidenceBFBackCode (17)) <> "" Then
								tempstr2 = ""
								For CharPos = 1 to Len(EvidenceBFBackCode (17))
									If Mid (EvidenceBFBackCode (17),CharPos,1) = Chr(1) Then
										Try
											AuthIdx = CInt(Str(Val(tempstr2)))
											EvidenceBFBackCode (18) =EvidenceBFBackCode (18) & BriefAuthors (1,AuthIdx) & Chr(1)
											EvidenceBFBackCode (19) =EvidenceBFBackCode (19) & BriefAuthors (2,AuthIdx) & Chr(1)
											EvidenceBFBackCode (20) =EvidenceBFBackCode (20) & BriefAuthors (3,AuthIdx) & Chr(1)
										Catch
										End Try
										tempstr2 = ""
									Else
										tempstr2 = tempstr2 & Mid(EvidenceBFBackCode (17),CharPos,1)
									End If
								Next CharPos
							End If
							' Rows.Add copies the buffer's values into a new row, so the buffer
							' can be reused for the next record.
							EvidenceBF.Rows.Add(EvidenceBFBackCode)
							EliminateNullsBF(EvidenceBF.Rows.Count-1)
						End If
					Next i
					FileClose(FFile)
				Catch
					' FFile is 0 until FreeFile runs, so this closes a handle only when one was
					' taken.
					If FFile <> 0 Then FileClose(FFile)
					MsgBox("Unable to read brief " & file & " - file may be corrupt or improperly formatted.", MsgBoxStyle.Critical, "Milavio")
				End Try
			Next file
		End If
	End Sub 'PopulateTreeView
	''' <summary>
	''' Refills EvidenceB with the EvidenceBF rows whose field 1 or 2 contains SearchStr, ignoring
	''' case. It stops once Cap rows are shown, then reports the shown and compiled counts. Each
	''' matching row passes through the shared EvidenceBFBackCode buffer on its way into EvidenceB.
	''' </summary>
	Public Sub SearchBarrel(SearchStr As String, Cap As Integer)
		Dim i As Integer
		Dim j As Integer
		SearchStr = UCase (SearchStr)
		EvidenceB.Rows.Clear
		For i=0 To EvidenceBF.Rows.Count-1
			Dim Col1 = InStr (UCase(EvidenceBF.Rows.Item(i).Item(1)), SearchStr)
			Dim Col2 =  InStr (UCase(EvidenceBF.Rows.Item(i).Item(2)), SearchStr)
			' InStr gives a position or 0, so the Or of the two results is nonzero when either
			' field matched.
			If Col1 or Col2 Then 'If found
				For j=0 To 20
					EvidenceBFBackCode(j)=EvidenceBF.Rows.Item(i).Item(j)
				Next j
				EvidenceB.Rows.Add(EvidenceBFBackCode)
				EliminateNullsB(EvidenceB.Rows.Count - 1)
				' With the cap of 500 that Compile passes, the loop stops at the 500th match. The
				' search handlers pass one more than the compiled row count, so every match is
				' shown.
				If EvidenceB.Rows.Count >= Cap then  
					Exit For
				End If
			End If
		Next
		' Str puts a leading space before a positive number, which Trim removes.
		label2.Text = "Showing " & Trim(Str (EvidenceB.Rows.Count)) & " of " & Trim(Str (EvidenceBF.Rows.Count)) & " cards"
	End Sub 
	'SearchBarrel
	'EliminateNullsBF
	'Used to make null values in database blank instead
	Public Sub EliminateNullsBF(EvID As Integer) 
		' Covers columns 0-20 of row EvID, the 21 fields a card fills. Blank text lets
		' SearchBarrel and CopyEvidence read every field as a string.
		Dim j As Integer
		For j=0 To 20
			If EvidenceBF.Rows.Item(EvID).Item(j) Is DBNull.Value Then 
				EvidenceBF.Rows.Item(EvID).Item(j) = ""
			End If
		Next j
	End Sub 
	'EliminateNullsBF
		
	'EliminateNullsB
	'Used to make null values in database blank instead
	Public Sub EliminateNullsB(EvID As Integer) 
		' Same as EliminateNullsBF, but for a row of the shown table EvidenceB.
		Dim j As Integer
		For j=0 To 20
			If EvidenceB.Rows.Item(EvID).Item(j) Is DBNull.Value Then 
				EvidenceB.Rows.Item(EvID).Item(j) = ""
			End If
		Next j
	End Sub 
	'EliminateNullsB
	Public Sub ComboBox1KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' Enter runs the same search as Button3Click. Non-empty text is added to the list each
		' time, repeats included, and the cap of one more than the row count never cuts the
		' results short.
		If e.KeyCode= Keys.Enter Then
			If ComboBox1.Text <> "" Then ComboBox1.Items.Add(ComboBox1.Text)
			SearchBarrel(ComboBox1.Text, EvidenceBF.Rows.Count+1)
		End If
	End Sub 
	Public Sub Button3Click(sender As Object, e As EventArgs) 
		If ComboBox1.Text <> "" Then ComboBox1.Items.Add(ComboBox1.Text)
		SearchBarrel(ComboBox1.Text, EvidenceBF.Rows.Count+1)
	End Sub 
	Public Sub DataGrid1MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) 
		' Shows fields 1 and 2 of the EvidenceB row at the grid's current row index, separated by
		' a blank line.
		MsgBox(EvidenceB.Rows.Item(DataGrid1.CurrentRowIndex).Item(1) + CRLF  + CRLF + EvidenceB.Rows.Item(DataGrid1.CurrentRowIndex).Item(2))
	End Sub 
	'CopyEvidence
	'Add selected rows into clipboard
	Public Sub CopyEvidence() 
		' Copies the grid's selected cards from EvidenceB: fields 0-7 into Clipboard_Ev, fields
		' 8-17 into Clipboard_Source, and one Clipboard_Author column per author. Authors are
		' renumbered from 1 across the whole copy.
		Dim i As Integer
		Dim AuthorCnt As Integer = 0
		' Each ReDim keeps the first dimension's size and resets the second to one empty column,
		' so the arrays hold only this copy's cards.
		ReDim Clipboard_Ev(UBound(Clipboard_Ev,1),0)    'array holds selected record ids
		'Ev_ID,Day,Month,Year,TimeHr,TimeMin,Barrel,LastAccess
		ReDim Clipboard_Source(UBound(Clipboard_Source,1),0)    'array holds source information
		ReDim Clipboard_Author(UBound(Clipboard_Author,1),0)    'array holds author information  
		AuthorCnt = 1
		Dim NumSelRows As Integer=0
		For i=0 To EvidenceB.Rows.Count - 1
			If DataGrid1.IsSelected (i) Then
				NumSelRows=NumSelRows+1
			End If
		Next
		' With no row selected, the current row is selected, so that one card is copied.
		If NumSelRows = 0 Then 
			DataGrid1.Select (DataGrid1.CurrentRowIndex)
		End If
		For i=0 To EvidenceB.Rows.Count - 1
			If DataGrid1.IsSelected (i) Then
				Clipboard_Ev(0,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(0) 'Ev_ID
				Clipboard_Ev(1,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(1) 'Day
				Clipboard_Ev(2,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(2) 'Month
				Clipboard_Ev(3,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(3) 'Year
				Clipboard_Ev(4,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(4) 'TimeHr
				Clipboard_Ev(5,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(5) 'TimeMin
				Clipboard_Ev(6,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(6) 'Barrel
				Clipboard_Ev(7,UBound(Clipboard_Ev,2))= EvidenceB.Rows.Item(i).Item(7) 'LastAccess
				' Clipboard_Source grows before it is written, while Clipboard_Ev grows after. So
				' the card in Clipboard_Ev column k has its source in Clipboard_Source column k+1:
				' the first card uses Ev column 0 and Source column 1.
				ReDim Preserve Clipboard_Source(UBound(Clipboard_Source,1),UBound(Clipboard_Source,2)+1)    'array holds source information
				' Only a card with a positive source number gets source and author data; otherwise
				' its source column stays empty.
				If Val(Clipboard_Ev(0,UBound(Clipboard_Ev,2)))>0 Then
					Clipboard_Source(0,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(8)   'Head
					Clipboard_Source(1,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(9)   'Perf
					Clipboard_Source(2,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(10)  'Side
					Clipboard_Source(3,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(11)  'Num
					Clipboard_Source(4,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(12)  'Pag
					Clipboard_Source(5,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(13)  'Div
					Clipboard_Source(6,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(14)  'Pic
					Clipboard_Source(7,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(15)  'Clip
					Clipboard_Source(8,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(16)  'Ver
					Clipboard_Source(9,UBound(Clipboard_Source,2))= EvidenceB.Rows.Item(i).Item(17)  'Legal
					Dim Auth As String = EvidenceB.Rows.Item(i).Item(18)  'Author
					Dim Title As String = EvidenceB.Rows.Item(i).Item(19)  'Title
					Dim Detail As String = EvidenceB.Rows.Item(i).Item(20)  'Detail
					If Len(Auth)>0 Then
						Dim j As Integer = 0
						' Each Chr(1) ends one author, so the count of Chr(1) characters is the
						' author count. GetSubstrChar1 takes the j-th piece of the name, title and
						' detail lists, which line up because they were built together. Author
						' number n lands in column n-1, and the array ends with an empty column.
						For j = 1 To CountChars(Auth,Chr(1))
							Clipboard_Author(0,UBound(Clipboard_Author,2))=CStr(AuthorCnt)   'AuthNum
							Clipboard_Author(1,UBound(Clipboard_Author,2))=GetSubstrChar1(Auth,j)   'Auth
							Clipboard_Author(2,UBound(Clipboard_Author,2))=GetSubstrChar1(Title,j)   'Ti
							Clipboard_Author(3,UBound(Clipboard_Author,2))=GetSubstrChar1(Detail,j)    'Sub
							ReDim Preserve Clipboard_Author(UBound(Clipboard_Author,1),UBound(Clipboard_Author,2)+1)    'array holds author information
							AuthorCnt = AuthorCnt + 1           
						Next 
						Clipboard_Source(9,UBound(Clipboard_Source,2))=""   'Legal
						' Legal is rebuilt with the new author numbers, in the card's order and with
						' the leading space Str adds. For example, after a first card with two
						' authors it reads " 1"+Chr(1)+" 2"+Chr(1).
						For j = 1 To CountChars(Auth,Chr(1)) 
							' Continuing the example: a one-author card copied next starts with
							' AuthorCnt 3, which becomes 4. So j=1 gives 4-1+1-1 = 3, and Legal
							' reads " 3"+Chr(1).
							Clipboard_Source(9,UBound(Clipboard_Source,2))=Clipboard_Source(9,UBound(Clipboard_Source,2)) & Str(AuthorCnt - CountChars(Auth,Chr(1)) + j - 1) & Chr(1)         
						Next
					End If
				End If
				' Growing after the write leaves Clipboard_Ev ending with an empty column, like
				' Clipboard_Author.
				ReDim Preserve Clipboard_Ev(UBound(Clipboard_Ev,1),UBound(Clipboard_Ev,2)+1)    'array holds selected record ids
			End If
		Next
	End Sub 'CopyEvidence
    
	''' <summary>
	''' Compares one character at a time, so only a one-character Chars can ever match; an empty
	''' StrIn gives 0.
	''' </summary>
	Public Function CountChars(StrIn As String, Chars As String) As Integer
		Dim i As Integer
		CountChars = 0
		For i = 1 To Len(StrIn)
			If Mid(StrIn,i,1) = Chars Then
				CountChars = CountChars + 1
			End If
		Next i
	End Function 'CountChars
    
	''' <summary>
	''' Returns piece Number, counting from 1, of a string split by Chr(1). MidPos is the number of
	''' the piece being scanned, and characters are kept only inside the wanted piece. For
	''' "A"+Chr(1)+"B"+Chr(1) and Number 2, the first Chr(1) makes MidPos 2 and starts reading, "B"
	''' is kept, and the second Chr(1) makes MidPos 3 and stops it, giving "B". Number 0, or a
	''' number past the last piece, gives "".
	''' </summary>
	Public Function GetSubstrChar1(StrIn As String, Number As Integer) As String
		Dim MidPos As Integer
		GetSubstrChar1 = ""
		MidPos = 1
		Dim Reading As Boolean = False
		If Number = 1 Then Reading = True
		Dim i As Integer
		For i = 1 To Len(StrIn)
			If Mid (StrIn,i,1) = Chr(1) Then
				MidPos = MidPos + 1
				If Number = MidPos Then
					Reading = True
				Else
					Reading = False
				End If
			Else
				If Reading Then 
					GetSubstrChar1 = GetSubstrChar1 & Mid (StrIn,i,1)
				End If
			End If
		Next i
	End Function 'GetSubstrChar1
	Public Sub Button2Click(sender As Object, e As EventArgs) 
		' The copy button fills the clipboard arrays from the grid's current selection.
		CopyEvidence()
	End Sub
End Class
