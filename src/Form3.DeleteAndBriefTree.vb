' Deletes rows from the Evidence table shown in DataGrid1, builds and refreshes the brief-file
' tree in TreeView1, opens a brief chosen there, and rewrites free-text dates. DeleteEvidence
' removes either all selected grid rows or the current row, asking first when requested, and marks
' the file modified. PopulateBriefTree rebuilds the tree from the home folder through the
' recursive PopulateTreeView and restores the previous selection by full path. Double-click or
' Enter goes to TreeViewLoad, which hands the node's path to LoadFile. ParseDate and DateGetYear
' clean up separators in the same way before splitting a date into space-separated tokens.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes every selected grid row or, when nothing is selected, the current row; AskBefore
    ''' controls whether a confirmation appears. Either path uses EvRowDelete when Flag_DelKluge is
    ''' set; otherwise it deletes the row directly and updates the eco view.
    ''' </summary>
    Private Sub DeleteEvidence(ByVal AskBefore As Boolean)
        Dim Cntr As Integer
        Dim i As Integer
        Dim DelArray(0) As Integer
        Dim DelFlag As Boolean
        Dim DelStr As String

        ' CurrentRowIndex is -1 when the grid has no current row, so there is nothing to delete.
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub

        For Cntr = 0 To Evidence.Rows.Count - 1
            If DataGrid1.IsSelected(Cntr) Then
                ' The prompt appears once, at the first selected row, and answering No cancels
                ' before anything is deleted.
                If DelFlag = False And AskBefore Then
                    If MsgBox("Are you sure you want to delete the selected items?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm delete") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
                ' DelArray always keeps one spare slot at its end: the index is written into the
                ' last slot and the array then grows. After selecting rows 2 and 5 it is {2, 5,
                ' 0}, and only the first UBound entries are real.
                DelArray(UBound(DelArray)) = Cntr
                ReDim Preserve DelArray(0 To UBound(DelArray) + 1)
                DelFlag = True
            End If
        Next

        CloseCellBox()
        If DelFlag Then
            ' Stops at UBound - 1 so the spare slot is skipped.
            For Cntr = 0 To UBound(DelArray) - 1
                If Flag_DelKluge Then
                    EvRowDelete(DelArray(Cntr), False)
                Else
                    Evidence.Rows(DelArray(Cntr)).Delete()
                    ' AcceptChanges makes the deleted row leave the Rows collection, so every
                    ' later row moves up one position.
                    Evidence.AcceptChanges()
                    RemoveFromEcoView(DelArray(Cntr))
                End If
                ' Indices were gathered in ascending order, so each later index shifts down after
                ' a deletion. With {2, 5}, deleting row 2 turns the next target into 4, which is
                ' the row that was at 5.
                For i = Cntr + 1 To UBound(DelArray) - 1
                    DelArray(i) -= 1
                Next
                FileModified = True
            Next
        Else
            ' No row is selected here, so the current row is the target and the prompt names it.
            If AskBefore Then
                ' Column 0 holds the row kind. TEXT and HEAD rows are named by column 2, all
                ' others by column 1.
                If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "TEXT" Then
                    ' The length is tested before line feeds are removed, so a text that is over
                    ' 64 characters only because of its line feeds still gets the ellipsis.
                    If Len(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2)) > 64 Then
                        DelStr = Microsoft.VisualBasic.Left(Replace(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2), vbLf, ""), 64) & "..."
                    Else
                        DelStr = Replace(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2), vbLf, "")
                    End If
                ElseIf Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "HEAD" Then
                    DelStr = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2)
                Else
                    DelStr = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1)
                End If
                If MsgBox("Are you sure you want to delete """ & DelStr & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm delete") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
            If Flag_DelKluge Then
                EvRowDelete(DataGrid1.CurrentRowIndex, False)
            Else
                ' In this branch the eco view is updated before the row is deleted, while the
                ' index still points at the current row.
                RemoveFromEcoView(DataGrid1.CurrentRowIndex)
                Evidence.Rows(DataGrid1.CurrentRowIndex).Delete() : Evidence.AcceptChanges()
            End If
            FileModified = True
        End If
    End Sub


    ''' <summary>
    ''' The old selection is kept as its full path and reselected if a node with the same path is
    ''' rebuilt; otherwise the root ends up selected.
    ''' </summary>
    Public Sub PopulateBriefTree()
        Dim TmpStr As String = ""

        If TreeView1.SelectedNode IsNot Nothing Then TmpStr = TreeView1.SelectedNode.FullPath
        TreeView1.Nodes.Clear()
        ' Under Mono, Clear leaves SelectedNode on a removed node; with none, the root is selected below.
        TreeView1.SelectedNode = Nothing
        ' "(unset)" or empty text means no home folder is set, and the tree stays empty.
        If FOptions.HomeFolder.Text = "(unset)" Or FOptions.HomeFolder.Text = "" Then Exit Sub
        ' Dir with vbDirectory returns an empty string when the folder does not exist.
        If Dir(FOptions.HomeFolder.Text, vbDirectory) = "" Then
            MsgBox("Unable to locate the base folder for the brief tree.", MsgBoxStyle.Exclamation, "Milavio")
            Exit Sub
        End If

        Dim mainNode As TreeNode
        Dim rootDir As String = String.Empty
        rootDir = FOptions.HomeFolder.Text
        ' The root node's text is the whole folder path, so each descendant's FullPath reads as a
        ' file-system path. TreeViewLoad relies on this to open a file.
        mainNode = TreeView1.Nodes.Add(rootDir)
        mainNode.Tag = rootDir
        PopulateTreeView(rootDir, TreeView1.Nodes(0), TmpStr)
        mainNode.Expand()
        If TreeView1.SelectedNode Is Nothing Then TreeView1.SelectedNode = mainNode
    End Sub


    ''' <summary>
    ''' Adds subfolders depth-first, filling each one before the next, and then files of the three
    ''' brief kinds. Image indices are 0 for .BRF, 1 for folders, 2 for .xBrief and 3 for .OBF, and
    ''' Tag marks each node as folder or file. Any node whose FullPath equals PreservedSelection is
    ''' selected and scrolled into view.
    ''' </summary>
    Private Sub PopulateTreeView(ByVal dir As String, ByVal parentNode As TreeNode, Optional ByRef PreservedSelection As String = "")
        Dim folder As String = String.Empty
        Try
            Dim folders() As String = IO.Directory.GetDirectories(dir)
            If folders.Length <> 0 Then
                Dim childDirectoryNode As TreeNode = Nothing
                Dim folderName As String = String.Empty
                For Each folder In folders
                    folderName = IO.Path.GetFileName(folder)
                    childDirectoryNode = parentNode.Nodes.Add(folderName)
                    childDirectoryNode.Tag = "folder"
                    childDirectoryNode.ImageIndex = 1
                    childDirectoryNode.SelectedImageIndex = 1
                    childDirectoryNode.ToolTipText = childDirectoryNode.FullPath
                    If childDirectoryNode.FullPath = PreservedSelection Then
                        childDirectoryNode.EnsureVisible()
                        TreeView1.SelectedNode = childDirectoryNode
                    End If
                    ' The recursion receives the real folder path, while the node keeps only the
                    ' folder name.
                    PopulateTreeView(folder, childDirectoryNode, PreservedSelection)
                Next
            End If

            ' GetFilesAnyCase matches the whole extension in any letter case; TreeViewLoad checks
            ' the extension again before opening.
            Dim fileList() As String = GetFilesAnyCase(dir, "*.BRF")
            If fileList.Length <> 0 Then
                Dim childFileNode As TreeNode = Nothing
                For Each file As String In fileList
                    childFileNode = parentNode.Nodes.Add(IO.Path.GetFileName(file))
                    childFileNode.Tag = "file"
                    childFileNode.ImageIndex = 0
                    childFileNode.SelectedImageIndex = 0
                    childFileNode.ToolTipText = childFileNode.FullPath
                    If childFileNode.FullPath = PreservedSelection Then
                        childFileNode.EnsureVisible()
                        TreeView1.SelectedNode = childFileNode
                    End If
                Next
            End If

            Dim fileList2() As String = GetFilesAnyCase(dir, "*.xBrief")
            If fileList2.Length <> 0 Then
                Dim childFileNode2 As TreeNode = Nothing
                For Each file As String In fileList2
                    childFileNode2 = parentNode.Nodes.Add(IO.Path.GetFileName(file))
                    childFileNode2.Tag = "file"
                    childFileNode2.ImageIndex = 2
                    childFileNode2.SelectedImageIndex = 2
                    childFileNode2.ToolTipText = childFileNode2.FullPath
                    If childFileNode2.FullPath = PreservedSelection Then
                        childFileNode2.EnsureVisible()
                        TreeView1.SelectedNode = childFileNode2
                    End If
                Next
            End If

            Dim fileList3() As String = GetFilesAnyCase(dir, "*.OBF")
            If fileList3.Length <> 0 Then
                Dim childFileNode As TreeNode = Nothing
                For Each file As String In fileList3
                    childFileNode = parentNode.Nodes.Add(IO.Path.GetFileName(file))
                    childFileNode.Tag = "file"
                    childFileNode.ImageIndex = 3
                    childFileNode.SelectedImageIndex = 3
                    childFileNode.ToolTipText = childFileNode.FullPath
                    If childFileNode.FullPath = PreservedSelection Then
                        childFileNode.EnsureVisible()
                        TreeView1.SelectedNode = childFileNode
                    End If
                Next
            End If

        Catch ex As UnauthorizedAccessException
            ' An exception stops the listing of this folder. Nodes already added stay, and a
            ' placeholder child shows the failure; TreeViewLoad ignores it because it has no brief
            ' extension.
            parentNode.Nodes.Add("(access denied)")
        Catch ex As System.Exception
            parentNode.Nodes.Add("(error)")
        End Try
    End Sub

    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        TreeViewLoad()
    End Sub

    ''' <summary>
    ''' F5 rebuilds the tree; Enter opens the selected node in the same way as a double-click.
    ''' </summary>
    Public Sub TreeView1KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Keys.F5 Then PopulateBriefTree()
        If e.KeyValue = Keys.Enter Then TreeViewLoad()
    End Sub

    ''' <summary>
    ''' Opens the selected node only if its path ends in .BRF, .XBRIEF or .OBF in any letter case,
    ''' so folders and placeholders are ignored. The path is put into OpenFileDialog1.FileName
    ''' before LoadFile(True) is called.
    ''' </summary>
    Public Sub TreeViewLoad()
        If Not TreeView1.SelectedNode Is Nothing Then
            If UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 4)) = ".BRF" Or UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 7)) = ".XBRIEF" Or UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 4)) = ".OBF" Then
                OpenFileDialog1.FileName = TreeView1.SelectedNode.FullPath
                LoadFile(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When Style_MunchDates is "1", rewrites a free-text date into DateStyle; otherwise it returns
    ''' the text unchanged. Numbers are assigned to month, day or year by position, following the
    ''' M/D/Y letters of DateParsePref, and a month name takes the month's place. If any part stays
    ''' unset, the original text is returned. GlobalParseYear receives the year found, or 0 if none
    ''' was found.
    ''' </summary>
    Public Function ParseDate(ByVal PassDate As String) As String
        If Style_MunchDates <> "1" Then Return PassDate
        Dim Day As Integer
        Dim Month As Integer
        Dim LoopCntr As Integer
        Dim Year As Integer
        Dim InDayPtr As Integer
        Dim NewDateRet As String
        Dim SavedDate As String = PassDate
        Dim MonCntr As Integer
        Dim DateSplitArr(16) As String

        NewDateRet = ""
        ' "/", "," and "&" become spaces so that each part is a separate token. "^" is stripped
        ' and later restored around the result.
        PassDate = Replace(PassDate, "/", " ")

        'get rid of commas
        PassDate = Replace(PassDate, ",", " ")

        'get rid of assumed day markers
        PassDate = Replace(PassDate, "^", "")
        PassDate = Replace(PassDate, "&", " ") '<--- No idea whence this bizzarro character originates.
        'find month names
        MonCntr = 0
        ' Each month adds to MonCntr at most once, even when both its full and short names match.
        If InStr(UCase(PassDate), "JANUARY") Or InStr(UCase(PassDate), "JAN") Then : Month = 1 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "FEBRUARY") Or InStr(UCase(PassDate), "FEB") Then : Month = 2 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "MARCH") Or InStr(UCase(PassDate), "MAR") Then : Month = 3 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "APRIL") Or InStr(UCase(PassDate), "APR") Then : Month = 4 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "MAY") Or InStr(UCase(PassDate), "MAY") Then : Month = 5 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "JUNE") Or InStr(UCase(PassDate), "JUN") Then : Month = 6 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "JULY") Or InStr(UCase(PassDate), "JUL") Then : Month = 7 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "AUGUST") Or InStr(UCase(PassDate), "AUG") Then : Month = 8 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "SEPTEMBER") Or InStr(UCase(PassDate), "SEP") Then : Month = 9 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "OCTOBER") Or InStr(UCase(PassDate), "OCT") Then : Month = 10 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "NOVEMBER") Or InStr(UCase(PassDate), "NOV") Then : Month = 11 : MonCntr = MonCntr + 1 : End If
        If InStr(UCase(PassDate), "DECEMBER") Or InStr(UCase(PassDate), "DEC") Then : Month = 12 : MonCntr = MonCntr + 1 : End If
        ' Two different month names leave no way to choose, so the input is returned untouched and
        ' GlobalParseYear is not set.
        If MonCntr > 1 Then ' ambiguous date
            ParseDate = SavedDate
            Exit Function
        End If
        'Split date into array
        DateSplitArr = Split(PassDate)
        InDayPtr = 1   'Initialize Input Day Pointer (m-d-y)
        ' Split, called without a delimiter, divides on spaces; runs of spaces give empty tokens
        ' with Val 0, which are skipped. Before each token, InDayPtr moves past any DateParsePref
        ' position whose part is already set. Example with "MDY" and "3/4/21": 3 becomes the month
        ' at M, 4 the day at D, and 21 a two-digit year at Y.
        For LoopCntr = 0 To UBound(DateSplitArr)
            'if we have a numeric month, skip the existing month pointer past
            'the month spot
            If Month > 0 And Mid(DateParsePref, InDayPtr, 1) = "M" Then InDayPtr = InDayPtr + 1
            'Same for day
            If Day > 0 And Mid(DateParsePref, InDayPtr, 1) = "D" Then InDayPtr = InDayPtr + 1
            'Same for year
            If Year > 0 And Mid(DateParsePref, InDayPtr, 1) = "Y" Then InDayPtr = InDayPtr + 1
            'Parse the year
            If Len(Trim(DateSplitArr(LoopCntr))) = 4 And Trim(Str(Val(DateSplitArr(LoopCntr)))) = Trim(DateSplitArr(LoopCntr)) Then
                ' A year needs exactly four characters that read back unchanged as a number, so
                ' "2021" qualifies but "0021" and "20a1" do not.
                Year = CInt(Val(DateSplitArr(LoopCntr)))
            ElseIf Val(DateSplitArr(LoopCntr)) > 0 Then
                'Parse in the correct order
                If Len(Trim(DateSplitArr(LoopCntr))) = 2 AndAlso Mid(DateParsePref, InDayPtr, 1) = "Y" Then
                    ' Two-digit years below the last two digits of BaseYear take TopYear's
                    ' century; all others take BaseYear's century. With BaseYear "1930" and
                    ' TopYear 2029, "21" gives 2021 and "45" gives 1945.
                    If Val(DateSplitArr(LoopCntr)) < Val(Mid(FOptions.BaseYear.Text, 3, 2)) Then
                        Year = CInt(Int(FOptions.TopYear.Value / 100) * 100 + Val(DateSplitArr(LoopCntr)))
                    Else
                        Year = CInt(Val(Mid(FOptions.BaseYear.Text, 1, 2)) * 100 + Val(DateSplitArr(LoopCntr)))
                    End If
                    InDayPtr = InDayPtr + 1
                ElseIf Val(DateSplitArr(LoopCntr)) > 12 Then
                    Day = CInt(Val(DateSplitArr(LoopCntr)))
                    If Mid(DateParsePref, InDayPtr, 1) = "D" Then InDayPtr = InDayPtr + 1
                ElseIf MonCntr = 0 And Val(DateSplitArr(LoopCntr)) <= 12 AndAlso Mid(DateParsePref, InDayPtr, 1) = "M" Then
                    Month = CInt(Val(DateSplitArr(LoopCntr))) : InDayPtr = InDayPtr + 1
                ElseIf Val(DateSplitArr(LoopCntr)) < 32 Then
                    Day = CInt(Val(DateSplitArr(LoopCntr)))
                    InDayPtr = InDayPtr + 1
                End If
            End If
        Next
        ' DateSerial carries an overflowing day into the next month, so 31 February 2021 formats
        ' as 3 March 2021.
        NewDateRet = Format(DateSerial(Year, Month, Day), DateStyle)


        ' Carets in the original mark an assumed day and are put back around the result.
        If InStr(SavedDate, "^") Then NewDateRet = "^" & NewDateRet & "^"
        ' If any part is missing, the formatted value is discarded and the original is returned,
        ' carets included.
        If Year = 0 Or Month = 0 Or Day = 0 Then NewDateRet = SavedDate

        GlobalParseYear = Year
        Return NewDateRet
    End Function
    ''' <summary>
    ''' Returns the first token of exactly four numeric characters, after the same clean-up as
    ''' ParseDate, or "????" when there is none. Unlike ParseDate, it ignores Style_MunchDates and
    ''' returns the token's own text.
    ''' </summary>
    Public Function DateGetYear(ByVal PassDate As String) As String
        '	Modelled heavily on parse date above

        PassDate = Replace(PassDate, "^", "")
        'get rid of commas
        PassDate = Replace(PassDate, ",", " ")
        'get rid of "/"
        PassDate = Replace(PassDate, "/", " ")
        PassDate = Replace(PassDate, "&", " ")
        Dim Year As String = "????"
        Dim DateSplitArr(16) As String
        Dim LoopCntr As Integer
        'Split date into array
        DateSplitArr = Split(PassDate)
        'loop through contents
        For LoopCntr = 0 To UBound(DateSplitArr)
            'Parse the year
            If Len(Trim(DateSplitArr(LoopCntr))) = 4 And Trim(Str(Val(DateSplitArr(LoopCntr)))) = Trim(DateSplitArr(LoopCntr)) Then
                Year = DateSplitArr(LoopCntr) : Exit For
            End If
        Next

        Return Year
    End Function

End Class
