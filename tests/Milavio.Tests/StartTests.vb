''' <summary>The start path and the brief files: issue "Build, start and CI".</summary>
Public Class StartTests
    ''' <summary>
    ''' Start runs before every test in this class. The first-start checks below depend on the
    ''' preferences Start has left in place.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    <Fact>
    Public Sub FirstStartCopiesTheShippedPreferencesAndTheWizardSetsTheHomeFolder()
        ' The preferences live in a Milavio folder under ApplicationData, and the file must exist
        ' once the program has started.
        Dim Prefs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Milavio", "Milavio.ini")
        Assert.True(File.Exists(Prefs))
        Run(Sub()
                Assert.Equal(HomeFolder, FOptions.HomeFolder.Text)
                Assert.True(FForm3.Enabled)
                ' These values come from the shipped preferences copied on first start. 2029D is a
                ' Decimal because a NumericUpDown's Value is Decimal.
                Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
                Assert.True(FOptions.EcoView.Checked)
                Assert.Equal("MMMM d, yyyy", FOptions.DefaultDateFmt.Text)
                Assert.Equal(2029D, FOptions.TopYear.Value)
                Assert.Equal("(base)", FOptions.NetSync_Folder.Text)
                Assert.Equal("Always", FOptions.UpdateCheckFrequency.Text)
                Assert.True(FOptions.DoubleSpace.Checked)
                ' The wizard's Finish saved the preferences: reading them again keeps the home folder.
                LoadPrefs()
                Assert.Equal(HomeFolder, FOptions.HomeFolder.Text)
            End Sub)
    End Sub
End Class

''' <summary>A brief written and read back in each format the program saves, and exported.</summary>
Public Class BriefFileTests
    ''' <summary>
    ''' BriefFileTests shares StartTests' setup: each test begins with TheProgram.Start.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>A new brief with one source (one author), a card, a text block and a header.</summary>
    Friend Shared Sub MakeBrief()
        ' FileModified is cleared before each NewFile call in these tests, then MakeBrief starts a
        ' fresh brief.
        FileModified = False
        FForm3.NewFile()
        ' SourceBackCode holds the ten source fields at the same positions as a Sources column (0
        ' to 9). AuthorBackCode does the same for an author.
        SourceBackCode = {"", "http://example.org/a", "The Article", "2", "May 1, 2020", "Org", "Journal", "Vol 3", "", ""}
        AuthorBackCode = {"", "Jane Roe", "Professor", ""}
        ' AddAuthorFromBackcode returns the new author's index. Adding Chr(1) makes a one-author
        ' list in the shape row 9 expects.
        SourceBackCode(9) = FForm3.AddAuthorFromBackcode() & Chr(1)
        ' AddSourceFromBackcode stores the source, and the slot it returns goes into the card's
        ' first column.
        Dim Slot As Integer = FForm3.AddSourceFromBackcode()
        ' A first column of "HEAD" or "TEXT" marks a header or a text block. A numeric string
        ' marks a card and names its source slot.
        Evidence.Rows.Add("HEAD", "", "First section", "", "", "", "", "")
        Evidence.Rows.Add(CStr(Slot), "Cards win", "The <b>evidence</b> text", "Econ", "3", "12", "Growth", "Short")
        Evidence.Rows.Add("TEXT", "", "A text block", "", "", "", "", "")
    End Sub

    <Fact>
    Public Sub ABriefSavedAndOpenedInEachFormatKeepsItsCards()
        Dim Folder As String = NewFolder("formats")
        Run(Sub()
                ' A fresh brief is made for each format, so each file is written from the same
                ' starting content.
                For Each Ext As String In {".brf", ".xBrief", ".obf", ".xbr"}
                    MakeBrief()
                    ' Fields typed with "&", "<", "+", an "â" and an entity's text.
                    Dim Typed As DataRow = Evidence.Rows(1)
                    ' The body keeps its original text and gets the extra characters appended.
                    ' Columns 3 and 6 are the fields checked again after loading.
                    Typed(1) = "Cards & <win>" : Typed(2) &= " 1+1 château &lt; <imgur> <img" : Typed(3) = "Econ & <trade>" : Typed(6) = "Growth & <jobs>"
                    ' Val turns the card's slot string into the index into Sources.
                    Sources(2, Val(Typed(0))) &= " & <more>" : Sources(6, Val(Typed(0))) = "Q&A <weekly>" : Sources(7, Val(Typed(0))) = "Vol 3 + 4"
                    FileAuthor = "Ann & <Bo>" : FileClub = "A+B" : FileRegion = "<North>"
                    FForm3.SaveFileDialog1.FileName = Path.Combine(Folder, "brief" & Ext)
                    FForm3.SaveFile()
                Next
            End Sub)
        ' XDocument.Load throws if the saved .xBrief is not well-formed XML, which checks that "&"
        ' and "<" were escaped.
        Xml.Linq.XDocument.Load(Path.Combine(Folder, "brief.xBrief"))
        For Each Ext As String In {".xBrief", ".obf", ".brf", ".xbr"}
            Run(Sub()
                    FileModified = False
                    FForm3.NewFile()
                    ' Each open starts from an empty table, so the card found after loading can
                    ' only come from the file.
                    Assert.Equal(0, Evidence.Rows.Count)
                    FForm3.OpenFileDialog1.FileName = Path.Combine(Folder, "brief" & Ext)
                    FForm3.LoadFile(True)
                    ' Save goes back to the file opened, under its name.
                    Assert.Equal(Path.Combine(Folder, "brief" & Ext), FForm3.SaveFileDialog1.FileName)
                    Assert.Equal("brief - Milavio", FForm3.Text)
                    ' An .xBrief (or .xbr) holds cards only; it makes a header of each card's category.
                    Dim Card As DataRow = Evidence.Select("Tagline = 'Cards & <win>'").Single()
                    Assert.Equal("The <b>evidence</b> text 1+1 château &lt; <imgur> <img", Card(2))
                    Assert.Equal({"Econ & <trade>", "Growth & <jobs>"}, {Card(3), Card(6)})
                    Assert.Equal({"The Article & <more>", "Q&A <weekly>", "Vol 3 + 4"}, {Sources(2, Val(Card(0))), Sources(6, Val(Card(0))), Sources(7, Val(Card(0)))})
                    Assert.Equal({"Ann & <Bo>", "A+B", "<North>"}, {FileAuthor, FileClub, FileRegion})
                    ' Row 9 holds "1" followed by Chr(1), and Val stops at the Chr(1), giving
                    ' author index 1.
                    Assert.StartsWith("Jane Roe", Authors(1, Val(Sources(9, Val(Card(0))))))
                    ' The date text in row 4 must still parse as the same date after loading.
                    Assert.Equal(#5/1/2020#, CDate(Sources(4, Val(Card(0)))))
                    ' Headers, text blocks and card fields 4, 5 and 7 are checked only in .obf and
                    ' .brf, since the other two formats keep cards only.
                    If Ext <> ".xBrief" And Ext <> ".xbr" Then
                        Assert.Equal({"HEAD", "First section"}, {Evidence.Rows(0)(0), Evidence.Rows(0)(2)})
                        Assert.Equal({"TEXT", "A text block"}, {Evidence.Rows(2)(0), Evidence.Rows(2)(2)})
                        Assert.Equal({"3", "12", "Short"}, {Card(4), Card(5), Card(7)})
                    End If
                End Sub)
        Next
    End Sub

    ''' <summary>An empty brief, or one cut short before a closing tag, is reported as invalid: no hang, the file closed.</summary>
    <Fact>
    Public Sub AnEmptyOrCutShortBriefOfEachFormatIsReportedInvalid()
        Dim Folder As String = NewFolder("cut")
        Run(Sub()
                For Each Ext As String In {".brf", ".xBrief", ".obf"}
                    MakeBrief()
                    FForm3.SaveFileDialog1.FileName = Path.Combine(Folder, "whole" & Ext)
                    FForm3.SaveFile()
                    Dim Whole As Byte() = File.ReadAllBytes(Path.Combine(Folder, "whole" & Ext))
                    ' A .brf is cut two bytes into the length of its first text field.
                    Dim Cut As Integer = If(Ext = ".brf", 17, Text.Encoding.ASCII.GetString(Whole).IndexOf(If(Ext = ".obf", "</card>", "</Sources>")))
                    File.WriteAllBytes(Path.Combine(Folder, "cut" & Ext), Whole.Take(Cut).ToArray())
                    ' Each empty file has the same name stem and the extension of the format it
                    ' tests.
                    File.WriteAllText(Path.Combine(Folder, "empty" & Ext), "")
                Next
                ' xml.obf holds only an XML declaration and no elements.
                File.WriteAllText(Path.Combine(Folder, "xml.obf"), "<?xml version=""1.0""?>" & vbCrLf)
            End Sub)
        For Each Name As String In {"cut.brf", "cut.xBrief", "cut.obf", "empty.brf", "empty.xBrief", "empty.obf", "xml.obf"}
            Run(Sub()
                    Dim Caption As String = ""
                    FForm3.OpenFileDialog1.FileName = Path.Combine(Folder, Name)
                    ' LoadFile is expected to show one message box. Modal records its caption and
                    ' presses OK.
                    OptionsTests.Modal(Nothing, Sub() FForm3.LoadFile(True), Sub(d)
                                                                                Caption = d.Text
                                                                                OptionsTests.Press(d, "OK")
                                                                            End Sub)
                    ' The file name is on both sides, so a failure message names the file that was
                    ' not reported.
                    Assert.Equal(Name & ": Error", Name & ": " & Caption)
                    ' The program closed the file: it can be opened for writing.
                    File.Open(Path.Combine(Folder, Name), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                End Sub, 20)
        Next
        ' The evidence barrel reads every brief under the home folder, and names each it cannot read.
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>File > Save As into the folder, as the user names the file; returns what it wrote.</summary>
    Private Shared Function SaveAs(ByVal file As String) As String
        ' The parameter is named file, which hides System.IO.File inside this function, so the
        ' read names IO.File in full. Choose fills the dialog with the path and presses Save.
        OptionsTests.Modal(Nothing, Sub() FForm3.SaveAsToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) BriefTreeTests.Choose(d, file, "Save"))
        Return IO.File.ReadAllText(file)
    End Function

    <Fact>
    Public Sub SaveAsAnXBriefOrAnOpenBriefWritesItsNewName()
        Dim Folder As String = NewFolder("saveas")
        Run(Sub()
                MakeBrief()
                ' The .brf save is not searched for a name tag; the renamed saves that follow are.
                SaveAs(Path.Combine(Folder, "x.brf"))
                ' Each later save writes the new file's base name, without its extension, into the
                ' file's name element.
                Assert.Contains("<FormalName>y</FormalName>", SaveAs(Path.Combine(Folder, "y.xBrief")))
                Assert.Contains("<FormalName>w</FormalName>", SaveAs(Path.Combine(Folder, "w.xbr")))
                Assert.Contains("<title>z</title>", SaveAs(Path.Combine(Folder, "z.obf")))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnXBriefOpenedAndSavedAgainAndAgainKeepsItsSources()
        Dim Brf As String = Path.Combine(NewFolder("resave"), "again.xBrief")
        Dim Counts As New List(Of Integer)
        Run(Sub()
                MakeBrief()
                SaveAs(Brf)
                For i As Integer = 1 To 3
                    OptionsTests.Modal(Nothing, Sub() FForm3.OpenToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) BriefTreeTests.Choose(d, Brf, "Open"))
                    FForm3.SaveToolStripMenuItemClick(Nothing, EventArgs.Empty)
                    ' The Split count minus one is the number of "<Sources>" tags. For example,
                    ' text containing two tags splits into three parts, giving 2.
                    Counts.Add(Split(File.ReadAllText(Brf), "<Sources>").Length - 1)
                Next
            End Sub)
        ' The count stays the same on every pass, so reopening and saving does not duplicate the
        ' sources.
        Assert.Equal({2, 2, 2}, Counts)
    End Sub

    <Fact>
    Public Sub ExportWritesTheCardsThroughTheShippedStyle()
        Dim Folder As String = NewFolder("export")
        Dim Fsx As String = RunGet(Function()
                                       MakeBrief()
                                       BriefName = "Test brief"
                                       ' With filter 1 the export writes an .fsx file beside the
                                       ' name given.
                                       FForm3.SaveFileDialog2.FilterIndex = 1
                                       FForm3.Export_Main(Path.Combine(Folder, "out.brf"))
                                       Return File.ReadAllText(Path.Combine(Folder, "out.fsx"), Text.Encoding.Default)
                                   End Function)
        ' The file opens with the brief's name, then a line reading "8.5,11".
        Assert.StartsWith("Test brief" & vbCrLf & "8.5,11" & vbCrLf, Fsx)
        ' The tagline is wrapped in Chr(27) "FB" and Chr(28) "FB", and Chr(27) "BR" comes before
        ' the author's citation.
        Assert.Contains(Chr(27) & "FBCards win" & Chr(28) & "FB" & Chr(27) & "BRJane Roe", Fsx)
        Assert.Contains("Jane Roe (Professor), The Article, Journal, Vol 3,", Fsx)
        ' The body's <b> and </b> tags become the same Chr(27) "FB" and Chr(28) "FB" pair.
        Assert.Contains("The " & Chr(27) & "FBevidence" & Chr(28) & "FB text", Fsx)
        Assert.Contains("A text block", Fsx)
        Assert.Contains("First section", Fsx)
    End Sub

    <Fact>
    Public Sub FileExportOfASavedBriefStartsInItsFolder()
        Dim Folder As String = NewFolder("export2")
        Run(Sub()
                MakeBrief()
                ' The brief is saved first, so it has a folder for Export to start in.
                FForm3.SaveFileDialog1.FileName = Path.Combine(Folder, "beside.brf")
                FForm3.SaveFile()
                FForm3.SaveFileDialog2.FilterIndex = 1
                ' Save is pressed without typing a name, so the .fsx takes the brief's name and
                ' folder.
                OptionsTests.Modal(Nothing, Sub() FForm3.ExportToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "Save"))
                Assert.True(File.Exists(Path.Combine(Folder, "beside.fsx")))
            End Sub)
    End Sub
End Class
