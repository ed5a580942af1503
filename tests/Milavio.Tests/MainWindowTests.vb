''' <summary>
''' The main window's own jobs (issue 9), run through its menu, toolbar and context-menu handlers
''' on a brief built the way the program builds one, in the classic grid view and in EcoView.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>Back to EcoView and a new, unmodified brief, with the editors hidden.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                ' Timers left from an OnDialog that never found its dialog are stopped so that
                ' they cannot answer a dialog in a later test.
                Pending.ForEach(Sub(t) t.Stop())
                FForm1.Hide() : FForm2.Hide()
                FForm3.DataGrid1.Enabled = True : FForm3.listView1.Enabled = True
                FOptions.EcoView.Checked = True : FOptions.ActivateTheme()
                FileModified = False : FForm3.NewFile()
            End Sub)
    End Sub

    ''' <summary>
    ''' A new brief: HEAD "Harms", a card from source "Times" by Jane Doe and John Roe with impact
    ''' "War" and an image, a text block, a card with no source, and HEAD "-> Solvency".
    ''' </summary>
    Private Shared Sub Brief(ByVal eco As Boolean)
        FOptions.EcoView.Checked = eco : FOptions.ActivateTheme()
        FileModified = False : FForm3.NewFile()
        ' Field 1 of an author is the name, and AddAuthorFromBackcode returns the new author's
        ' number.
        AuthorBackCode(1) = "Jane Doe" : AuthorBackCode(2) = "Professor" : AuthorBackCode(3) = ""
        Dim a1 As Integer = FForm3.AddAuthorFromBackcode()
        AuthorBackCode(1) = "John Roe" : AuthorBackCode(2) = "Editor"
        Dim a2 As Integer = FForm3.AddAuthorFromBackcode()
        FForm3.ClearSourceBackCode()
        ' Field 9 lists the source's authors, each number followed by Chr(1); the copy test reads
        ' it back as 1, Chr(1), 2, Chr(1).
        SourceBackCode(2) = "Times" : SourceBackCode(3) = "2" : SourceBackCode(4) = "May 5, 2001" : SourceBackCode(9) = a1 & Chr(1) & a2 & Chr(1)
        Dim s As Integer = FForm3.AddSourceFromBackcode()
        Using Png As New MemoryStream, Picture As New Bitmap(2, 2)
            Picture.Save(Png, Imaging.ImageFormat.Png)
            ' Images(1) holds the PNG bytes, one character per byte, and ImagesWMF(1) gets a short
            ' RTF picture text.
            ReDim Images(1) : Images(1) = String.Concat(Png.ToArray().Select(Function(b) Chr(b))) : ReDim ImagesWMF(1) : ImagesWMF(1) = "{\pict x}"
        End Using
        ' The impact goes into ComboBox2 after its first entry, at index 1.
        FForm1.ComboBox2.Items.Add("War")
        ' Row 0 is a heading, 1 the sourced card, 2 a text block, 3 a card citing source 1, and 4
        ' a one-level heading whose "-> " prefix the list shows as indentation.
        For Each r As String() In {New String() {"HEAD", "", "Harms", "", "", "", "", ""},
                                   New String() {Str(s), "Zebra tag", "Body <img1> end", "Econ", "3", "12", "War", "sum"},
                                   New String() {"TEXT", "", "A note", "", "", "", "", ""},
                                   New String() {"1", "Apple tag", "Second body", "Pol", "1", "", "", ""},
                                   New String() {"HEAD", "", "-> Solvency", "", "", "", "", ""}}
            Evidence.Rows.Add(r)
        Next
        FForm3.UpdateEvidenceView(0, Evidence.Rows.Count - 1)
    End Sub

    ''' <summary>Makes row i the current row (and the only selected item in EcoView).</summary>
    Private Shared Sub Pick(ByVal ParamArray rows As Integer())
        ' In EcoView, every listed row is selected; in the classic grid, only the first is used,
        ' as the current row.
        If FOptions.EcoView.Checked Then
            FForm3.listView1.SelectedItems.Clear()
            For Each i As Integer In rows : FForm3.listView1.Items(i).Selected = True : Next
        Else
            FForm3.DataGrid1.CurrentRowIndex = rows(0)
        End If
    End Sub

    ''' <summary>Each row as the list shows it: a HEAD or TEXT row's text, a card's tagline.</summary>
    Private Shared Function Rows() As String
        ' HEAD and TEXT rows keep their text in column 2, and cards keep their tagline in column
        ' 1.
        Return String.Join("|", Evidence.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(If(r(0) = "HEAD" Or r(0) = "TEXT", 2, 1)))))
    End Function

    Private Shared Function Items() As String
        ' Items are trimmed because the list indents them by level.
        Return String.Join("|", FForm3.listView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text.Trim()))
    End Function

    ''' <summary>
    ''' Caption holds the title of the last dialog an OnDialog handler found.
    ''' </summary>
    Private Shared Caption As String
    Private Shared ReadOnly Pending As New List(Of Timer)

    ''' <summary>
    ''' When the next dialog opens modally over the main window: notes its caption, runs act on it
    ''' (if given) and answers it with result (if given).
    ''' </summary>
    Private Shared Sub OnDialog(ByVal act As Action(Of Form), Optional ByVal result As DialogResult = DialogResult.None)
        ' ShowDialog blocks until the dialog closes, so the handler must be armed before the call
        ' that shows it; the timer still ticks inside the modal loop every 100 ms.
        Dim t As New Timer With {.Interval = 100}
        Pending.Add(t)
        AddHandler t.Tick, Sub()
                               ' The last open form that is modal, visible and not the main window
                               ' is taken as the dialog.
                               Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x IsNot FForm3)
                               If f Is Nothing Then Return
                               ' The timer stops once it has a dialog, so each OnDialog answers
                               ' one dialog; an act may arm another OnDialog for the dialog that
                               ' follows.
                               t.Stop() : Caption = f.Text
                               If act IsNot Nothing Then act(f)
                               ' Setting DialogResult on a modal form closes it, so this comes
                               ' after act has read or filled in the dialog.
                               If result <> DialogResult.None Then f.DialogResult = result
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types text into the list's label editor and presses Enter, as a user names a heading.</summary>
    Private Shared Sub TypeLabel(ByVal text As String)
        ' The label editor is not public, so it is reached through private fields of the list's
        ' item control.
        Dim Box As TextBox = Field(Field(FForm3.listView1, "item_control"), "edit_text_box")
        Box.Text = text
        ' Calling OnKeyDown with Return commits the label as the Enter key would.
        Box.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Box, {New KeyEventArgs(Keys.Return)})
    End Sub

    ''' <summary>Saves the brief as File > Save does and returns the saved file, read as FileGet reads it.</summary>
    Private Shared Function Saved() As String
        FForm3.SaveFileDialog1.FileName = Path.Combine(HomeFolder, "MainWindow.brf") : FForm3.SaveFile()
        ' Code page 1252 maps each byte to one character, so the image string, stored one
        ' character per byte, can be searched for in the result.
        Return File.ReadAllText(FForm3.SaveFileDialog1.FileName, Text.Encoding.GetEncoding(1252))
    End Function

    <Fact>
    Public Sub CopyAndPasteCarryACardWithItsSourceAuthorsImpactAndImageIntoTheSameOrAnotherBrief()
        Run(Sub()
                Brief(False)
                Pick(1) : FForm3.CopyToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Paste inserts before the picked row, so the copy lands at row 4 and the heading
                ' moves to row 5.
                Pick(4) : FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal("Harms|Zebra tag|A note|Apple tag|Zebra tag|-> Solvency", Rows())
                ' Within the same brief, the copy keeps source 2 and image 1 rather than adding
                ' new ones.
                Assert.Equal(" 2", Evidence.Rows(4)(0)) : Assert.Equal(2, UBound(Sources, 2)) : Assert.Equal(1, UBound(Images))
                ' The dialog that New raises is answered No, so the brief is replaced without
                ' saving.
                OnDialog(Nothing, DialogResult.No) : FForm3.NewToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Pasting into the empty brief must bring along the source, its authors, the
                ' impact and the image.
                FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal(" 2|Zebra tag|Body <img1> end|War", String.Join("|", Evidence.Rows(0).ItemArray.Where(Function(c, i) i < 3 Or i = 6)))
                ' The new brief recreates the source as number 2, with its author list rewritten
                ' as authors 1 and 2.
                Assert.Equal("Times|1" & Chr(1) & "2" & Chr(1), Sources(2, 2) & "|" & Sources(9, 2))
                Assert.Equal("Jane Doe|John Roe|War", Authors(1, 1) & "|" & Authors(1, 2) & "|" & FForm1.ComboBox2.Items(1))
                Assert.Equal(Images(1), Clipboard_Images(1))
                Dim Brf As String = Saved()
                Assert.All({"Zebra tag", "Body <img1> end", "Times", "Jane Doe", "John Roe", "War", Images(1)}, Sub(t) Assert.Contains(t, Brf))
                ' Image 12 goes to the clipboard as image 1, and comes back as image 12.
                ReDim Preserve Images(12) : Images(12) = "x" : ReDim Preserve ImagesWMF(12)
                Evidence.Rows(0)(2) = "Body <img12> end" : Pick(0) : FForm3.CopyToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Clipboard_Ev(2, 0) is column 2 of the first copied row.
                Assert.Equal("Body <img1> end", Clipboard_Ev(2, 0))
                FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal("Body <img12> end", Evidence.Rows(0)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub NewAnsweredYesSavesAnUntitledBriefThroughSaveAsAndStartsANewOne()
        Dim Brf As String = Path.Combine(NewFolder("new"), "u.brf")
        Run(Sub()
                Brief(True) : FileModified = True
                ' The first dialog, the save question, is answered Yes. Its act arms the handler
                ' for the save dialog that opens next, which is filled in with the path and saved.
                OnDialog(Sub(f) OnDialog(Sub(d) BriefTreeTests.Choose(d, Brf, "Save")), DialogResult.Yes)
                FForm3.NewToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' The title then shows an untitled brief and the table is empty, while the file
                ' written holds the old card.
                Assert.Equal({"Untitled - Milavio", "0"}, {FForm3.Text, CStr(Evidence.Rows.Count)})
                Assert.Contains("Zebra tag", File.ReadAllText(Brf, Text.Encoding.GetEncoding(1252)))
            End Sub)
    End Sub

    <Fact>
    Public Sub CutFromTheListsContextMenuMovesACardThroughTheClipboard()
        Run(Sub()
                Brief(True)
                ' The context-menu items are private, so they are fetched through the Field
                ' helper.
                Pick(3) : CType(Field(FForm3, "cutToolStripMenuItem1"), ToolStripItem).PerformClick()
                ' Cut removes row 3, and the list shows the heading without its arrows.
                Assert.Equal("Harms|Zebra tag|A note|-> Solvency", Rows()) : Assert.Equal("Harms|Zebra tag|A note|Solvency", Items())
                Pick(1) : CType(Field(FForm3, "pasteToolStripMenuItem1"), ToolStripItem).PerformClick()
                ' Paste with row 1 picked inserts the cut card before Zebra tag.
                Assert.Equal("Harms|Apple tag|Zebra tag|A note|Solvency", Items())
                Assert.True(FileModified)
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksFirstAndRemovesTheSelectedRowsOnYes()
        Run(Sub()
                Brief(True)
                Pick(2) : OnDialog(Nothing, DialogResult.No)
                ' Answering No keeps all five rows.
                FForm3.ToolStrip_DeleteClick(Nothing, EventArgs.Empty)
                Assert.Equal(5, Evidence.Rows.Count)
                ' Rows 1 and 3 are both selected, and Yes removes both.
                Pick(1, 3) : OnDialog(Nothing, DialogResult.Yes)
                CType(Field(FForm3, "deleteToolStripMenuItem2"), ToolStripItem).PerformClick()
                Assert.Equal("Harms|A note|-> Solvency", Rows()) : Assert.Equal("Harms|A note|Solvency", Items())
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectAllSelectsEveryRowInBothViews()
        Run(Sub()
                For Each eco As Boolean In {True, False}
                    Brief(eco)
                    FForm3.SelectAllToolStripMenuItemClick(Nothing, EventArgs.Empty)
                    ' In both views the check reads the grid's selection, so Select All marks the
                    ' grid rows in EcoView too.
                    Assert.All(Enumerable.Range(0, 5), Sub(i) Assert.True(FForm3.DataGrid1.IsSelected(i)))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub UpAndDownMoveTheCurrentRowInTheGrid()
        Run(Sub()
                Brief(False)
                Pick(3) : FForm3.ToolStrip_UpClick(Nothing, EventArgs.Empty)
                ' Up moves row 3 above row 2, and the current row follows it to 2.
                Assert.Equal("Harms|Zebra tag|Apple tag|A note|-> Solvency", Rows()) : Assert.Equal(2, FForm3.DataGrid1.CurrentRowIndex)
                ' Three Downs move the card from row 2 to 3, then to 4; at the last row, the third
                ' does nothing.
                For i As Integer = 1 To 3 : FForm3.ToolStrip_DownClick(Nothing, EventArgs.Empty) : Next
                Assert.Equal("Harms|Zebra tag|A note|-> Solvency|Apple tag", Rows())
            End Sub)
    End Sub

    <Fact>
    Public Sub RightAndLeftChangeAHeadingsLevelAndTheIndentUnderIt()
        Run(Sub()
                Brief(True)
                Pick(0)
                For i As Integer = 1 To 3 : FForm3.ToolStrip_RightClick(Nothing, EventArgs.Empty) : Next
                ' Three Rights stop at level 2, "--> ", and cards under the heading are indented
                ' by 4 spaces per level plus 4, so 12 at level 2.
                Assert.Equal("--> Harms", Evidence.Rows(0)(2)) : Assert.Equal(Space(12) & "Zebra tag", FForm3.listView1.Items(1).Text)
                FForm3.ToolStrip_LeftClick(Nothing, EventArgs.Empty)
                ' One Left gives level 1 with 8 spaces, and another gives level 0 with 4.
                Assert.Equal("-> Harms", Evidence.Rows(0)(2)) : Assert.Equal(Space(8) & "A note", FForm3.listView1.Items(2).Text)
                FForm3.ToolStrip_LeftClick(Nothing, EventArgs.Empty)
                Assert.Equal("Harms", Evidence.Rows(0)(2)) : Assert.Equal(Space(4) & "Apple tag", FForm3.listView1.Items(3).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddSectionAppendsAHeadingNamedByItsLabelEdit()
        Run(Sub()
                Brief(True)
                FForm3.ToolStrip_SectionClick(Nothing, EventArgs.Empty)
                ' The new heading is appended as row 5 with a default name, and label editing
                ' starts at once.
                Assert.Equal("New Section", Evidence.Rows(5)(2)) : Assert.True(FForm3.listView1.LabelEdit)
                TypeLabel("Costs")
                ' The typed label replaces the default name in the HEAD row.
                Assert.Equal("Harms|Zebra tag|A note|Apple tag|Solvency|Costs", Items()) : Assert.Equal("HEAD|Costs", Evidence.Rows(5)(0) & "|" & Evidence.Rows(5)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAHeadingEditsItsLabelAndKeepsItsLevel()
        Run(Sub()
                Brief(True)
                Dim Del As ToolStripMenuItem = Field(FForm3, "deleteToolStripMenuItem")
                Pick(4) : FForm3.ListView1KeyPress(FForm3.listView1, New KeyPressEventArgs(ChrW(Keys.Return)))
                ' While the label is being edited, the Delete shortcut is removed; it is restored
                ' once the edit is committed.
                Assert.True(FForm3.listView1.LabelEdit) : Assert.Equal(Keys.None, Del.ShortcutKeys)
                TypeLabel("Plans")
                ' The "-> " level prefix is kept in the row and shown in the list as four spaces.
                Assert.Equal("-> Plans", Evidence.Rows(4)(2)) : Assert.Equal("    Plans", FForm3.listView1.Items(4).Text) : Assert.Equal(Keys.Delete, Del.ShortcutKeys)
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingListItemsMovesTheirRows()
        Run(Sub()
                Brief(True)
                Pick(3)
                Dim lv As ListView = FForm3.listView1
                ' DragEventArgs carries screen coordinates, so a point over item 1 is converted to
                ' the screen.
                Dim p As Point = lv.PointToScreen(New Point(20, lv.Items(1).Bounds.Top + 2))
                Dim e As New DragEventArgs(New DataObject(lv.SelectedItems), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move)
                ' Enter, Over and Drop are called in the order the list receives them, and the
                ' drop moves row 3 above row 1.
                FForm3.ListView1DragEnter(lv, e) : FForm3.ListView1DragOver(lv, e) : FForm3.ListView1DragDrop(lv, e)
                Assert.Equal("Harms|Apple tag|Zebra tag|A note|-> Solvency", Rows()) : Assert.Equal("Harms|Apple tag|Zebra tag|A note|Solvency", Items())
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoAndRedoWalkTheEditsAndANewEditDropsTheRedo()
        Run(Sub()
                Brief(True)
                Pick(2) : FForm3.CopyToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Eighteen pastes of the text block raise the brief from 5 to 23 rows.
                For i As Integer = 1 To 18 : FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty) : Next
                Dim n As Integer = 0
                While FForm3.undoToolStripMenuItem.Enabled : FForm3.UndoToolStripMenuItemClick(Nothing, EventArgs.Empty) : n += 1 : End While
                ' Only 16 undos are possible, so the stack keeps 16 steps, and the last undo stops
                ' at 7 rows, with the two earliest pastes kept.
                Assert.Equal(16, n) : Assert.Equal(7, Evidence.Rows.Count) : Assert.Equal(7, FForm3.listView1.Items.Count)
                For i As Integer = 1 To 16 : FForm3.RedoToolStripMenuItemClick(Nothing, EventArgs.Empty) : Next
                Assert.Equal(23, Evidence.Rows.Count) : Assert.False(FForm3.redoToolStripMenuItem.Enabled)
                ' After two undos, a new edit on the heading drops the redo steps, so Redo does
                ' nothing and is disabled.
                FForm3.UndoToolStripMenuItemClick(Nothing, EventArgs.Empty) : FForm3.UndoToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Pick(0) : FForm3.ToolStrip_RightClick(Nothing, EventArgs.Empty)
                FForm3.RedoToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal("21|-> Harms", Evidence.Rows.Count & "|" & Evidence.Rows(0)(2)) : Assert.False(FForm3.redoToolStripMenuItem.Enabled)
                FForm3.UndoToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Undo then reverts only the heading change, leaving 21 rows.
                Assert.Equal("21|Harms", Evidence.Rows.Count & "|" & Evidence.Rows(0)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub SortsOrderTheWholeBriefOrEachSection()
        Dim Sorted As Func(Of String, String) = Function(item)
                                                     ' Each sort starts from a fresh classic-view brief
                                                     ' so that the results do not depend on each other.
                                                     Brief(False)
                                                     CType(Field(FForm3, item), ToolStripItem).PerformClick()
                                                     Return Rows()
                                                 End Function
        Run(Sub()
                ' Whole-brief sorts move the headings and the text block along with the cards; by
                ' category, rows with no category, the headings and text block, come before Econ
                ' and Pol.
                Assert.Equal("-> Solvency|A note|Apple tag|Harms|Zebra tag", Sorted("toolStrip_Sort_Tag"))
                Assert.Equal("-> Solvency|A note|Zebra tag|Harms|Apple tag", Sorted("toolStrip_Sort_Evidence"))
                Assert.Equal("Harms|A note|-> Solvency|Zebra tag|Apple tag", Sorted("toolStrip_Sort_Category"))
                Assert.Equal("Harms|A note|-> Solvency|Apple tag|Zebra tag", Sorted("toolStrip_Sort_Quality"))
                ' In-section sorts leave each heading in place and reorder only the rows beneath
                ' it, here the three rows under Harms.
                Assert.Equal("Harms|A note|Apple tag|Zebra tag|-> Solvency", Sorted("sortByTaglineInSectionToolStripMenuItem"))
                Assert.Equal("Harms|A note|Zebra tag|Apple tag|-> Solvency", Sorted("byEvidenceInSectionToolStripMenuItem"))
                Assert.Equal("Harms|A note|Zebra tag|Apple tag|-> Solvency", Sorted("byCategoryInSectionToolStripMenuItem"))
                Assert.Equal("Harms|A note|Apple tag|Zebra tag|-> Solvency", Sorted("byQualityInSectionToolStripMenuItem"))
            End Sub)
    End Sub

    <Fact>
    Public Sub InsertSectionsHeadsEachCategoryRun()
        Run(Sub()
                Brief(True)
                ' Sorting by category first puts each category's cards in one run.
                FForm3.ToolStrip_Sort_CategoryClick(Nothing, EventArgs.Empty)
                FForm3.InsertSectionsToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' A heading named after the category is inserted before each run, and rows without
                ' a category get none.
                Assert.Equal("Harms|A note|Solvency|Econ|Zebra tag|Pol|Apple tag", Items())
                Assert.Equal("HEAD|Econ", Evidence.Rows(3)(0) & "|" & Evidence.Rows(3)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub CleanBriefRemovesUnusedSourcesAndAuthors()
        Run(Sub()
                Brief(True)
                ' An extra author and a source citing only that author are added, and no card uses
                ' either.
                AuthorBackCode(1) = "Ann Lee" : SourceBackCode(2) = "Unused" : SourceBackCode(9) = FForm3.AddAuthorFromBackcode() & Chr(1)
                Dim s As Integer = FForm3.AddSourceFromBackcode()
                ' The confirmation is answered Yes, and its act arms the handler for the message
                ' that follows, whose title Caption ends up holding.
                OnDialog(Sub(f) OnDialog(Nothing, DialogResult.OK), DialogResult.Yes)
                CType(Field(FForm3, "cleanBriefToolStripMenuItem"), ToolStripItem).PerformClick()
                Assert.Equal("Milavio", Caption)
                ' The unused source's name and author list are emptied, while source 2 keeps its
                ' name.
                Assert.Equal("||Times", Sources(2, s) & "|" & Sources(9, s) & "|" & Sources(2, 2))
                Assert.DoesNotContain(FForm1.ComboBox1.Items.Cast(Of String), Function(i) i.StartsWith("Unused"))
                ' Only the two authors of source 2 remain in the source editor's author list.
                Assert.Equal({"Jane Doe", "John Roe"}, FForm2.CheckedListBox1.Items.Cast(Of String).Select(Function(i) Trim(Left(i, 10))))
            End Sub)
    End Sub

    <Fact>
    Public Sub StatisticsCountsCardsWordsAndSources()
        Run(Sub()
                Brief(True)
                ' Row 3's body now has two words on two lines.
                Evidence.Rows(3)(2) = "Second" & vbLf & "body"
                Dim Report As String = ""
                OnDialog(Sub(f)
                             ' The report is read before Button1Click closes the dialog.
                             Report = CType(Field(FForm5, "TextBox1"), TextBox).Text
                             FForm5.Button1Click(Nothing, EventArgs.Empty)
                         End Sub)
                FForm3.StatisticsToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Headings and the text block are not counted as cards.
                Assert.Contains("This brief has 2 evidence cards.", Report)
                ' "Body <img1> end" counts as 3 words and the two-line body as 2, and the average
                ' of 2.5 is reported as 2.
                Assert.Contains("The average card is 2 words long. The shortest card is 2 words, while the longest is 3 words.", Report)
                Assert.Contains("This brief has 1 available sources (all of which are used).", Report)
                Assert.Contains("This brief has 2 available authors (all of which are used).", Report)
            End Sub)
    End Sub

    ''' <summary>Searches from Edit > Find and opens the first hit containing pick; returns the hits.</summary>
    Private Shared Function FindAndOpen(ByVal query As String, ByVal pick As String) As String()
        Dim Hits As String() = Nothing
        OnDialog(Sub(f)
                     ' The search runs inside the modal Find dialog, and hits are trimmed before
                     ' they are matched.
                     FFind.ComboBox1.Text = query : FFind.Button1Click(Nothing, EventArgs.Empty)
                     Dim List As ListBox = Field(FFind, "SearchResults")
                     Hits = List.Items.Cast(Of String).Select(Function(h) Trim(h)).ToArray()
                     ' FindIndex gives the first hit containing pick.
                     List.SelectedIndex = Array.FindIndex(Hits, Function(h) h.Contains(pick))
                     FFind.OpenSelected()
                 End Sub)
        FForm3.FindToolStripMenuItemClick(Nothing, EventArgs.Empty)
        Return Hits
    End Function

    <Fact>
    Public Sub FindSearchesEvidenceSourcesAndAuthorsAndOpensAHit()
        Run(Sub()
                Brief(True)
                BriefName = "Case"
                Dim Hits As String() = FindAndOpen("e", "Text block")
                ' Each hit starts with the brief name and the kind, and ends in a code whose last
                ' number is the row, source or author number: row 3, source 2, author 2.
                Assert.Contains(Hits, Function(h) h.StartsWith("Case (Evidence) - Tagline of ""Apple tag""") And h.EndsWith("E1 3"))
                Assert.Contains(Hits, Function(h) h.StartsWith("Case (Sources) - Source ""Times""") And h.EndsWith("S2 2"))
                Assert.Contains(Hits, Function(h) h.StartsWith("Case (Authors) - Author ""John Roe""") And h.EndsWith("A1 2"))
                ' The text block hit opens the editor in text mode on row 2.
                Assert.True(FForm1.Visible) : Assert.Equal(2, FForm3.listView1.SelectedIndices(0)) : Assert.Equal(1, EvEditorMode)
                FForm1.Hide()
                ' Matching ignores case, as "TIMES" and "roe" show.
                FindAndOpen("TIMES", "Source ""Times""")
                Assert.True(FForm2.Visible) : Assert.StartsWith("Times", FForm1.ComboBox1.SelectedItem)
                FForm2.Hide()
                FindAndOpen("roe", "Roe")
                ' Opening an author hit shows the source editor with that author, index 1,
                ' checked.
                Assert.True(FForm2.Visible) : Assert.Equal({1}, FForm2.CheckedListBox1.CheckedIndices.Cast(Of Integer))
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportLeavesItsOwnMessage()
        Run(Sub()
                OnDialog(Nothing, DialogResult.OK)
                FForm3.ImportToolStripMenuItemClick(Nothing, EventArgs.Empty)
                ' Import only shows a message, and the test checks its title.
                Assert.Equal("Implementation Deficiency", Caption)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheStatusStripAndInfoBoxShowASavedBriefsAuthorClubRegionAndDate()
        Run(Sub()
                Brief(True)
                FileAuthor = "Ann Lee" : FileClub = "Debate Club" : FileRegion = "North"
                FForm3.SaveFileDialog1.FileName = Path.Combine(HomeFolder, "Status.brf") : FForm3.SaveFile()
                FForm3.PopulateBriefTree()
                ' The saved file is picked under the first root of the brief tree, which fills the
                ' status strip.
                FForm3.TreeView1.SelectedNode = FForm3.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Status.brf")
                ' Hidden and blank strip items are skipped.
                Dim Strip As String = String.Join("|", FForm3.BaseStrip.Items.Cast(Of ToolStripItem).Where(Function(i) i.Visible And Trim(i.Text) <> "").Select(Function(i) i.Text))
                Assert.Contains("Status|Author: Ann Lee|Club: Debate Club|Region: North|Modified: " & Format(Now, FOptions.DefaultDateFmt.Text), Strip)
                Assert.Equal("Ann Lee|Debate Club|North", FForm3.Info_Author.Text & "|" & FForm3.Info_Club.Text & "|" & FForm3.Info_Region.Text)
                ' After ActivateTheme, UseInfoBox switches between the info box and the status
                ' strip.
                FOptions.UseInfoBox.Checked = True : FOptions.ActivateTheme()
                Assert.True(FForm3.BriefInfoBox.Visible) : Assert.False(FForm3.BaseStrip.Visible)
                FOptions.UseInfoBox.Checked = False : FOptions.ActivateTheme()
                Assert.False(FForm3.BriefInfoBox.Visible) : Assert.True(FForm3.BaseStrip.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheGridTakesTheFocusOnAnEmptyBriefInTheClassicView()
        Run(Sub()
                FOptions.EcoView.Checked = False : FOptions.ActivateTheme()
                FileModified = False : FForm3.NewFile()
                ' Focusing the tree first makes the grid's focus a real change.
                FForm3.TreeView1.Focus() : FForm3.DataGrid1.Focus()
                Assert.True(FForm3.DataGrid1.ContainsFocus)
                ' With no card there is no current row: Edit, Cut and Copy do nothing.
                FForm3.ToolStrip_EditClick(Nothing, EventArgs.Empty)
                FForm3.ToolStrip_CutClick(Nothing, EventArgs.Empty)
                FForm3.CopyToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.False(FForm1.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheGridsBoxOverTheCurrentCellShowsAnEditedTaglineAndGoesWhenTheBriefEmpties()
        Run(Sub()
                Brief(False)
                ' Row 1, column 1 is the sourced card's tagline cell, and the column's text box
                ' covers it.
                FForm3.DataGrid1.CurrentCell = New DataGridCell(1, 1)
                Dim Box As TextBox = CType(FForm3.DataGrid1.TableStyles(0).GridColumnStyles(1), DataGridTextBoxColumn).TextBox
                Assert.True(Box.Visible) : Assert.Equal("Zebra tag", Box.Text)
                FForm3.ToolStrip_EditClick(Nothing, EventArgs.Empty)
                FForm1.TextBox1.Text = "Edited tag" : FForm1.Button4.PerformClick()
                ' After the edit, the box is either hidden or shows the new tagline, never the old
                ' one.
                Assert.True(Not Box.Visible Or Box.Text = "Edited tag")
                FForm3.DataGrid1.CurrentCell = New DataGridCell(3, 1)
                FForm3.ToolStrip_Sort_TagClick(Nothing, EventArgs.Empty)
                ' After the sort, the box is either hidden or shows whatever tagline is now in row
                ' 3.
                Assert.True(Not Box.Visible Or Box.Text = Evidence.Rows(3)(1))
                FileModified = False : FForm3.NewFile()
                ' A new, empty brief has no cell for the box, so it is hidden.
                Assert.False(Box.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CutOfTheLastRowInTheGridLeavesTheUpAndDownMovesAndPastesAtTheRowPickedNext()
        Run(Sub()
                Brief(False)
                ' Down, Down, Up move the card through the grid and leave it at row 2.
                Pick(1) : FForm3.ToolStrip_DownClick(Nothing, EventArgs.Empty) : FForm3.ToolStrip_DownClick(Nothing, EventArgs.Empty) : FForm3.ToolStrip_UpClick(Nothing, EventArgs.Empty)
                ' After row 4, the last row, is cut, Pick(1) must still set where the paste goes.
                Pick(4) : FForm3.ToolStrip_CutClick(Nothing, EventArgs.Empty)
                Pick(1) : FForm3.ToolStrip_PasteClick(Nothing, EventArgs.Empty)
                ' The heading is pasted before row 1.
                Assert.Equal("Harms|-> Solvency|A note|Zebra tag|Apple tag", Rows())
                Dim Brf As String = Saved()
                ' The saved file must list the rows in the new order.
                Assert.True(Brf.IndexOf("Harms") < Brf.IndexOf("-> Solvency") And Brf.IndexOf("-> Solvency") < Brf.IndexOf("A note") And Brf.IndexOf("A note") < Brf.IndexOf("Zebra tag"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitIsNotCancelledByADialogStillOpen()
        ' ShutDownApp sets Exiting, then Application.Exit raises the closing events of each open
        ' form (an update's Close can end the program while another dialog is open); one form
        ' that cancels them keeps the program running.
        Run(Sub()
                FForm3.Exiting = True
                Try
                    For Each Dialog As Form In New Form() {FOptions, FForm5, FForm6, FFind, FSWizard, FNetSync, FBarrel, FUpdater, FMessage, FEmail, FPrint, FBulkExport}
                        ' One argument object is passed to both raisers, so a Cancel set by either
                        ' is seen by the assertion.
                        Dim Closing As New FormClosingEventArgs(CloseReason.ApplicationExitCall, False)
                        For Each Raise As String In {"OnClosing", "OnFormClosing"}
                            GetType(Form).GetMethod(Raise, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dialog, {Closing})
                        Next
                        ' The dialog's Name labels a failing case.
                        Assert.False(Closing.Cancel, Dialog.Name)
                    Next
                Finally
                    ' Exiting is cleared in Finally so that later tests run normally.
                    FForm3.Exiting = False
                End Try
            End Sub)
    End Sub
End Class
