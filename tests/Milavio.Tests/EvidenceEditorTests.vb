''' <summary>The evidence editor, Form1: issue "Evidence editor".</summary>
Public Class EvidenceEditorTests
    Public Sub New()
        ' xUnit creates a new instance of the class for every test, so TheProgram.Start runs
        ' before each one.
        TheProgram.Start()
    End Sub

    ''' <summary>
    ''' BriefFileTests' brief without its header: a card (row 0) and a text block, shown in the
    ''' list. Under Mono the grid's current row does not follow the selection (see the report), so
    ''' the entry edited in these tests is row 0.
    ''' </summary>
    Private Shared Sub MakeBrief()
        BriefFileTests.MakeBrief()
        ' With the first row gone, the card that was row 1 becomes row 0 and the text block
        ' becomes row 1, which the tests below address by index.
        Evidence.Rows.RemoveAt(0)
        ' The list is rebuilt over the full remaining range, here rows 0 to 1, so listView1 no
        ' longer shows the removed row.
        FForm3.UpdateEvidenceView(0, Evidence.Rows.Count - 1)
    End Sub

    Private Shared Sub NewBrief()
        ' FileModified is cleared before NewFile so that each test leaves an empty, unmodified
        ' brief; the first test asserts FileModified is still False after a cancelled add.
        FileModified = False
        FForm3.NewFile()
    End Sub

    ''' <summary>Saves the brief, starts a new one and opens the file again.</summary>
    Private Shared Sub SaveAndOpen(ByVal Name As String)
        FForm3.SaveFileDialog1.FileName = Path.Combine(NewFolder("editor"), Name)
        FForm3.SaveFile()
        ' Starting a new brief between the save and the load empties the table, so whatever the
        ' caller checks afterwards can only have come from the saved file.
        NewBrief()
        FForm3.OpenFileDialog1.FileName = FForm3.SaveFileDialog1.FileName
        FForm3.LoadFile(True)
    End Sub

    ''' <summary>Double-clicks the first entry of the list, as the user opens it in the main window.</summary>
    Private Shared Sub EditFirst()
        ' Clearing first leaves item 0 as the only selected item, whatever an earlier step
        ' selected.
        FForm3.listView1.SelectedItems.Clear()
        FForm3.listView1.Items(0).Selected = True
        ' The double-click handler is called directly with no sender, as the user's double-click
        ' would reach it.
        FForm3.ListView1DoubleClick(Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Row(ByVal i As Integer) As String()
        ' CStr turns every column into a string so that whole rows compare as string arrays. In a
        ' card row, column 0 is the source value, 1 the tagline from TextBox1, 2 the body, 3
        ' ComboBox3, 4 ComboBox4's text, 5 TextBox2, 6 ComboBox2 and 7 TextBox3.
        Return Evidence.Rows(i).ItemArray.Select(Function(x) CStr(x)).ToArray()
    End Function

    <Fact>
    Public Sub AddingACardFromTheToolbarAppendsItsRowAndTheBriefKeepsIt()
        Run(Sub()
                MakeBrief()
                ' A toolbar Add followed by Button5 must leave the two rows, the modified flag and
                ' the list as they were.
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.Button5.PerformClick()
                Assert.Equal(2, Evidence.Rows.Count)
                Assert.False(FileModified)
                Assert.True(FForm3.listView1.Enabled)

                ' While the editor is open the list is disabled, and it is enabled again once the
                ' card is saved.
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                Assert.True(FForm1.Visible)
                Assert.False(FForm3.listView1.Enabled)
                ' FindString gives the index of the first item beginning with the text, so the
                ' source is picked by name rather than by a fixed position.
                FForm1.ComboBox1.SelectedIndex = FForm1.ComboBox1.FindString("The Article")
                FForm1.TextBox1.Text = "New tag"
                FForm1.RichTextBox1.Text = "Body text"
                FForm1.ComboBox3.Text = "Harms"
                ' The quality is stored as the item's text: index 3 saves "4 - Very good", just as
                ' index 2 is read back from "3 - Good" in the next test.
                FForm1.ComboBox4.SelectedIndex = 3
                FForm1.TextBox2.Text = "7"
                FForm1.TextBox3.Text = "Sum"
                ' The user picks "(new impact)" and names it.
                FForm1.ComboBox2.SelectedIndex = 0
                ' The handler is private, so it is invoked through reflection. OptionsTests.Modal
                ' answers the naming dialog it opens, and the next assertion shows that the name
                ' entered there becomes ComboBox2's selection.
                OptionsTests.Modal(Nothing, Sub() FForm1.GetType().GetMethod("ComboBox2_SelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(FForm1, {Nothing, EventArgs.Empty}), Sub(d) OptionsTests.Press(d, "OK", "Jobs"))
                Assert.Equal("Jobs", FForm1.ComboBox2.Text)
                FForm1.Button4.PerformClick()

                ' The new card's source column must equal row 0's, since both cite The Article.
                ' The card lands as row 2, after the two rows MakeBrief left.
                Dim Card As String() = {Evidence.Rows(0)(0), "New tag", "Body text", "Harms", "4 - Very good", "7", "Jobs", "Sum"}
                Assert.Equal(Card, Row(2))
                Assert.False(FForm1.Visible)
                Assert.True(FForm3.listView1.Enabled)
                Assert.True(FileModified)
                ' List items carry leading spaces for indentation, so the text is trimmed before
                ' it is compared.
                Assert.Equal("New tag", FForm3.listView1.Items(2).Text.Trim())
                SaveAndOpen("card.brf")
                Assert.Equal(Card, Row(2))
                ' After the reload, the impact typed as new is back in the list at index 1, after
                ' the "(new impact)" entry at index 0.
                Assert.Equal("Jobs", FForm1.ComboBox2.Items(1))
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub EditingACardFromTheListOverwritesItsRow()
        Run(Sub()
                MakeBrief()
                EditFirst()
                ' EditFirst loads row 0 into the editor; ComboBox4 index 2 is the stored quality
                ' "3 - Good".
                Assert.Equal("Cards win", FForm1.TextBox1.Text)
                Assert.Equal("Growth", FForm1.ComboBox2.Text)
                Assert.Equal(2, FForm1.ComboBox4.SelectedIndex)
                FForm1.TextBox1.Text = "Cards still win"
                FForm1.Button4.PerformClick()
                ' Saving an opened entry overwrites its row: the count stays at 2 and only the
                ' tagline changes.
                Assert.Equal(2, Evidence.Rows.Count)
                Assert.Equal({Evidence.Rows(0)(0), "Cards still win", "The <b>evidence</b> text", "Econ", "3 - Good", "12", "Growth", "Short"}, Row(0))
                Assert.Equal("Cards still win", FForm3.listView1.Items(0).Text.Trim())
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub ANewCardStartsWithNoCategoryAfterOneWasTyped()
        Run(Sub()
                NewBrief()
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                ' The category is typed, not picked from the list.
                FForm1.ComboBox3.Text = "Economy"
                FForm1.Button4.PerformClick()
                ' The second Add must clear the typed category, so row 1 is saved with an empty
                ' category rather than a copy of "Economy".
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.Button4.PerformClick()
                Assert.Equal({"Economy", ""}, {Row(0)(3), Row(1)(3)})
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub EditingACardWithNoImpactAfterOneWithAnImpactSavesNone()
        Run(Sub()
                ' Row 0 has the impact Growth; the card added as row 2 has none.
                MakeBrief()
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.TextBox1.Text = "No impact"
                FForm1.Button4.PerformClick()
                ' Opening row 0 loads the impact Growth into the editor before row 2 is opened.
                EditFirst()
                FForm1.Button4.PerformClick()
                ' ToolStrip_EditClick opens the grid's current row, so the grid is pointed at row
                ' 2 directly rather than through the list.
                FForm3.DataGrid1.CurrentRowIndex = 2
                FForm3.ToolStrip_EditClick(Nothing, EventArgs.Empty)
                Assert.Equal("No impact", FForm1.TextBox1.Text)
                FForm1.Button4.PerformClick()
                ' Row 2 must keep an empty impact rather than pick up Growth from the entry edited
                ' just before.
                Assert.Equal({"Growth", ""}, {Row(0)(6), Row(2)(6)})
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub AddTextMakesATextBlockThatEditsAsOne()
        Run(Sub()
                NewBrief()
                FForm3.ToolStrip_TextClick(Nothing, EventArgs.Empty)
                ' Mode 1 is the text-block editor, which hides the tagline box. A text block row
                ' is "TEXT" with only the body, in column 2.
                Assert.Equal(1, EvEditorMode)
                Assert.False(FForm1.TextBox1.Visible)
                FForm1.RichTextBox1.Text = "Some words"
                FForm1.Button4.PerformClick()
                Assert.Equal({"TEXT", "", "Some words", "", "", "", "", ""}, Row(0))

                ' Reopening the TEXT row brings back the text-block editor with its body, and the
                ' edit overwrites that row.
                EditFirst()
                Assert.Equal("Some words", FForm1.RichTextBox1.Text)
                FForm1.RichTextBox1.Text = "Other words"
                FForm1.Button4.PerformClick()
                SaveAndOpen("text.brf")
                Assert.Equal({"TEXT", "Other words"}, {Row(0)(0), Row(0)(2)})
                ' Adding a card shows the card fields again.
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                Assert.Equal(0, EvEditorMode)
                Assert.True(FForm1.TextBox1.Visible)
                ' Button5 closes the card editor without saving, so the brief still holds only the
                ' text block.
                FForm1.Button5.PerformClick()
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub InClassicViewTheSourceListMakesSectionHeaders()
        Run(Sub()
                Try
                    ' Unchecking EcoView and calling ActivateTheme puts the window into the
                    ' classic grid view, where ComboBox1 offers the section header entry.
                    FOptions.EcoView.Checked = False
                    FOptions.ActivateTheme()
                    BriefFileTests.MakeBrief()
                    ' Clearing the rows keeps the brief's sources, which ComboBox1 and Sources are
                    ' read from below.
                    Evidence.Clear()
                    FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                    ' In the classic view, index 1 of the source list is the section header entry,
                    ' which switches the editor to heading mode and hides the tagline box.
                    FForm1.ComboBox1.SelectedIndex = 1
                    Assert.Equal("--- Section Header ---", FForm1.ComboBox1.Text)
                    Assert.False(FForm1.TextBox1.Visible)
                    FForm1.RichTextBox1.Text = "-> Sub section"
                    FForm1.Button4.PerformClick()
                    ' A heading is stored as "HEAD", with its text, arrows included, in column 2.
                    Assert.Equal({"HEAD", "", "-> Sub section", "", "", "", "", ""}, Row(0))

                    ' With a single row, the grid's current row is 0, so Edit reopens the heading.
                    FForm3.ToolStrip_EditClick(Nothing, EventArgs.Empty)
                    Assert.Equal("-> Sub section", FForm1.RichTextBox1.Text)
                    ' Choosing a source makes the entry a card again.
                    FForm1.ComboBox1.SelectedIndex = FForm1.ComboBox1.FindString("The Article")
                    Assert.True(FForm1.TextBox1.Visible)
                    FForm1.TextBox1.Text = "Now a card"
                    FForm1.Button4.PerformClick()
                    Assert.Equal("Now a card", Row(0)(1))
                    ' Column 0 holds the source number as text, possibly with the leading space
                    ' Str writes. Val reads it back, and row 2 of Sources holds each source's
                    ' name.
                    Assert.Equal("The Article", Sources(2, Val(Row(0)(0))))
                Finally
                    ' Finally restores EcoView even when an assertion fails, so later tests start
                    ' in the view they expect.
                    FOptions.EcoView.Checked = True
                    FOptions.ActivateTheme()
                    NewBrief()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub BodyFormattingShowsInTheEditorAndSavesBackUnchanged()
        ' Quoted mixes curly quotes, braces, a backslash, an image tag, an uppercase tag, an empty
        ' bold pair and an unclosed italic tag; the box must show all of it as literal text.
        Dim Quoted As String = ChrW(&H201C) & "quoted" & ChrW(&H201D) & " {x} \y <img1> <B>upper</B> <b></b> <i>open" & vbLf
        Dim Body As String = "Plain <b>bold <i>both</i></b> and <u>under</u>" & vbLf & Quoted & "<b>line" & vbLf & "</b>end"
        Run(Sub()
                MakeBrief()
                Evidence.Rows(0)(2) = Body
                EditFirst()
                Dim Box As RichTextBox = FForm1.RichTextBox1
                ' Only the lowercase tag pairs outside Quoted become formatting. "Plain " takes
                ' offsets 0 to 5, so "bold" is 6 to 9, "both" is 11 to 14 and "under" is 20 to 24.
                Assert.Equal("Plain bold both and under" & vbLf & Quoted & "line" & vbLf & "end", Box.Text)
                Box.Select(6, 4)
                Assert.Equal(FontStyle.Bold, Box.SelectionFont.Style)
                Box.Select(11, 4)
                Assert.Equal(FontStyle.Bold Or FontStyle.Italic, Box.SelectionFont.Style)
                Box.Select(20, 5)
                Assert.Equal(FontStyle.Underline, Box.SelectionFont.Style)
                FForm1.Button4.PerformClick()
                ' Saving without changes must write the body back exactly, including every literal
                ' and tag in Quoted.
                Assert.Equal(Body, Evidence.Rows(0)(2))

                ' Bold on a selection, then off again on part of it.
                EditFirst()
                FForm1.RichTextBox1.Select(0, 5)
                FForm1.BoldButton.PerformClick()
                FForm1.RichTextBox1.Select(6, 2)
                ' The second click falls inside the bold run, so it removes bold from "bo" only,
                ' and the bold tag is split around it.
                FForm1.BoldButton.PerformClick()
                FForm1.Button4.PerformClick()
                Assert.StartsWith("<b>Plain</b> bo<b>ld <i>both</i></b> and", Evidence.Rows(0)(2))
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub BreakFormattingCleanupKeepsStylesOffLineBreaks()
        Run(Sub()
                ' In these cases, a style that crosses a break is closed before the break and
                ' reopened after it, and an empty pair around a break is dropped, with uppercase
                ' tags matched too. An empty pair inside a run is removed, while the image tag,
                ' the mismatched u and i tags and the p tag are left as they are.
                Assert.Equal("<b>a</b>" & vbLf & vbLf & "<i>b</i> <img2>", FForm1.BreakFormattingCleanup("<b>a" & vbLf & "</b><i>" & vbLf & "b</i> <img2>"))
                Assert.Equal("x" & vbCrLf & "y<u></i>", FForm1.BreakFormattingCleanup("x<B>" & vbCrLf & "</B>y<u></i>"))
                Assert.Equal("<b>ab</b><p>", FForm1.BreakFormattingCleanup("<b>a<i></i>b</b><p>"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveBreaksJoinsLinesAndCutsDoubleSpacesAsOptionsSay()
        Run(Sub()
                MakeBrief()
                ' The same body is set on each pass because the first pass changes it.
                For Each Cut As Boolean In {True, False}
                    FOptions.DoubleSpace.Checked = Cut
                    Evidence.Rows(0)(2) = "one" & vbLf & "<b>two</b>  three"
                    EditFirst()
                    ' BreaksButton joins the two lines with a space; DoubleSpace decides whether
                    ' the double space before "three" is cut to one.
                    FForm1.BreaksButton.PerformClick()
                    FForm1.Button4.PerformClick()
                    Assert.Equal(If(Cut, "one <b>two</b> three", "one <b>two</b>  three"), Evidence.Rows(0)(2))
                Next
                ' The option is set back to checked for the tests that follow.
                FOptions.DoubleSpace.Checked = True
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheExtrasPanelGrowsTheEditorInTheLayoutOptionsGiveIt()
        Run(Sub()
                NewBrief()
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                ' The outer loop tries both settings of ImpactVisible. Each pass takes the
                ' collapsed window, measured after ActivateTheme, as its baseline.
                For Each Always As Boolean In {False, True}
                    FOptions.ImpactVisible.Checked = Always
                    FOptions.ActivateTheme()
                    Dim Height As Integer = FForm1.Height
                    Dim Top As Integer = FForm1.Button4.Top
                    ' Button6 toggles the panel, so True then False opens it and closes it again,
                    ' leaving the window collapsed for the next outer pass.
                    For Each Expand As Boolean In {True, False}
                        FForm1.Button6.PerformClick()
                        Assert.Equal(Expand, FForm1.Expanded)
                        ' Opening the panel grows the window by the panel's height plus 5 pixels,
                        ' while Button4 keeps its place, also after the theme is applied again.
                        Assert.Equal(If(Expand, Height + FForm1.GroupBox1.Height + 5, Height), FForm1.Height)
                        Assert.Equal(Top, FForm1.Button4.Top)
                        FOptions.ActivateTheme()
                        Assert.Equal(Top, FForm1.Button4.Top)
                        Assert.Equal(FForm1.panel2.Top, FForm1.RichTextBox1.Bottom + 4)
                        ' With ImpactVisible on, ComboBox2 is moved onto the form itself and
                        ' panel2 must end above it; otherwise panel2 only has to end above
                        ' Button4.
                        Assert.True(FForm1.panel2.Bottom <= If(Always, FForm1.ComboBox2.Top, Top))
                        Assert.True(FForm1.Button4.Bottom <= If(Expand, FForm1.GroupBox1.Top, FForm1.ClientSize.Height))
                        Assert.Equal(Always, FForm1.ComboBox2.Parent Is FForm1)
                    Next
                Next
                FOptions.ImpactVisible.Checked = False
                FOptions.ActivateTheme()
                FForm1.Button5.PerformClick()

                ' "Expand extras panel by default": reading the preferences again keeps it open.
                FOptions.Evidence_AutoExpand.Checked = True
                FOptions.SavePrefs()
                ' Reading the preferences twice checks that a second read does not toggle the
                ' already open panel shut.
                LoadPrefs()
                LoadPrefs()
                Assert.True(FForm1.Expanded)
                FOptions.Evidence_AutoExpand.Checked = False
                FOptions.SavePrefs()
                ' The panel is open at this point, so ToggleExpand closes it for the following
                ' tests.
                FForm1.ToggleExpand()
                FOptions.ActivateTheme()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheEditorOpensTheSourceEditorOnItsSourceOrANewOne()
        Run(Sub()
                MakeBrief()
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.ComboBox1.SelectedIndex = FForm1.ComboBox1.FindString("The Article")
                FForm1.Button2.PerformClick()
                Assert.True(FForm2.Visible)
                Assert.Equal({"http://example.org/a", "The Article", "May 1, 2020", "Org", "Journal", "Vol 3"}, {FForm2.TextBox1.Text, FForm2.TextBox2.Text, FForm2.TextBox4.Text, FForm2.TextBox5.Text, FForm2.TextBox6.Text, FForm2.TextBox7.Text})
                Assert.Equal(1, FForm2.CheckedListBox1.CheckedItems.Count)
                Assert.False(FForm2.RichTextBox1.Visible)
                Assert.False(SourceNewTrue Or SourceIndependentTrue)
                FForm2.Hide()

                FForm1.Button1.PerformClick()
                Assert.Equal("", FForm2.TextBox2.Text)
                Assert.Equal(0, FForm2.CheckedListBox1.CheckedItems.Count)
                Assert.True(SourceNewTrue)
                FForm2.Hide()
                FForm1.Button5.PerformClick()
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheEvidenceStandardsRefuseACardOrFlagIt()
        Run(Sub()
                NewBrief()
                FOptions.Standards_Tag.Checked = True
                FOptions.Standards_Impact.Checked = True
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.RichTextBox1.Text = "Untagged"
                OptionsTests.Modal(Nothing, Sub() FForm1.Button4.PerformClick(), Sub(d) OptionsTests.Press(d, "OK"))
                Assert.True(FForm1.Visible)
                Assert.Equal(0, Evidence.Rows.Count)

                FOptions.Standards_Flag.Checked = True
                FForm1.Button4.PerformClick()
                Assert.Equal("(!) ", Row(0)(1))
                ' Once it meets them, the flag goes.
                FOptions.Standards_Impact.Checked = False
                EditFirst()
                FForm1.TextBox1.Text = "(!) Tagged"
                FForm1.Button4.PerformClick()
                Assert.Equal("Tagged", Row(0)(1))
                FOptions.Standards_Tag.Checked = False
                FOptions.Standards_Flag.Checked = False
                NewBrief()
            End Sub)
    End Sub

    <Fact>
    Public Sub AScreenshotGoesIntoTheBodyAndTheBriefSavesOpensAndExportsIt()
        ' The plugin folder is created for this test and removed in Finally only if it did not
        ' exist before, so an existing one is kept.
        Dim Plugin As String = Path.Combine(RunGet(Function() LaunchDir), "Plugins", "tesseract")
        Dim Made As Boolean = Not Directory.Exists(Plugin)
        Directory.CreateDirectory(Plugin)
        Try
            Run(Sub()
                    MakeBrief()
                    EditFirst()
                    ' Offset 4 is just after "The " in row 0's body, where the picture is
                    ' inserted.
                    FForm1.RichTextBox1.Select(4, 0)
                    FForm1.ShotButton.PerformClick()
                    Assert.True(FShotSelector.Visible)
                    Assert.False(FForm1.Visible)
                    ' The handlers are called directly with a left-button drag from (10, 10) to
                    ' (60, 40); releasing the button closes the selector and shows the editor
                    ' again.
                    FShotSelector.PictureBox1MouseDown(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                    FShotSelector.PictureBox1MouseMove(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 60, 40, 0))
                    FShotSelector.PictureBox1MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 60, 40, 0))
                    Assert.True(FForm1.Visible)
                    FForm1.Button4.PerformClick()
                    ' The picture becomes the tag <img1> at the caret, before the existing bold
                    ' tag.
                    Assert.Equal("The <img1><b>evidence</b> text", Evidence.Rows(0)(2))
                    Assert.StartsWith(Chr(137) & "PNG", Images(1))
                    ' Images keeps the picture bytes as a string, and ImagesWMF keeps its RTF
                    ' picture form; both must survive saving and loading in each format.
                    Dim Picture As String = ImagesWMF(1)
                    Assert.StartsWith("{\pict\pngblip 89504E47", Picture)

                    For Each Ext As String In {".brf", ".obf"}
                        SaveAndOpen("image" & Ext)
                        ' After the reload, the row is found by its tagline rather than by index.
                        Assert.Equal("The <img1><b>evidence</b> text", Evidence.Select("Tagline = 'Cards win'").Single()(2))
                        Assert.Equal(Picture, ImagesWMF(1))
                    Next
                    ' The export is given the name out.brf but is read from out.fsx in the same
                    ' folder.
                    FForm3.Export_Main(Path.Combine(NewFolder("imgexport"), "out.brf"))
                    Assert.Contains(Chr(27) & "IG", File.ReadAllText(Path.Combine(HomeFolder, "imgexport", "out.fsx"), Text.Encoding.Default))
                    ' A drag straight down takes a picture one pixel wide.
                    EditFirst()
                    FForm1.ShotButton.PerformClick()
                    FShotSelector.PictureBox1MouseDown(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                    ' The same x for press and release gives a width of zero, and a picture is
                    ' still stored, as image 2.
                    FShotSelector.PictureBox1MouseMove(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 40, 0))
                    FShotSelector.PictureBox1MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 40, 0))
                    Assert.True(FForm1.Visible)
                    Assert.StartsWith(Chr(137) & "PNG", Images(2))
                    ' Button5 closes the editor without saving the second picture into the body.
                    FForm1.Button5.PerformClick()
                    NewBrief()
                End Sub)
        Finally
            If Made Then Directory.Delete(Plugin)
        End Try
    End Sub
End Class
