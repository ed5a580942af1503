''' <summary>
''' Tools > Options, the setup wizard and the style editor (issue 10), through their own handlers;
''' the preference file's and the style file's older layouts.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    ''' <summary>
    ''' Raw bytes of the preference file, taken before any test runs, so that Dispose can put the
    ''' file back byte for byte after WritePrefs has deleted and rewritten it or OK has saved over
    ''' it.
    ''' </summary>
    Private ReadOnly SavedPrefs As Byte()

    Public Sub New()
        ' The program has to be started before PrefLocation can be read; like the other program
        ' state here, it is read through RunGet.
        TheProgram.Start()
        SavedPrefs = File.ReadAllBytes(RunGet(Function() PrefLocation))
    End Sub

    ''' <summary>The preferences and the styles as they were; the test styles gone.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The order matters. The bytes are written back first, LoadPrefs then puts them into the
        ' Options controls, and SavePrefs then applies them again, as OK does. The tests below
        ' show that SavePrefs is what sets effects such as the theme picture, so a reload alone
        ' would leave those effects in place.
        Run(Sub()
                File.WriteAllBytes(PrefLocation, SavedPrefs)
                LoadPrefs()
                FOptions.SavePrefs()
                ' Only files whose names start with "Old " or "Test Style" are removed, which are
                ' the names WriteStyle and the style editor tests create; the shipped styles stay.
                Dim Mine = Directory.GetFiles(LaunchDir & "/Styles", "Old *").Concat(Directory.GetFiles(LaunchDir & "/Styles", "Test Style*")).ToArray()
                For Each f As String In Mine : File.Delete(f) : Next
                ' The style list is rebuilt only when a file was actually deleted, because doing
                ' so reruns Main.
                If Mine.Length > 0 Then ReadStylesAsAStartDoes()
            End Sub)
    End Sub

    Friend Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        ' Gives every descendant of c, depth first, with each child followed by its own
        ' descendants; c itself is left out. For a form holding a panel that holds a button, the
        ' result is the panel, then the button.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    ''' <summary>
    ''' Calls show, which opens a modal window: f, or (f Nothing) the next new one; act runs once it
    ''' is up. A failure in act closes the window and is thrown here.
    ''' </summary>
    Friend Shared Sub Modal(ByVal f As Form, ByVal show As Action, ByVal act As Action(Of Form))
        ' Err carries a failure out of the Tick handler, which runs inside the modal loop, back to
        ' this method after show returns.
        Dim Err As Exception = Nothing
        ' A snapshot of the forms open before show, so that when f is Nothing only a modal form
        ' that appeared afterwards counts as the new one.
        Dim Old As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        ' The Tick event runs on the message loop, and the modal window runs its own loop, so the
        ' handler fires while show() is still blocked inside it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Of the new modal forms, LastOrDefault takes the most recently
                               ' opened one.
                               Dim d As Form = If(f, Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso Not Old.Contains(x)))
                               ' Until the window is visible the handler does nothing, so the
                               ' timer keeps ticking and tries again every 100 ms.
                               If d Is Nothing OrElse Not d.Visible Then Return
                               ' The timer is stopped before act runs, so act runs exactly once
                               ' even if it takes longer than one interval.
                               t.Stop()
                               Try
                                   act(d)
                               Catch ex As Exception
                                   ' Closing the window makes show return; without the Close, a
                                   ' failed act would leave the test blocked inside the modal
                                   ' loop.
                                   Err = ex : d.Close()
                               End Try
                           End Sub
        ' The timer is stopped again after show returns, which covers the case where the window
        ' never became visible.
        t.Start() : show() : t.Stop()
        ' When f is Nothing the message begins "In : ". The original exception is kept as the
        ' inner exception.
        If Err IsNot Nothing Then Throw New Exception("In " & f?.Text & ": " & Err.Message, Err)
    End Sub

    ''' <summary>Brings the tab that holds c to the front, as a user does before using it.</summary>
    Friend Shared Sub Front(ByVal c As Control)
        ' Walks up to the top-level control and selects every TabPage on the way inside its
        ' parent, so nested tabs are all brought to the front. A TabPage whose parent is not a
        ' TabControl makes the DirectCast throw.
        Do Until c.Parent Is Nothing
            If TypeOf c Is TabPage Then DirectCast(c.Parent, TabControl).SelectedTab = c
            c = c.Parent
        Loop
    End Sub

    Friend Shared Sub Click(ByVal b As Button)
        ' Button.PerformClick does nothing when the button cannot be selected, which is the case
        ' for a button on a tab that is not showing; Front therefore has to run first.
        Front(b) : b.PerformClick()
    End Sub

    ''' <summary>Types into a message or input box (when typed is given) and presses its button.</summary>
    Friend Shared Sub Press(ByVal d As Form, ByVal button As String, Optional ByVal typed As String = Nothing)
        ' The text goes into the first TextBox in All's depth-first order, which is enough for a
        ' box that has a single input field.
        If typed IsNot Nothing Then All(d).OfType(Of TextBox).First().Text = typed
        ' The button is matched by its exact text; First throws if the box has no such button.
        All(d).OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
    End Sub

    Private Shared Sub OpenOptions(ByVal act As Action)
        ' The menu handler shows FOptions modally. act ignores the form it is handed, because the
        ' tests reach FOptions directly.
        Modal(FOptions, Sub() FForm3.OptionsToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(o) act())
        ' Once Options has closed, the main form must be enabled again.
        Assert.True(FForm3.Enabled)
    End Sub

    ''' <summary>
    ''' Runs Main again in the running program, after emptying what it fills, so its inline style
    ''' reader reads LaunchDir/Styles as a start does; it stops at LoadStuff, whose grid columns
    ''' already exist. The plugin lists it also fills are put back as they were.
    ''' </summary>
    Friend Shared Sub ReadStylesAsAStartDoes()
        ' Main also fills these three plugin lists. Their items and selections are kept here so
        ' they can be restored afterwards.
        Dim Lists As ComboBox() = {FEmail.AttachmentFormat, FPrint.FileFormat, FBulkExport.FileFormat}
        Dim Kept = Lists.Select(Function(c) c.Items.Cast(Of Object).ToArray()).ToArray()
        Dim Picked = Lists.Select(Function(c) c.SelectedIndex).ToArray()
        Dim Plugins = {PluginExes, PluginExtensions}
        ' Main resets the file version and the modified flag, so both are saved here and put back
        ' after the rerun.
        Dim Ver As Single = FileVersion, Modified As Boolean = FileModified
        DontActivateStyle = True
        ' The style data is replaced by a fresh 40-by-1 array, so the reader starts from an empty
        ' table; Column reads rows 1 to 38 of it.
        FOptions.StyleList.Items.Clear() : ReDim StyleData(39, 0)
        ' The lists Main fills are emptied first, so a second fill does not add every entry twice.
        FOptions.ThemeName.Items.Clear() : FPrint.FileFormat.Items.Clear() : FBulkExport.FileFormat.Items.Clear()
        ' Assert.Throws also fails the test if Main returns normally, so this line checks that
        ' Main still stops at the point described above.
        Assert.Throws(Of DuplicateNameException)(Sub() Module1.Main())
        DontActivateStyle = False : FileVersion = Ver : FileModified = Modified
        PluginExes = Plugins(0) : PluginExtensions = Plugins(1)
        For i As Integer = 0 To 2
            ' Items are re-added before SelectedIndex is set, so the index refers to an existing
            ' item.
            Lists(i).Items.Clear() : Lists(i).Items.AddRange(Kept(i)) : Lists(i).SelectedIndex = Picked(i)
        Next
    End Sub

    Private Shared Function Column(ByVal name As String) As String()
        ' IndexOf gives -1 for a style that is not listed, and indexing StyleData with -1 then
        ' throws.
        Dim c As Integer = FOptions.StyleList.Items.IndexOf(name)
        ' Rows 1 to 38 of the style's column, with Nothing turned into "", so a whole style can be
        ' compared as a string array. Index i of the result is row i+1; for example, Old(13) in
        ' the test below is row 14.
        Return Enumerable.Range(1, 38).Select(Function(i) If(StyleData(i, c), "")).ToArray()
    End Function

    <Fact>
    Public Sub OkSavesEveryTabAndTheNextStartReadsItBack()
        Run(Sub()
                ' Every check box is flipped except Evidence_AutoExpand, so each one that OK saves
                ' ends up with a value it did not start with.
                Dim Boxes = All(FOptions).OfType(Of CheckBox).Where(Function(b) b IsNot FOptions.Evidence_AutoExpand).ToArray()
                ' Each of these boxes is later given its own control name as its text, so all the
                ' values are distinct and a field saved into the wrong slot shows up.
                Dim Texts As TextBoxBase() = {FOptions.Personal_Name, FOptions.Personal_Club, FOptions.Personal_Region, FOptions.DefaultDateFmt, FOptions.Netsync_Host,
                                          FOptions.NetSync_Username, FOptions.NetSync_Password, FOptions.NetSync_Folder, FEmail.EmailAddress, FEmail.EmailPassword, FEmail.EmailSMTP}
                Dim Want As Boolean() = Nothing
                ' Values is a lambda, so it is evaluated again after LoadPrefs rather than
                ' captured once.
                Dim Values = Function() New Object() {FOptions.TopYear.Value, FOptions.BaseYear.Text, FOptions.DateOrder.SelectedIndex, FOptions.ThemeName.Text,
                                                      FOptions.UpdateCheckFrequency.Text, FOptions.BG_Color1.BackColor.ToArgb(), FOptions.BG_Color2.BackColor.ToArgb()}
                OpenOptions(Sub()
                                For Each b In Boxes : b.Checked = Not b.Checked : Next
                                ' These three are forced after the flip, so the assertions on the
                                ' grid view, the shortcut keys and the theme hold whatever the
                                ' saved preferences were.
                                FOptions.EcoView.Checked = False : FOptions.UseCtrlIns.Checked = True : FOptions.UseTheme.Checked = True
                                Want = Boxes.Select(Function(b) b.Checked).ToArray()
                                For Each t In Texts : t.Text = t.Name : Next
                                FOptions.TopYear.Value = 2050 : FOptions.DateOrder.SelectedIndex = 2 : FOptions.ThemeName.Text = "Blank"
                                FOptions.UpdateCheckFrequency.Text = "Weekly"
                                FOptions.BG_Color1.BackColor = Color.FromArgb(10, 20, 30) : FOptions.BG_Color2.BackColor = Color.FromArgb(40, 50, 60)
                                ' Button1 is OK: it saves, applies and closes the window.
                                FOptions.Button1.PerformClick()
                            End Sub)
                ' What OK applies at once: the grid view, the keys, the theme and the row colours.
                Assert.True(FForm3.DataGrid1.Visible And Not FForm3.listView1.Visible)
                Assert.Equal("--- Raw Text Block ---", FForm1.ComboBox1.Items(0))
                Assert.Equal({Keys.Control Or Keys.Insert, Keys.Shift Or Keys.Insert}, {FForm3.copyToolStripMenuItem.ShortcutKeys, FForm3.pasteToolStripMenuItem.ShortcutKeys})
                Assert.NotNull(FForm3.panel2.BackgroundImage)
                Assert.Equal(Color.FromArgb(10, 20, 30), FForm3.DataGrid1.TableStyles(0).BackColor)
                Assert.Equal(Color.FromArgb(40, 50, 60), FForm3.DataGrid1.TableStyles(0).AlternatingBackColor)
                Dim WantValues = Values()
                ' BaseYear follows TopYear: 2050 gives "1951" here, and 2040 gives "1941" in the
                ' older-layout test, so each is TopYear minus 99. TopYear comes back as a Decimal,
                ' hence 2050D.
                Assert.Equal(New Object() {2050D, "1951", 2, "Blank", "Weekly"}, WantValues.Take(5))
                ' The next start reads them all back.
                For Each b In Boxes : b.Checked = Not b.Checked : Next
                For Each t In Texts : t.Text = "" : Next
                FOptions.TopYear.Value = 2000 : FOptions.DateOrder.SelectedIndex = 0 : FOptions.UpdateCheckFrequency.Text = "Daily"
                FOptions.BG_Color1.BackColor = Color.White : FOptions.BG_Color2.BackColor = Color.White
                LoadPrefs()
                Assert.Equal(Want, Boxes.Select(Function(b) b.Checked))
                Assert.Equal(Texts.Select(Function(t) t.Name), Texts.Select(Function(t) t.Text))
                Assert.Equal(WantValues, Values())
                ' A theme whose picture is gone by the next OK shows none.
                Dim Pic As String = LaunchDir & "/Themes/Blank.jpg"
                ' The theme picture is moved aside for the next SavePrefs. The Finally block puts
                ' it back even if SavePrefs throws, so later tests still find it.
                File.Move(Pic, Pic & ".off")
                Try
                    FOptions.SavePrefs()
                Finally
                    File.Move(Pic & ".off", Pic)
                End Try
                Assert.Null(FForm3.panel2.BackgroundImage)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelAndClosingPutTheSavedPreferencesBack()
        Run(Sub()
                Dim Name As String = FOptions.Personal_Name.Text
                ' The same check runs twice, once leaving Options with Button3 (Cancel) and once
                ' by closing the window.
                For Each Leave As Action In {Sub() FOptions.Button3.PerformClick(), Sub() FOptions.Close()}
                    OpenOptions(Sub()
                                    ' A cancelled Browse leaves the home folder as it is.
                                    Modal(Nothing, Sub() FOptions.Button2_Click(Nothing, EventArgs.Empty), Sub(d) Press(d, "Cancel"))
                                    Assert.Equal(HomeFolder, FOptions.HomeFolder.Text)
                                    FOptions.Personal_Name.Text = "Not kept" : FOptions.EcoView.Checked = False
                                    Leave()
                                End Sub)
                    Assert.Equal(Name, FOptions.Personal_Name.Text)
                    ' These assertions rely on the saved preferences having EcoView on; leaving
                    ' Options must undo the unchecking.
                    Assert.True(FOptions.EcoView.Checked And FForm3.listView1.Visible)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWizardFromOptionsStartsAtItsFirstPageAndFinishSavesItsEntries()
        Run(Sub()
                OpenOptions(Sub()
                                Modal(FSWizard, Sub() FOptions.Button8Click(Nothing, EventArgs.Empty),
                                      Sub(w)
                                          ' Opened from Options, the wizard shows its first page.
                                          Assert.True(FSWizard.Page1.Visible)
                                          FSWizard.Personal_Club.Text = "Wizard Club"
                                          ' Three presses of Button2 step the wizard to its end
                                          ' and finish it, closing the window so that Modal's show
                                          ' returns.
                                          For i As Integer = 1 To 3 : FSWizard.Button2Click(Nothing, EventArgs.Empty) : Next
                                      End Sub)
                                Assert.True(FOptions.Enabled)
                                Assert.Equal("Wizard Club", FOptions.Personal_Club.Text)
                                ' Cancel reloads the saved preferences, so the club surviving the
                                ' reload shows that Finish wrote it to the file.
                                FOptions.Button3.PerformClick()
                            End Sub)
                ' Finish saved it: Cancel's reload keeps it.
                Assert.Equal("Wizard Club", FOptions.Personal_Club.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AStyleMadeAndEditedInTheStyleEditorIsWrittenAndReadBackByMain()
        Run(Sub()
                Dim Saved As String() = Nothing
                OpenOptions(Sub()
                                ' Button5 is New Style. Click brings its tab to the front first.
                                Modal(FForm6, Sub() Click(FOptions.Button5),
                                      Sub(f)
                                          FForm6.TextBox4.Text = "Test Style" : FForm6.TextBox5.Text = "Tester" : FForm6.CITECompliant.Checked = True
                                          Front(FForm6.TextBox1) : FForm6.TextBox1.Focus()
                                          ' Each format button is focused before it is clicked, as
                                          ' a mouse click would do, and the tags open in the order
                                          ' bold, italic, underline, strike.
                                          For Each b In {FForm6.Bold1, FForm6.Italic1, FForm6.Underline1, FForm6.Strike1} : b.Focus() : b.PerformClick() : Next
                                          FForm6.TextBox1.SelectedText = "[TAG] [BODY]"
                                          ' The tags are closed in reverse order. The stored style
                                          ' string therefore has Chr(27) codes for the openings
                                          ' and Chr(28) codes for the closings, mirrored around
                                          ' "[TAG] [BODY]".
                                          For Each b In {FForm6.Strike1, FForm6.Underline1, FForm6.Italic1, FForm6.Bold1} : b.Focus() : b.PerformClick() : Next
                                          ' Bold applied to TextBox14 becomes the section end,
                                          ' which is checked below as Chr(27) & "FB".
                                          Front(FForm6.TextBox14) : FForm6.TextBox14.Focus() : FForm6.Bold1.Focus() : FForm6.Bold1.PerformClick()
                                          ' Button3 asks for a name in an input box; "Heading" is
                                          ' typed and confirmed with OK.
                                          Modal(Nothing, Sub() FForm6.Button3Click(Nothing, EventArgs.Empty), Sub(d) Press(d, "OK", "Heading"))
                                          ' The Leave handler commits the box. Only the tags are
                                          ' kept: "<b><jcenter>" is stored as Chr(27) "FB" Chr(27)
                                          ' "JC", after the name and Chr(2) and followed by
                                          ' Chr(1).
                                          FForm6.ParagraphBox.Text = "x <b><jcenter> y" : FForm6.ParagraphBoxLeave(Nothing, EventArgs.Empty)
                                          FForm6.ToCSectionStyle.Text = "Heading"
                                          Modal(Nothing, Sub() FForm6.Button8Click(Nothing, EventArgs.Empty), Sub(d) Press(d, "OK", "Strong"))
                                          FForm6.CharacterBox.Text = "<i>" : FForm6.CharacterBoxLeave(Nothing, EventArgs.Empty)
                                          ' Numbers are stored as text with a leading space, so
                                          ' 1.25 is checked as " 1.25".
                                          FForm6.MarginLeft.Value = 1.25D : FForm6.PageWidth.Value = 5.5D : FForm6.TextBox2.Text = "[PUBLICATION] <size"
                                          FForm6.textBox15.Text = "<u>" : FForm6.textBox16.Text = "<i>"
                                          ' Button1Click saves the style and closes the editor.
                                          FForm6.Button1Click(Nothing, EventArgs.Empty)
                                      End Sub)
                                Assert.Equal({"Test Style", "Tester", "CITE-compliant"}, {FOptions.StyleList.SelectedItem, FOptions.Style_Author.Text, FOptions.Style_CITE.Text})
                                Assert.Equal(Chr(27) & "FB" & Chr(27) & "FI" & Chr(27) & "FU" & Chr(27) & "FS[TAG] [BODY]" & Chr(28) & "FS" & Chr(28) & "FU" & Chr(28) & "FI" & Chr(28) & "FB", StyleString)
                                Assert.Equal({Chr(27) & "FB", " 1.25", " 5.5", "Heading" & Chr(2) & Chr(27) & "FB" & Chr(27) & "JC" & Chr(1), "Strong" & Chr(2) & Chr(27) & "FI" & Chr(1), "Heading", "[PUBLICATION] <size"},
                                             {StyleString_SectionEnd, StyleString_MarginLeft, StyleString_PageWidth, StyleString_Paragraphs, StyleString_Characters, StyleString_TOCSections, StyleString_Source})
                                ' Edit it again, renamed.
                                Modal(FForm6, Sub() Click(FOptions.Button4),
                                      Sub(f)
                                          ' Reopening the style turns the stored codes back into
                                          ' tags.
                                          Assert.Equal("<b><i><u><strike>[TAG] [BODY]</strike></u></i></b>", FForm6.TextBox1.Text)
                                          Assert.Equal({"<b><jcenter>", "Heading", "1.25"}, {FForm6.ParagraphBox.Text, FForm6.ToCSectionStyle.Text, FForm6.MarginLeft.Value.ToString()})
                                          ' Renaming the style and saving it must leave only the
                                          ' new file; this is checked after the reread below.
                                          FForm6.TextBox4.Text = "Test Style 2" : FForm6.PageHeight.Value = 8.25D
                                          FForm6.Button1Click(Nothing, EventArgs.Empty)
                                      End Sub)
                                Assert.Equal("Test Style 2", FOptions.StyleList.SelectedItem)
                                Assert.Equal(" 8.25", StyleString_PageHeight)
                                ' New Style after it starts blank.
                                Modal(FForm6, Sub() Click(FOptions.Button5),
                                      Sub(f)
                                          ' A new style opened after the edits starts with these
                                          ' boxes blank; Button2Click then closes it.
                                          Assert.Equal({"", ""}, {FForm6.textBox15.Text, FForm6.textBox16.Text})
                                          FForm6.Button2Click(Nothing, EventArgs.Empty)
                                      End Sub)
                                ' The column is taken before Cancel, so the reread below can be
                                ' compared with what the editor stored.
                                Saved = Column("Test Style 2")
                                FOptions.Button3.PerformClick()
                            End Sub)
                ' A start reads the renamed file back field for field.
                ReadStylesAsAStartDoes()
                ' After the rename, the old name is gone from the list.
                Assert.Equal(-1, FOptions.StyleList.Items.IndexOf("Test Style"))
                Assert.Equal(Saved, Column("Test Style 2"))
                Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheStyleEditorKeepsATitleThatIsNoFileNameOrTakenOutOfTheList()
        Run(Sub()
                Dim Count As Integer = FOptions.StyleList.Items.Count
                Dim Files As Integer = Directory.GetFiles(LaunchDir & "/Styles").Length
                OpenOptions(Sub()
                                Modal(FForm6, Sub() Click(FOptions.Button5),
                                      Sub(f)
                                          ' An empty title, a title with a slash, and the name of
                                          ' an existing style are each refused: the message box is
                                          ' acknowledged and the editor stays open.
                                          For Each Title As String In {"", "a/b", "Plain"}
                                              FForm6.TextBox4.Text = Title
                                              Modal(Nothing, Sub() FForm6.Button1Click(Nothing, EventArgs.Empty), Sub(d) Press(d, "OK"))
                                              Assert.True(FForm6.Visible)
                                          Next
                                          FForm6.Button2Click(Nothing, EventArgs.Empty)
                                      End Sub)
                                FOptions.Button3.PerformClick()
                            End Sub)
                ' Nothing was added, either to the list or to the folder.
                Assert.Equal(Count, FOptions.StyleList.Items.Count)
                Assert.Equal(Files, Directory.GetFiles(LaunchDir & "/Styles").Length)
            End Sub)
    End Sub

    ''' <summary>A style file as an older style editor wrote it: its version, then each field.</summary>
    Private Shared Sub WriteStyle(ByVal name As String, ByVal ver As Single, ByVal ParamArray fields As Object())
        ' File number 7 is shared by WriteStyle, PutStr and WritePrefs, so none of them can be
        ' open at the same time as another.
        FileOpen(7, LaunchDir & "/Styles/" & name & ".style", OpenMode.Binary)
        FilePut(7, ver)
        For Each f As Object In fields
            ' Booleans are written in VB's binary file form; anything else is written as a string
            ' through PutStr.
            If TypeOf f Is Boolean Then FilePut(7, CBool(f)) Else PutStr(CStr(f))
        Next
        FileClose(7)
    End Sub

    <Fact>
    Public Sub MainReadsOlderStyleFilesWithTheDefaultsOfTheBlocksTheyLack()
        ' An escape sequence used as a field value, and expected back from the middle and last
        ' paragraph rows.
        Dim Esc As String = Chr(27) & "FI"
        Dim Fields = Enumerable.Range(1, 13).Select(Function(i) CObj("f" & i)).ToList()
        ' Field 5 uses angle-bracket tags; Old(4) shows that reading the 0.2 file turns them into
        ' square brackets.
        Fields(4) = "<b>[TAG]</b>"
        ' The 0.2 file holds only the first seven fields, so every later row must take its
        ' default.
        WriteStyle("Old 0.2", 0.2F, Fields.Take(7).ToArray())
        WriteStyle("Old 1.2", 1.2F, Fields.Concat({True, "d MMM", "1", "1", "1", "1", "7", "9", "p", "Short numbering", "Heading", "(none)", False, Esc}).ToArray())
        ' A plugins folder whose plugins export nothing leaves the export lists empty.
        Dim Plugins As String = RunGet(Function() LaunchDir) & "/Plugins/"
        ' TextExport is disabled and an import-only plugin is added, so the start has no export
        ' plugin. The Finally block restores the folder even if the rerun fails.
        File.Move(Plugins & "TextExport.plugin", Plugins & "TextExport.off")
        File.WriteAllText(Plugins & "Other.plugin", "PLUGINTYPE=IMPORT" & vbCrLf)
        Try
            Run(AddressOf ReadStylesAsAStartDoes)
        Finally
            File.Delete(Plugins & "Other.plugin") : File.Move(Plugins & "TextExport.off", Plugins & "TextExport.plugin")
        End Try
        Run(Sub()
                Dim Old = Column("Old 0.2"), Newer = Column("Old 1.2")
                ' The defaults for what 0.2 lacks: row 14 is "0", row 16 is "0.75", and rows 20
                ' and 21 are "8.5" and "11".
                Assert.Equal({"f1", "[b][TAG][/b]", "0", "0.75", "8.5", "11", "", "Full numbering", "(none)"}, {Old(0), Old(4), Old(13), Old(15), Old(19), Old(20), Old(21), Old(22), Old(23)})
                Assert.Equal({"0", "0", "0", "", "[BODY]"}, {Old(33), Old(34), Old(35), Old(36), Old(37)})
                Assert.Equal({"f13", "1", "d MMM", "7", "p", "Short numbering", "Heading"}, {Newer(12), Newer(13), Newer(14), Newer(19), Newer(21), Newer(22), Newer(23)})
                ' 1.2 kept one paragraph sequence for the middle and the last paragraph.
                Assert.Equal({"", Esc, Esc, "", "0", "[BODY]"}, {Newer(25), Newer(26), Newer(32), Newer(27), Newer(33), Newer(37)})
            End Sub)
    End Sub

    Private Shared Sub PutStr(ByVal s As String)
        ' The string is written as fixed length, which writes no length of its own, so the length
        ' goes first as an Integer.
        FilePut(7, Len(s))
        FilePut(7, s, , True)
    End Sub

    ''' <summary>A preference file as SavePrefs of version ver wrote it: the blocks up to that version.</summary>
    Private Shared Sub WritePrefs(ByVal ver As Single)
        ' The old file is deleted because opening it in binary mode does not shorten it; a shorter
        ' layout would otherwise leave the old tail behind.
        Kill(PrefLocation)
        FileOpen(7, PrefLocation, OpenMode.Binary)
        FilePut(7, ver) : PutStr(HomeFolder)
        For i As Integer = 1 To 16 : FilePut(7, True) : Next
        PutStr("Plain")
        ' Six bytes of 90, read as colour parts; the test checks that BG_Color2 comes out as 90,
        ' 90, 90.
        For i As Integer = 1 To 6 : FilePut(7, CByte(90)) : Next
        ' In a one-line If, every statement after Then, colon-separated, runs only when the
        ' condition holds, so each line writes its whole block or nothing.
        If ver >= 0.2F Then FilePut(7, False) : FilePut(7, False) : FilePut(7, False) : FilePut(7, True)
        If ver >= 0.4F Then FilePut(7, 2040D) : FilePut(7, 1) : PutStr("yyyy-MM-dd")
        If ver >= 0.6F Then FilePut(7, False) : PutStr("") : PutStr("Old Name") : PutStr("Old Region") : PutStr("Old Club") : FilePut(7, True)
        If ver >= 0.7F Then FilePut(7, True)
        FileClose(7)
    End Sub

    <Fact>
    Public Sub LoadPrefsReadsOlderLayoutsAndDefaultsWhatTheyLack()
        Run(Sub()
                Dim Boxes As CheckBox() = {FOptions.Standards_Tag, FOptions.Autosave, FOptions.Standards_Summary, FOptions.UseTheme, FOptions.UseCtrlIns,
                                           FOptions.UseInfoBox, FOptions.ToC_Dynamic, FOptions.StripCommas, FOptions.EcoView, FOptions.IncludeAccess, FOptions.Updates, FOptions.DoubleSpace}
                Dim Texts = Function() {FOptions.BaseYear.Text, FOptions.DefaultDateFmt.Text, FOptions.ThemeName.Text, FOptions.Personal_Name.Text, FOptions.UpdateCheckFrequency.Text, FEmail.EmailSMTP.Text}
                ' Two layouts are tested: 0.1, the oldest, which relies on defaults, and 0.7, the
                ' fullest that WritePrefs writes.
                For Each C In {New With {.Ver = 0.1F, .Want = {True, True, False, True, False, False, True, True, True, True, True, True}, .Texts = {"1930", "MMMM d, yyyy", "Blank", "x", "Always", ""}},
                                   New With {.Ver = 0.7F, .Want = {True, False, True, False, True, True, True, True, True, True, True, True}, .Texts = {"1941", "yyyy-MM-dd", "", "Old Name", "Always", ""}}}
                    ' Each box is set to the opposite of its expected value, so a load that leaves
                    ' a box untouched fails.
                    For i As Integer = 0 To Boxes.Length - 1 : Boxes(i).Checked = Not C.Want(i) : Next
                    ' The sentinel "x" shows which fields a layout leaves alone: the 0.1 file has
                    ' no name block, so Personal_Name stays "x".
                    FOptions.DefaultDateFmt.Text = "x" : FOptions.Personal_Name.Text = "x" : FOptions.UpdateCheckFrequency.Text = "Daily" : FEmail.EmailSMTP.Text = "x"
                    WritePrefs(C.Ver)
                    LoadPrefs()
                    Assert.Equal(C.Want, Boxes.Select(Function(b) b.Checked))
                    Assert.Equal(C.Texts, Texts())
                    ' The plain style reads no dates, so export and the source dates take the default date format.
                    Assert.Equal(C.Texts(1), DateStyle)
                    Assert.Equal(Color.FromArgb(90, 90, 90), FOptions.BG_Color2.BackColor)
                Next
            End Sub)
    End Sub
End Class
