' Sorts the rows of the Evidence table by one column and mirrors that table in listView1, where
' each Evidence row is drawn as an indented, styled item. Sorts use repeated adjacent swaps,
' either over the whole table or within each heading's section, and then redraw through
' UpdateEvidenceView when EcoView is on. Row index i in Evidence is item i in listView1 and row i
' in DataGrid1; the edit, selection and drag handlers all rely on that. Each menu sort records an
' undo point before any row moves, and an accepted heading rename records one before the row
' changes. The remaining handlers refresh and open other dialogs.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "Argument Tool related code"

    ''' <summary>
    ''' Bubble sort of rows Start..Finish, inclusive, on column SortBy, compared in upper case so
    ''' letter case does not decide order. When sorting by column 1 or 2, HEAD and TEXT rows are
    ''' keyed by column 2 instead. Passes repeat until one makes no swap. If Finish &lt;= Start no
    ''' pair is compared, but the view is still refreshed and FileModified is still set.
    ''' </summary>
    Public Sub SortEvidence(ByVal SortBy As Int32, ByVal Start As Integer, ByVal Finish As Integer)
        Dim Shifted As Int32
        Dim Sh As Integer
        Dim LastItem As String
        Dim ThisItem As String
        'Sort Tag
        CloseCellBox()
        ThisItem = ""
        LastItem = ""
Back:
        Shifted = 0
        For Sh = Start To Finish - 1
            If (Evidence.Rows(Sh).Item(0) = "HEAD" Or Evidence.Rows(Sh).Item(0) = "TEXT") And (SortBy = 1 Or SortBy = 2) Then
                LastItem = UCase(Evidence.Rows(Sh).Item(2))
            Else
                LastItem = UCase(Evidence.Rows(Sh).Item(SortBy))
            End If
            If (Evidence.Rows(Sh + 1).Item(0) = "HEAD" Or Evidence.Rows(Sh + 1).Item(0) = "TEXT") And (SortBy = 1 Or SortBy = 2) Then
                ThisItem = UCase(Evidence.Rows(Sh + 1).Item(2))
            Else
                ThisItem = UCase(Evidence.Rows(Sh + 1).Item(SortBy))
            End If

            ' Example: "pear" above "Fig" compares "PEAR" > "FIG", so the rows swap; "apple" above
            ' "Banana" compares "APPLE" > "BANANA", which is false, so they stay.
            If LastItem > ThisItem Then
                Call ShiftDown(Sh)
                Shifted = Shifted + 1
                ' Steps past the row just moved, so after swapping rows 4 and 5 the next pair
                ' compared is 6 and 7; a later pass compares 5 and 6.
                Sh = Sh + 1
            End If
        Next

        ' Shifted counts the swaps in this pass; any nonzero count converts to True and restarts
        ' from Start, so the loop ends only after a pass with no swaps.
        If Shifted Then GoTo Back
        If FOptions.EcoView.Checked Then Call UpdateEvidenceView(Start, Finish)
        FileModified = True
    End Sub
    Public Sub ShiftDown(ByVal I As Int32)
        Dim T As Int32
        For T = 0 To UBound(EvidenceBackCode)
            EvidenceBackCode(T) = Evidence.Rows(I + 1).Item(T)
            Evidence.Rows(I + 1).Item(T) = Evidence.Rows(I).Item(T)
            Evidence.Rows(I).Item(T) = EvidenceBackCode(T)
        Next
    End Sub
    ''' <summary>
    ''' The same swap as ShiftDown, applied to rows I-1 and I.
    ''' </summary>
    Public Sub ShiftUp(ByVal I As Int32)
        Dim T As Int32
        For T = 0 To UBound(EvidenceBackCode)
            EvidenceBackCode(T) = Evidence.Rows(I - 1).Item(T)
            Evidence.Rows(I - 1).Item(T) = Evidence.Rows(I).Item(T)
            Evidence.Rows(I).Item(T) = EvidenceBackCode(T)
        Next
    End Sub


#End Region

#Region "Sort Tools"
    ''' <summary>
    ''' Whole-table sorts move headings along with cards, so cards can leave their section; the
    ''' in-section variants below keep headings fixed.
    ''' </summary>
    Public Sub ToolStrip_Sort_TagClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        Call SortEvidence(1, 0, Evidence.Rows.Count - 1)
    End Sub
    Public Sub ToolStrip_Sort_EvidenceClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        Call SortEvidence(2, 0, Evidence.Rows.Count - 1)
    End Sub
    Public Sub ToolStrip_Sort_CategoryClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        Call SortEvidence(3, 0, Evidence.Rows.Count - 1)
    End Sub
    Public Sub ToolStrip_Sort_QualityClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        Call SortEvidence(4, 0, Evidence.Rows.Count - 1)
    End Sub

    Public Sub SortInSection(ByVal SortBy As Int32)
        Dim SecStart As Integer
        Dim Cnt As Integer

        ' -1 lets the first range start at row 0, so cards above the first heading are sorted too.
        SecStart = -1

        ' Runs one step past the last row so that the section after the last heading is sorted.
        ' Adjacent headings give an empty range: headings at 3 and 4 yield SortEvidence(SortBy, 4,
        ' 3), which compares nothing. Each range sorted also refreshes its part of the view.
        For Cnt = 0 To Evidence.Rows.Count
            If Cnt = Evidence.Rows.Count Then
                ' Each section runs from the row after its heading to the row before the next
                ' heading, so headings never move.
                SortEvidence(SortBy, SecStart + 1, Cnt - 1)
            ElseIf Evidence.Rows(Cnt).Item(0) = "HEAD" Then
                SortEvidence(SortBy, SecStart + 1, Cnt - 1)
                SecStart = Cnt
            End If

        Next


    End Sub
    Public Sub SortByTaglineInSectionToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        SortInSection(1)
    End Sub
    Public Sub ByEvidenceInSectionToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        SortInSection(2)
    End Sub
    Public Sub ByCategoryInSectionToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        SortInSection(3)
    End Sub
    Public Sub ByQualityInSectionToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AddUndoPoint()
        SortInSection(4)
    End Sub

#End Region
#Region "Other MenuBar Tools"


    Public Sub SourceListToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The list is refreshed before the modal dialog opens.
        FForm8.UpdateList()
        FForm8.ShowDialog()
    End Sub


    Public Sub ToolStrip_SyncClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FNetSync.ShowDialog()
    End Sub
    Public Sub OpenBaseFolderToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Quotes are stripped from the folder text and the result is wrapped in one pair, so a
        ' path containing spaces reaches Explorer as a single argument.
        Shell("explorer """ & Replace(FOptions.HomeFolder.Text, """", "") & """", AppWinStyle.NormalFocus)
    End Sub
    Public Sub SyncronizeToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FNetSync.ShowDialog()
    End Sub

    Public Sub UpdatedBriefsToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FUpdated.UpdateList()
        ' Shown modeless, unlike the other dialogs here, so the main form stays usable while it is
        ' open.
        FUpdated.Show()
    End Sub
    Public Sub EvidenceBarrelToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FBarrel.ShowDialog()
    End Sub
    Public Sub PrintToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FPrint.ShowDialog()
    End Sub
    Public Sub BulkExportToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The tree is rebuilt and the queue emptied each time, so a reopened dialog starts fresh.
        FBulkExport.PopulateBriefTree()
        FBulkExport.Queue.Items.Clear()
        FBulkExport.ShowDialog()

    End Sub

#End Region

#Region "Picture / Event Handlers"

    Public Sub UpdateEvidenceView(ByVal Start As Integer, ByVal EndLoc As Integer)
        If Not FOptions.EcoView.Checked Then Exit Sub

        Dim I As Integer
        'Formatting templates...
        Dim SectionFont As Font
        Dim TaglineFont As Font
        Dim TextFont As Font
        Dim EvidenceFont As Font
        Dim Level As Integer
        Level = 0

        ' Replays the headings above Start to find the level in force there, so cards in the range
        ' are indented correctly even when the range holds no heading. A heading starting "-> " is
        ' level 2, one starting "--> " is level 3, and any other is level 1.
        For I = 0 To Start - 1
            If Evidence.Rows(I).Item(0).ToString = "HEAD" Then
                If Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 3) = "-> " Then
                    Level = 2
                ElseIf Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 4) = "--> " Then
                    Level = 3
                Else
                    Level = 1
                End If
            End If

        Next

        ' Example: the heading "--> Costs" shows as eight spaces plus "Costs" in the section font
        ' and sets the level to 3, so a card after it shows its column 1 text behind 12 spaces.
        For I = Start To EndLoc
            ' Index -1 is skipped.
            If I <> -1 Then
                SectionFont = New Font("Times New Roman", 12, FontStyle.Bold)
                TaglineFont = New Font("Times New Roman", 12, FontStyle.Bold Or FontStyle.Italic)
                TextFont = New Font("Arial", 10, FontStyle.Italic)
                EvidenceFont = New Font("Arial", 10, FontStyle.Regular)

                If listView1.Items.Count > I Then

                    Select Case Evidence.Rows(I).Item(0).ToString
                        Case "HEAD"
                            If Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 3) = "-> " Then
                                listView1.Items(I).Text = "    " & Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 4)
                                listView1.Items(I).Font = TaglineFont
                                Level = 2
                            Else
                                If Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 4) = "--> " Then
                                    listView1.Items(I).Text = "        " & Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 5)
                                    listView1.Items(I).Font = SectionFont
                                    Level = 3
                                Else
                                    listView1.Items(I).Text = Evidence.Rows(I).Item(2)
                                    listView1.Items(I).Font = SectionFont
                                    Level = 1
                                End If

                            End If
                        Case "TEXT"
                            listView1.Items(I).Text = Space(4 * Level) + Evidence.Rows(I).Item(2)
                            listView1.Items(I).Font = TextFont
                        Case Else
                            listView1.Items(I).Text = Space(4 * Level) + Evidence.Rows(I).Item(1)
                            listView1.Items(I).Font = EvidenceFont
                    End Select
                    ' Columns 3 and 4 fill the two subitem columns; a rewritten item already has
                    ' them, and the append branch adds them.
                    listView1.Items(I).SubItems(1).Text = Evidence.Rows(I).Item(3)
                    listView1.Items(I).SubItems(2).Text = Evidence.Rows(I).Item(4)
                Else

                    Select Case Evidence.Rows(I).Item(0).ToString
                        Case "HEAD"
                            If Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 3) = "-> " Then
                                listView1.Items.Add("    " & Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 4))
                                listView1.Items(listView1.Items.Count - 1).Font = TaglineFont
                                Level = 2
                            Else
                                If Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 1, 4) = "--> " Then
                                    listView1.Items.Add("        " & Microsoft.VisualBasic.Mid(Evidence.Rows(I).Item(2), 5))
                                    listView1.Items(listView1.Items.Count - 1).Font = SectionFont
                                    Level = 3
                                Else
                                    listView1.Items.Add(Evidence.Rows(I).Item(2))
                                    listView1.Items(listView1.Items.Count - 1).Font = SectionFont
                                    Level = 1
                                End If
                            End If
                        Case "TEXT"
                            listView1.Items.Add(Space(4 * Level) + Evidence.Rows(I).Item(2))
                            listView1.Items(listView1.Items.Count - 1).Font = TextFont
                        Case Else
                            listView1.Items.Add(Space(4 * Level) + Evidence.Rows(I).Item(1))
                            listView1.Items(listView1.Items.Count - 1).Font = EvidenceFont
                    End Select

                    listView1.Items(listView1.Items.Count - 1).SubItems.Add(Evidence.Rows(I).Item(3))
                    listView1.Items(listView1.Items.Count - 1).SubItems.Add(Evidence.Rows(I).Item(4))
                End If

                ' Stripes go by position: even indices get BG_Color1 and odd ones BG_Color2, so
                ' redrawn rows take the colour of their new place.
                If I Mod 2 = 0 Then
                    listView1.Items(I).BackColor = FOptions.BG_Color1.BackColor
                Else
                    listView1.Items(I).BackColor = FOptions.BG_Color2.BackColor
                End If
            End If
        Next
    End Sub

    Public Sub ListView1DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        EditSelectedListItem()

    End Sub

    ''' <summary>
    ''' Pressing Enter on a selected item opens the same editor as a double-click.
    ''' </summary>
    Public Sub ListView1KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If listView1.Items.Count <> 0 And listView1.SelectedItems.Count > 0 Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) And listView1.SelectedIndices(0) <> -1 Then EditSelectedListItem()
        End If
    End Sub

    ''' <summary>
    ''' Headings are renamed in place in the list, and any other row opens PopupEditEvidence. During
    ''' the label edit, the Delete shortcut is cleared so the key goes to the edit box rather than
    ''' the menu item. Leading spaces are trimmed so the indent is not part of the editable text.
    ''' ListView1AfterLabelEdit restores the shortcut and the indent.
    ''' </summary>
    Public Sub EditSelectedListItem()
        If Evidence.Rows(listView1.SelectedItems(0).Index).Item(0) = "HEAD" Then
            deleteToolStripMenuItem.ShortcutKeys = Keys.None
            listView1.LabelEdit = True
            listView1.SelectedItems(0).Text = LTrim(listView1.SelectedItems(0).Text)
            listView1.SelectedItems(0).BeginEdit()
        Else
            PopupEditEvidence()
        End If
    End Sub
    ''' <summary>
    ''' e.Label is Nothing when an edit ends with no change, and VB compares Nothing as equal to "",
    ''' so that case also takes the empty-label path and only redraws the row.
    ''' </summary>
    Public Sub ListView1AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
        listView1.LabelEdit = False
        deleteToolStripMenuItem.ShortcutKeys = Keys.Delete
        ' An empty heading is rejected and the old text stays; its indent, trimmed for the edit, is put back.
        If e.Label = "" Then
            e.CancelEdit = True
            UpdateEvidenceView(e.Item, e.Item)
            Exit Sub
        End If

        ' The undo point is taken only once a non-empty label is accepted.
        AddUndoPoint()

        ' CancelEdit stops the ListView from applying the bare label; the handler writes the
        ' stored text with its marker and the shown text with its indent. Example: stored "->
        ' Plan" renamed to "Policy" becomes stored "-> Policy" and shown "    Policy".
        ' FileModified is set only when the text differs.
        If Evidence.Rows(e.Item).Item(0) = "HEAD" Then
            e.CancelEdit = True
            If Microsoft.VisualBasic.Mid(Evidence.Rows(e.Item).Item(2), 1, 3) = "-> " Then
                If Microsoft.VisualBasic.Mid(Evidence.Rows(e.Item).Item(2), 4) <> e.Label Then
                    FileModified = True
                End If
                Evidence.Rows(e.Item).Item(2) = "-> " & e.Label

                listView1.Items(e.Item).Text = "    " & e.Label
            Else
                If Microsoft.VisualBasic.Mid(Evidence.Rows(e.Item).Item(2), 1, 4) = "--> " Then
                    If Microsoft.VisualBasic.Mid(Evidence.Rows(e.Item).Item(2), 5) <> e.Label Then
                        FileModified = True
                    End If
                    Evidence.Rows(e.Item).Item(2) = "--> " & e.Label
                    listView1.Items(e.Item).Text = "        " & e.Label
                Else
                    If Evidence.Rows(e.Item).Item(2) <> e.Label Then
                        FileModified = True
                    End If
                    Evidence.Rows(e.Item).Item(2) = e.Label
                    listView1.Items(e.Item).Text = e.Label
                End If
            End If
        End If
    End Sub


    Public Sub ListView1SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' SelectedItems(0) throws when the selection becomes empty; the empty Catch then
            ' leaves the grid's current row unchanged.
            DataGrid1.CurrentRowIndex = listView1.SelectedItems(0).Index
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the list's selection onto DataGrid1 by index. With one item selected, every grid
    ''' selection is cleared and the current row moves to it. With several, exactly the matching
    ''' grid rows are selected.
    ''' </summary>
    Public Sub SelectSameOnDG()
        If Not FOptions.EcoView.Checked Then Exit Sub

        Dim Tel As Integer

        If listView1.SelectedItems.Count = 1 Then
            For Tel = 0 To listView1.Items.Count - 1
                DataGrid1.UnSelect(Tel)
            Next
            DataGrid1.CurrentRowIndex = listView1.SelectedItems(0).Index
        Else
            For Tel = 0 To listView1.Items.Count - 1
                If listView1.Items(Tel).Selected Then
                    DataGrid1.Select(Tel)
                Else
                    DataGrid1.UnSelect(Tel)
                End If
            Next
        End If
    End Sub
    Public Sub ListView1ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        ' The selected items are the drag data, with a Move effect; ListView1DragEnter recognises
        ' them by their type name.
        listView1.DoDragDrop(listView1.SelectedItems, System.Windows.Forms.DragDropEffects.Move)

    End Sub
    Public Sub ListView1DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Snaps the indicator to the nearest row boundary: cursor Y in list coordinates, divided
        ' by the row height, rounded by CInt, times the height, plus the list's Top. Example:
        ' height 17 and Y 40 give 40/17 ≈ 2.35, which rounds to 2, so 34 + Top + 1. The height
        ' comes from ListView1DragEnter.
        DropIndicator.Top = (CInt(listView1.PointToClient(New Point(e.X, e.Y)).Y / EcoViewItemHeight)) * EcoViewItemHeight + listView1.Top + 1
    End Sub
    ''' <summary>
    ''' Accepts only drags whose data carries a ListView selected-items collection; for those it
    ''' shows the indicator and measures the row height from the first item. For other data, Effect
    ''' is left unchanged.
    ''' </summary>
    Public Sub ListView1DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim Tel As Integer
        For Tel = 0 To e.Data.GetFormats().Length - 1
            If e.Data.GetFormats()(Tel).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                e.Effect = DragDropEffects.Move
                DropIndicator.Visible = True
                EcoViewItemHeight = listView1.Items(0).GetBounds(ItemBoundsPortion.Entire).Height()
            End If
        Next
    End Sub

    Public Sub ListView1DragLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' The indicator is hidden once the drag leaves the list.
        DropIndicator.Visible = False
    End Sub

#End Region
End Class
