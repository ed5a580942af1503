' Handles the brief window's tree selection, toolbar buttons and menu items. Selecting a file node
' in TreeView1 reads header data from that file on disk and copies the name, author, club, region
' and modified date into the Info_ fields and BS_ status items. .BRF files are read as a binary
' FSB layout, and .OBF and other files are scanned as tagged text lines; a node that is not a file
' resets the panel. Editing commands call AddUndoPoint before changing the Evidence table, and the
' row moves and section insertion also set FileModified. NewFile reads FileModified and
' FileBeenSaved, then resets the shared brief state: combo lists, Sources, Authors, Images, file
' metadata and the undo stack.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Public Sub TreeView1AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

        Dim t As Single, u As Double, x As String, i As Integer

        ' Only nodes tagged "file" are read from disk; any other node shows the placeholder text
        ' and hides the status items in the final branch.
        If TreeView1.SelectedNode.Tag = "file" Then

            If UCase(Strings.Right(TreeView1.SelectedNode.Text, 4)) = ".BRF" Then
                ' The last four characters, the extension, are dropped from the node text to give
                ' the brief name.
                Info_Name.Text = Strings.Left(TreeView1.SelectedNode.Text, Len(TreeView1.SelectedNode.Text) - 4)
                BS_BriefName.Text = Info_Name.Text

                ' File number 1 is closed before it is reopened, so a handle still held on that
                ' number does not block the FileOpen.
                FileClose(1)
                FileOpen(1, TreeView1.SelectedNode.FullPath, OpenMode.Binary)

                ' In Binary mode FileGet fills a string with as many characters as the string
                ' already holds, so three spaces read exactly the three-byte signature.
                x = "   "
                FileGet(1, x)

                ' The fields already shown keep their values from the previous selection when the
                ' signature does not match; the file is closed.
                If x <> "FSB" Then FileClose(1) : Exit Sub 'Oops!
                ' After the signature come a 4-byte Single format version and an 8-byte Double
                ' modified date, read in that order.
                FileGet(1, t)
                FileGet(1, u)
                ' The Double is an OLE Automation date, a count of days where the fraction is the
                ' time of day, so FromOADate turns it back into a Date before it is formatted with
                ' the user's date pattern.
                Info_Modified.Text = Format(Date.FromOADate(u), FOptions.DefaultDateFmt.Text)
                BS_Modified.Text = "Modified: " & Info_Modified.Text
                BS_Modified.Visible = True
                ' A length-prefixed string is read here and not shown: its Integer length sizes
                ' the buffer, and reading it moves the position on to the author field.
                FileGet(1, i)
                x = Space(i)
                FileGet(1, x)

                ' Only files with format version 0.6 or later hold author, club and region, each
                ' stored as an Integer length followed by that many characters. Older files get
                ' "(unknown)" instead.
                If t >= 0.6 Then
                    FileGet(1, i)
                    x = Space(i)
                    FileGet(1, x)
                    Info_Author.Text = x
                    BS_Author.Text = "Author: " & x

                    BS_Author.Visible = True
                    FileGet(1, i)
                    x = Space(i)
                    FileGet(1, x)
                    Info_Club.Text = x
                    BS_Club.Text = "Club: " & x

                    BS_Club.Visible = True
                    FileGet(1, i)
                    x = Space(i)
                    FileGet(1, x)
                    Info_Region.Text = x
                    BS_Region.Text = "Region: " & x

                    BS_Region.Visible = True
                Else
                    Info_Author.Text = "(unknown)"
                    BS_Author.Text = "Author: (unknown)"
                    BS_Author.Visible = True
                    Info_Club.Text = "(unknown)"
                    BS_Club.Text = "Club: (unknown)"
                    BS_Club.Visible = True
                    Info_Region.Text = "(unknown)"
                    BS_Region.Text = "Region: (unknown)"
                    BS_Region.Visible = True
                End If
                FileClose(1)

            ElseIf UCase(Strings.Right(TreeView1.SelectedNode.Text, 4)) = ".OBF" Then
                ' Defaults go in first: each field is "(unknown)" and the date is the file system
                ' timestamp. The tag scan below then overwrites whichever tags it finds.
                Info_Name.Text = Strings.Left(TreeView1.SelectedNode.Text, Len(TreeView1.SelectedNode.Text) - 4)
                BS_BriefName.Text = Info_Name.Text
                Info_Author.Text = "(unknown)"
                BS_Author.Text = "Author: (unknown)"
                BS_Author.Visible = True
                Info_Club.Text = "(unknown)"
                BS_Club.Text = "Club: (unknown)"
                BS_Club.Visible = True
                Info_Region.Text = "(unknown)"
                BS_Region.Text = "Region: (unknown)"
                BS_Region.Visible = True
                Info_Modified.Text = Format(FileDateTime(TreeView1.SelectedNode.FullPath), FOptions.DefaultDateFmt.Text)
                BS_Modified.Text = "Modified: " & Info_Modified.Text
                BS_Modified.Visible = True

                FileClose(1)
                FileOpen(1, TreeView1.SelectedNode.FullPath, OpenMode.Input)
                ' Lines are trimmed and matched by tag name. The loop stops at BODY or /BRIEF, so
                ' only the header part of the file is scanned, even in a large file.
                While Not EOF(1)
                    x = Trim(LineInput(1))
                    Select Case WhatXMLTag(x)
                        Case "AUTHOR"
                            Info_Author.Text = BetweenTags(x)
                            BS_Author.Text = "Author: " & Info_Author.Text
                        Case "CLUB"
                            Info_Club.Text = BetweenTags(x)
                            BS_Club.Text = "Club: " & Info_Club.Text
                        Case "REGION"
                            Info_Region.Text = BetweenTags(x)
                            BS_Region.Text = "Region: " & Info_Region.Text
                        Case "MODIFYDATE"
                            Dim x2 As String = BetweenTags(x)
                            ' MODIFYDATE text is read by position: characters 1 to 4 give the
                            ' year, 6 to 7 the month and 9 to 10 the day, so each part is
                            ' separated by one character. The result goes through an OA number and
                            ' back to a Date so it is formatted like the binary branch.
                            u = DateSerial(CInt(Val(Mid(x2, 1, 4))), CInt(Val(Mid(x2, 6, 2))), CInt(Val(Mid(x2, 9, 2)))).ToOADate
                            Info_Modified.Text = Format(Date.FromOADate(u), FOptions.DefaultDateFmt.Text)
                            BS_Modified.Text = "Modified: " & Info_Modified.Text
                            BS_Modified.Visible = True
                        Case "BODY"
                            Exit While
                        Case "/BRIEF"
                            Exit While
                    End Select
                End While
                FileClose(1)

            Else
                ' Any other file drops its last seven characters, the length of an extension such
                ' as .xBrief.
                Info_Name.Text = Strings.Left(TreeView1.SelectedNode.Text, Len(TreeView1.SelectedNode.Text) - 7)
                BS_BriefName.Text = Info_Name.Text
                Info_Author.Text = "(unknown)"
                BS_Author.Text = "Author: (unknown)"
                BS_Author.Visible = True
                Info_Club.Text = "(unknown)"
                BS_Club.Text = "Club: (unknown)"
                BS_Club.Visible = True
                Info_Region.Text = "(unknown)"
                BS_Region.Text = "Region: (unknown)"
                BS_Region.Visible = True
                Info_Modified.Text = Format(FileDateTime(TreeView1.SelectedNode.FullPath), FOptions.DefaultDateFmt.Text)
                BS_Modified.Text = "Modified: " & Info_Modified.Text
                BS_Modified.Visible = True

                FileClose(1)
                FileOpen(1, TreeView1.SelectedNode.FullPath, OpenMode.Input)
                ' This format is scanned only up to /METADATA and has no MODIFYDATE case, so the
                ' modified date stays the file system timestamp.
                While Not EOF(1)
                    x = Trim(LineInput(1))
                    Select Case WhatXMLTag(x)
                        Case "AUTHOR"
                            Info_Author.Text = BetweenTags(x)
                            BS_Author.Text = "Author: " & Info_Author.Text
                        Case "CLUB"
                            Info_Club.Text = BetweenTags(x)
                            BS_Club.Text = "Club: " & Info_Club.Text
                        Case "REGION"
                            Info_Region.Text = BetweenTags(x)
                            BS_Region.Text = "Region: " & Info_Region.Text
                        Case "/METADATA"
                            Exit While
                    End Select
                End While
                FileClose(1)
            End If
        Else
            Info_Name.Text = "Brief Information"
            BS_BriefName.Text = "Brief Information"
            Info_Author.Text = ""
            BS_Author.Visible = False
            Info_Club.Text = ""
            BS_Club.Visible = False
            Info_Region.Text = ""
            BS_Region.Visible = False
            Info_Modified.Text = ""
            BS_Modified.Visible = False
        End If
    End Sub

    Public Sub ToolStrip_AddClick(ByVal sender As Object, ByVal e As System.EventArgs)
        PopupAddEvidence(0)
    End Sub

    Public Sub ToolStrip_EditClick(ByVal sender As Object, ByVal e As System.EventArgs)
        PopupEditEvidence()
    End Sub

    Public Sub ToolStrip_DeleteClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The undo point is taken before the grid selection is synced and the rows are removed, so
        ' undo restores the rows as they were.
        AddUndoPoint()
        SelectSameOnDG()
        DeleteEvidence(True)
    End Sub

    Public Sub ToolStrip_UpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing moves when no row is current or the table has fewer than two rows; the top row
        ' cannot go higher.
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count < 2 Then Exit Sub
        If DataGrid1.CurrentRowIndex = 0 Then Exit Sub
        AddUndoPoint()
        ShiftUp(DataGrid1.CurrentRowIndex)
        ' The grid cursor follows the moved row, and AcceptChanges commits the shifted values to
        ' the table before the brief is marked modified.
        DataGrid1.CurrentRowIndex = DataGrid1.CurrentRowIndex - 1
        Evidence.AcceptChanges()
        FileModified = True
    End Sub

    Public Sub ToolStrip_DownClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count < 2 Then Exit Sub
        ' The last row, at index Count - 1, cannot move further down.
        If DataGrid1.CurrentRowIndex = Evidence.Rows.Count - 1 Then Exit Sub
        AddUndoPoint()
        ShiftDown(DataGrid1.CurrentRowIndex)
        DataGrid1.CurrentRowIndex = DataGrid1.CurrentRowIndex + 1
        Evidence.AcceptChanges()
        FileModified = True
    End Sub

    Public Sub ToolStrip_CutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        AddUndoPoint()
        ' The rows are copied before DeleteEvidence runs with False, while the Delete command
        ' calls SelectSameOnDG first and passes True.
        CopyEvidence()
        DeleteEvidence(False)
    End Sub

    Public Sub ToolStrip_CopyClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        CopyEvidence()
    End Sub

    Public Sub ToolStrip_PasteClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        PasteEvidence()
    End Sub

    Public Sub ExitToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ShutDownApp()
    End Sub

    Public Sub SaveToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A brief that has not been saved yet has no file name, so Save falls back to Save As.
        If FileBeenSaved Then
            SaveFile()
        Else
            SaveAs()
        End If
    End Sub

    Public Sub SaveAsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SaveAs()
    End Sub

    Public Sub FakeEvidenceScribeToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Saves the brief in the Evidence Scribe format: Save As with the .xBrief filter chosen.
        SaveFileDialog1.FilterIndex = 2
        SaveAs()
    End Sub

    Public Sub OpenToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer
        ' ShowDialog's DialogResult is kept as an Integer for the compare below. The start folder
        ' is cleared after the dialog closes, so a later showing does not start there again.
        x = OpenFileDialog1.ShowDialog
        OpenFileDialog1.InitialDirectory = ""
        If x = DialogResult.OK Then
            LoadFile(True)
        End If
    End Sub

    Public Sub NewToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        NewFile()
    End Sub

    Public Sub NewFile()

        Dim x As Integer

        ' An unmodified brief skips the prompt and is treated as a No answer, so it is reset at
        ' once.
        If FileModified Then
            x = MsgBox("File modified. Do you want to save your changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Unsaved data")
        Else
            x = MsgBoxResult.No
        End If

        If x = MsgBoxResult.Yes Then
            If FileBeenSaved Then
                SaveFile()
                FileModified = False
            Else
                ' The dialog result replaces the Yes answer: Cancel (2, as MsgBoxResult.Cancel)
                ' keeps the brief open, and OK saves and goes on as Yes to the reset below.
                x = SaveFileDialog1.ShowDialog
                SaveFileDialog1.InitialDirectory = ""
                If x = DialogResult.OK Then
                    SaveFile()
                    x = MsgBoxResult.Yes
                End If
            End If
        End If

        ' Cancel from the prompt, or from the Save dialog as described above, leaves the brief
        ' untouched.
        If x = MsgBoxResult.No Or x = MsgBoxResult.Yes Then

            FForm1.ComboBox1.Items.Clear()
            ' The raw text and section header entries are listed only when EcoView is off.
            If Not FOptions.EcoView.Checked Then
                FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
                FForm1.ComboBox1.Items.Add("--- Section Header ---")
            End If
            ' Sources gets a fresh 10 by 2 array. The default "(no source)" entry carries the
            ' value 1 after 128 spaces, the same value stored in Sources(3,1).
            ReDim Sources(9, 1)
            Sources(3, 1) = "1"
            FForm1.ComboBox1.Items.Add("(no source)" & Space(128) & "1")

            FForm2.CheckedListBox1.Items.Clear()
            ReDim Authors(3, 0)

            FForm1.ComboBox2.Items.Clear()
            FForm1.ComboBox2.Items.Add("(new impact)")

            ' The cell editor is closed before Evidence is cleared, and the list view is cleared
            ' only in EcoView, where it is the visible list.
            CloseCellBox()
            Evidence.Clear()
            If FOptions.EcoView.Checked Then listView1.Items.Clear()

            ReDim Images(0)
            ReDim ImagesWMF(0)
            ' Metadata for the new brief comes from the user's personal settings and the running
            ' version. FileBeenSaved is set to False, so the next Save goes to Save As.
            XDF = MKI(1)
            FileModified = False
            FileBeenSaved = False
            BriefName = ""
            FileAuthor = FOptions.Personal_Name.Text
            FileClub = FOptions.Personal_Club.Text
            FileRegion = FOptions.Personal_Region.Text
            FileVersion = FSVersion
            FileInformation = ""
            Me.Text = "Untitled - Milavio"

            ' The undo stack is cleared last, so undo cannot reach back into the closed brief.
            ClearUndoStack()
        End If
    End Sub

    Public Sub OptionsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The current home folder is recorded before the dialog opens, so the old value is still
        ' there after the user edits the field.
        FOptions.OldHomeFolderText = FOptions.HomeFolder.Text
        FOptions.ShowDialog()
    End Sub

    Public Sub AboutToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FAbout.ShowDialog()
    End Sub

    Public Sub ImportToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        NotQuiteDone()
    End Sub

    Public Sub CutToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        AddUndoPoint()
        CopyEvidence()
        DeleteEvidence(False)
    End Sub

    Public Sub DeleteToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        AddUndoPoint()
        SelectSameOnDG()
        DeleteEvidence(True)
    End Sub

    Public Sub CopyToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        CopyEvidence()
    End Sub

    Public Sub PasteToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        PasteEvidence()
    End Sub

    Public Sub SelectAllToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        ' In EcoView every list item is selected and SelectSameOnDG mirrors that onto the grid;
        ' otherwise each row index from 0 to Count - 1 is selected on DataGrid1. An empty table
        ' selects nothing.
        If FOptions.EcoView.Checked Then
            For i = 0 To listView1.Items.Count - 1
                listView1.Items(i).Selected = True
            Next
            SelectSameOnDG()
        Else
            For i = 0 To Evidence.Rows.Count - 1
                DataGrid1.Select(i)
            Next
        End If
    End Sub

    Public Sub FindToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FFind.ShowDialog()
    End Sub

    Public Sub StatisticsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FForm5.UpdateStats()
        FForm5.ShowDialog()
    End Sub

    Public Sub InsertSectionsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        InsertSections()
    End Sub

    Public Sub InsertSections()
        Dim i As Integer, clast As String, b As Integer

        i = 0
        clast = ""
        ' An empty table returns here, because the loop reads Rows(0) before any bound check.
        If Evidence.Rows.Count = 0 Then Exit Sub

StartHere:
        ' A header is inserted wherever column 3 differs from the previous data row. Because clast
        ' starts empty, the first row gets one unless its column 3 is empty. Example: column 3
        ' values A, A, B become HEAD(A), A, A, HEAD(B), B.
        If Evidence.Rows(i).Item(3) <> clast Then
            ' A blank row is added at the end, and rows i to the old last row are copied down one
            ' place through columns 0 to 7, walking from the bottom up so no row is overwritten
            ' before it is copied.
            Evidence.Rows.Add("")
            For b = Evidence.Rows.Count - 1 To i + 1 Step -1
                Evidence.Rows(b).Item(0) = Evidence.Rows(b - 1).Item(0)
                Evidence.Rows(b).Item(1) = Evidence.Rows(b - 1).Item(1)
                Evidence.Rows(b).Item(2) = Evidence.Rows(b - 1).Item(2)
                Evidence.Rows(b).Item(3) = Evidence.Rows(b - 1).Item(3)
                Evidence.Rows(b).Item(4) = Evidence.Rows(b - 1).Item(4)
                Evidence.Rows(b).Item(5) = Evidence.Rows(b - 1).Item(5)
                Evidence.Rows(b).Item(6) = Evidence.Rows(b - 1).Item(6)
                Evidence.Rows(b).Item(7) = Evidence.Rows(b - 1).Item(7)
            Next b
            Evidence.Rows(i).Item(0) = "HEAD"
            Evidence.Rows(i).Item(1) = ""
            ' Column 2 of the header takes the group value from column 3 before column 3 is
            ' blanked; the reverse order would lose the value.
            Evidence.Rows(i).Item(2) = Evidence.Rows(i).Item(3)
            Evidence.Rows(i).Item(3) = ""
            Evidence.Rows(i).Item(4) = ""
            Evidence.Rows(i).Item(5) = ""
            Evidence.Rows(i).Item(6) = ""
            Evidence.Rows(i).Item(7) = ""

            ' The index moves past the new header to the shifted original row, so the header
            ' itself is never compared.
            i = i + 1

        End If
        clast = Evidence.Rows(i).Item(3)
        i = i + 1
        ' The bound is re-read on each pass because every inserted header makes the table longer.
        If i <= Evidence.Rows.Count - 1 Then GoTo StartHere

        If FOptions.EcoView.Checked Then UpdateEvidenceView(0, Evidence.Rows.Count - 1)
        FileModified = True

    End Sub

    Public Sub ContentsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The help file path is quoted so a launch folder with spaces still reaches the hh help
        ' viewer as one argument.
        Shell("hh """ & LaunchDir & "\Milavio.chm""", AppWinStyle.NormalFocus)
    End Sub

    Public Sub ToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PopupBriefData()
    End Sub

    Public Sub ToolStrip_SaveClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If FileBeenSaved Then
            SaveFile()
        Else
            SaveAs()
        End If
    End Sub

    Public Sub UndoToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        DoUndo()
    End Sub

    Public Sub RedoToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        DoRedo()
    End Sub

    Public Sub EmailToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The stored address, password and server are kept before the dialog opens, so the edited
        ' values can be compared with them later.
        FEmail.OldEmailAddress = FEmail.EmailAddress.Text
        FEmail.OldEmailPassword = FEmail.EmailPassword.Text
        FEmail.OldEmailSMTP = FEmail.EmailSMTP.Text
        FEmail.SendTo.Text = ""
        FEmail.Subject.Text = "Brief from " & FOptions.Personal_Name.Text
        FEmail.Body.Text = "See attachment."

        ' The compose fields are enabled only when all three account settings are filled in;
        ' otherwise they are disabled and the second tab is shown.
        If FEmail.EmailAddress.Text <> "" And FEmail.EmailPassword.Text <> "" And FEmail.EmailSMTP.Text <> "" Then
            FEmail.SendTo.Enabled = True
            FEmail.Subject.Enabled = True
            FEmail.Body.Enabled = True
            FEmail.AttachmentFormat.Enabled = True
            FEmail.Label5.Enabled = True
            FEmail.Label6.Enabled = True
            FEmail.label1.Enabled = True
            FEmail.groupBox1.Enabled = True
            FEmail.TabControl1.SelectedIndex = 0
        Else
            FEmail.SendTo.Enabled = False
            FEmail.Subject.Enabled = False
            FEmail.Body.Enabled = False
            FEmail.AttachmentFormat.Enabled = False
            FEmail.Label5.Enabled = False
            FEmail.Label6.Enabled = False
            FEmail.label1.Enabled = False
            FEmail.groupBox1.Enabled = False
            FEmail.TabControl1.SelectedIndex = 1
        End If

        FEmail.ShowDialog()

    End Sub

    Public Sub ToolStrip_ExportClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Export_Main("")
    End Sub

    Public Sub PopupBriefData()
        FForm7.Data_Author.Text = FileAuthor
        FForm7.Data_Club.Text = FileClub
        FForm7.Data_Region.Text = FileRegion
        ' The version is shown with one decimal place, so a FileVersion of 2 reads as "2.0".
        FForm7.Label_Version.Text = "Saved with Milavio version " & Format(FileVersion, "0.0")
        FForm7.Data_About.Text = FileInformation
        FForm7.ShowDialog()
    End Sub

    Public Sub ToolStrip_DataClick(ByVal sender As Object, ByVal e As System.EventArgs)
        PopupBriefData()
    End Sub

End Class
