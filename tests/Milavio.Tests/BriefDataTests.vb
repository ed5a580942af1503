''' <summary>Brief Data, Source List and About: issue 5.</summary>
Public Class BriefDataTests
    ''' <summary>
    ''' xUnit makes a new instance of the class for each Fact, so TheProgram.Start runs before every
    ''' test here.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    <Fact>
    Public Sub BriefDataOkIsSavedWithTheBriefAndCancelDiscards()
        Dim Brf As String = Path.Combine(NewFolder("briefdata"), "data.brf")
        Run(Sub()
                ' FileModified starts False so that the assertion after Cancel shows that Cancel
                ' did not set it.
                FileModified = False
                FForm3.NewFile()
                ' Before holds the author of the fresh brief, so the check after Button2 shows the
                ' typed "Dropped" was thrown away.
                Dim Before As String = FileAuthor
                OptionsTests.Modal(FForm7, AddressOf FForm3.PopupBriefData, Sub(d)
                                                                                FForm7.Data_Author.Text = "Dropped"
                                                                                Field(FForm7, "Button2").PerformClick()
                                                                            End Sub)
                Assert.Equal(Before, FileAuthor)
                Assert.False(FileModified)

                Dim VersionShown As Boolean
                OptionsTests.Modal(FForm7, AddressOf FForm3.PopupBriefData, Sub(d)
                                                                                ' The label's visibility is copied into a local
                                                                                ' while the dialog is shown, and it is asserted only
                                                                                ' after Modal returns.
                                                                                VersionShown = FForm7.Label_Version.Visible
                                                                                FForm7.Data_Author.Text = "Ann Author"
                                                                                FForm7.Data_Club.Text = "North Club"
                                                                                FForm7.Data_Region.Text = "West"
                                                                                ' A CRLF inside the About text makes the save and
                                                                                ' load below prove that multi-line text keeps its
                                                                                ' line break.
                                                                                FForm7.Data_About.Text = "Line one" & vbCrLf & "Line two"
                                                                                Field(FForm7, "Button1").PerformClick()
                                                                            End Sub)
                Assert.True(VersionShown)
                Assert.True(FileModified)
                ' Setting the dialogs' FileName gives SaveFile and LoadFile their path without
                ' showing a dialog. The NewFile between them clears the fields, so the assertion
                ' reads values that came back from disk.
                FForm3.SaveFileDialog1.FileName = Brf
                FForm3.SaveFile()
                FForm3.NewFile()
                FForm3.OpenFileDialog1.FileName = Brf
                FForm3.LoadFile(True)
                Assert.Equal({"Ann Author", "North Club", "West", "Line one" & vbCrLf & "Line two"}, {FileAuthor, FileClub, FileRegion, FileInformation})
                ' Ends on an empty brief so no state from this test carries into the next.
                FForm3.NewFile()
            End Sub)
    End Sub

    <Fact>
    Public Sub SourceListShowsTheOpenedBriefsSourcesAndIsRebuiltEachTime()
        Dim Brf As String = Path.Combine(NewFolder("sourcelist"), "sources.brf")
        Dim Items As String() = Nothing
        ' ShowList opens the source list through its menu handler, copies the list box entries as
        ' strings into Items and closes it with Button1. Each call replaces Items.
        Dim ShowList As Action = Sub() OptionsTests.Modal(FForm8, Sub() FForm3.SourceListToolStripMenuItemClick(Nothing, EventArgs.Empty), Sub(d)
                                                                                                                                                   Items = CType(Field(FForm8, "listBox1"), ListBox).Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray()
                                                                                                                                                   Field(FForm8, "Button1").PerformClick()
                                                                                                                                               End Sub)
        Run(Sub()
                FileModified = False
                FForm3.NewFile()
                ' Slot 1 is "(no source)"; slot 3 was deleted (blank); slot 4 is a plain citation.
                ReDim Preserve Sources(9, 5)
                For s As Integer = 2 To 5
                    For f As Integer = 0 To 9
                        Sources(f, s) = ""
                    Next
                Next
                ' Field 2 holds a short name and field 3 a type code. Slot 4 has type "1" and
                ' keeps its citation in field 8 instead.
                Sources(2, 2) = "Smith 2004" : Sources(3, 2) = "2"
                Sources(3, 4) = "1" : Sources(8, 4) = "Jones, a plain citation"
                Sources(2, 5) = "Lee 2010" : Sources(3, 5) = "2"
                FForm3.SaveFileDialog1.FileName = Brf
                FForm3.SaveFile()
                FForm3.NewFile()
                FForm3.OpenFileDialog1.FileName = Brf
                FForm3.LoadFile(True)
                ShowList()
                ' The test reads a slot number from the last six characters of each entry with
                ' Val. The expected 2, 4, 5 shows that blank slot 3 and slot 1 are left out, and
                ' that the entries follow slot order.
                Assert.Equal({2.0, 4.0, 5.0}, Items.Select(Function(i) Val(Strings.Right(i, 6))).ToArray())
                Assert.StartsWith("Smith 2004", Items(0))
                Assert.StartsWith("Lee 2010", Items(2))

                FForm3.NewFile()
                ' After NewFile the same dialog must be empty, which shows its entries are built
                ' again on each opening rather than kept.
                ShowList()
                Assert.Empty(Items)
            End Sub)
    End Sub
End Class
