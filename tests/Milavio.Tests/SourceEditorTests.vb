Imports System.Net

''' <summary>The source editor (Form2): issue 4.</summary>
Public Class SourceEditorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates an instance for each test, so Start runs before each one and Dispose runs
    ''' after it.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>Each test leaves the editor closed and a new brief.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs on the UI thread. It hides the editor and starts a new brief, so no test
        ' inherits an open editor or the previous test's sources.
        Run(Sub()
                FForm2.Hide()
                FileModified = False
                FForm3.NewFile()
            End Sub)
    End Sub

    ''' <summary>The editor opened for a new source by the evidence editor's own New button handler.</summary>
    Private Shared Sub OpenForNewSource()
        ' Button1_Click is not public, so it is reached through reflection. If the method were not
        ' found, GetMethod would return Nothing and the Invoke call would throw
        ' NullReferenceException.
        FForm1.GetType().GetMethod("Button1_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(FForm1, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub AddAuthor(ByVal name As String, ByVal credentials As String)
        FForm2.AuthorName.Text = name
        FForm2.AuthorCredentials.Text = credentials
        ' The URL is blanked so that an earlier value in the field is not stored with this author.
        FForm2.AuthorCredURL.Text = ""
        FForm2.AuthorAddClick(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>In a new brief, the source of BriefFileTests' export test with a second author; returns its slot.</summary>
    Private Shared Function MakeSource() As Integer
        ' FileModified is cleared before each NewFile call in these tests, then a fresh brief is
        ' started.
        FileModified = False
        FForm3.NewFile()
        OpenForNewSource()
        ' Where the tests check, the text box numbers match the Sources rows: TextBox2 fills row 2
        ' (name) and TextBox6 fills row 6 (journal).
        FForm2.TextBox1.Text = "http://example.org/a"
        FForm2.TextBox2.Text = "The Article"
        FForm2.TextBox4.Text = "May 1, 2020"
        FForm2.TextBox5.Text = "Org"
        FForm2.TextBox6.Text = "Journal"
        FForm2.TextBox7.Text = "Vol 3"
        AddAuthor("Jane Roe", "Professor")
        AddAuthor("John Doe", "")
        ' Button1Click stores the source and hides the editor, leaving the new source selected in
        ' the evidence editor's ComboBox1.
        FForm2.Button1Click(Nothing, EventArgs.Empty)
        ' An item is the source name, 128 spaces, then the slot. Right(…, 6) takes the padded tail
        ' and Val ignores the leading spaces, so "…     2" gives 2.
        Return Val(Strings.Right(FForm1.ComboBox1.SelectedItem, 6))
    End Function

    <Fact>
    Public Sub ANewSourceWithTwoAuthorsIsSelectedInTheEvidenceEditorAndExported()
        Dim Folder As String = NewFolder("source-export")
        Dim Fsx As String = RunGet(Function()
                                       Dim Slot As Integer = MakeSource()
                                       Assert.False(FForm2.Visible)
                                       Assert.True(FileModified)
                                       Assert.Equal(2, FForm1.ComboBox1.Items.Count)
                                       Assert.StartsWith("The Article" & Space(128), FForm1.ComboBox1.SelectedItem)
                                       ' Row 9 lists the author indices, each followed by Chr(1).
                                       ' Here both authors added in MakeSource appear, in the
                                       ' order they were added.
                                       Assert.Equal({"2", "1" & Chr(1) & "2" & Chr(1)}, {Sources(3, Slot), Sources(9, Slot)})
                                       Evidence.Rows.Add(CStr(Slot), "Cards win", "The evidence text", "", "", "", "", "")
                                       BriefName = "Test brief"
                                       FForm3.SaveFileDialog2.FilterIndex = 1
                                       FForm3.Export_Main(Path.Combine(Folder, "out.brf"))
                                       ' The .fsx is read with Text.Encoding.Default, the same as
                                       ' the export test in BriefFileTests.
                                       Return File.ReadAllText(Path.Combine(Folder, "out.fsx"), Text.Encoding.Default)
                                   End Function)
        ' Both authors are joined with "and" ahead of the name, journal, volume and date.
        Assert.Contains("Jane Roe (Professor) and John Doe, The Article, Journal, Vol 3, May 1, 2020", Fsx)
    End Sub

    <Fact>
    Public Sub AnEditReplacesTheSourceInItsSlotAndCancelChangesNothing()
        Run(Sub()
                Dim Slot As Integer = MakeSource()
                ' An imported source may cite its authors in another order than the list.
                Sources(9, Slot) = "2" & Chr(1) & "1" & Chr(1)
                ' Find's path: the item selected, the fields loaded, then Show.
                SourceNewTrue = False
                SourceIndependentTrue = True
                FForm2.TextBox2.Text = "Renamed"
                FForm2.Show()
                FForm2.Button1Click(Nothing, EventArgs.Empty)
                ' The second dimension's upper bound still equals Slot, so saving the edit
                ' replaced that slot and appended none.
                Assert.Equal(Slot, UBound(Sources, 2))
                ' The imported author order in row 9 survives the edit and is not rebuilt from the
                ' list order.
                Assert.Equal({"Renamed", "Journal", "2" & Chr(1) & "1" & Chr(1)}, {Sources(2, Slot), Sources(6, Slot), Sources(9, Slot)})
                Assert.Equal(2, FForm1.ComboBox1.Items.Count)
                Assert.StartsWith("Renamed" & Space(128), FForm1.ComboBox1.Items(1))
                FForm2.TextBox2.Text = "Not kept"
                FForm2.Show()
                ' Button2Click discards the typed name, which is why row 2 still holds the renamed
                ' text afterwards.
                FForm2.Button2Click(Nothing, EventArgs.Empty)
                Assert.Equal("Renamed", Sources(2, Slot))
                Assert.False(FForm2.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnAuthorIsDeletedOnlyWhenNoSourceListsIt()
        Run(Sub()
                MakeSource()
                OpenForNewSource()
                ' Index 0 is the first author, who is listed by the saved source. Deleting that
                ' author brings up a message box, and its OK leaves the author in place.
                FForm2.CheckedListBox1.SelectedIndex = 0
                OptionsTests.Modal(Nothing, Sub() FForm2.AuthorDeleteClick(Nothing, EventArgs.Empty), Sub(d) OptionsTests.Press(d, "OK"))
                Assert.Equal("Jane Roe", Authors(1, 1))
                Assert.Equal(2, FForm2.CheckedListBox1.Items.Count)
                ' An author added but never saved with a source goes.
                AddAuthor("Nobody", "")
                ' This call is not wrapped in Modal, so deleting an unused author must not open a
                ' modal box. Its name slot in Authors is blanked and the list goes back to two
                ' entries.
                FForm2.AuthorDeleteClick(Nothing, EventArgs.Empty)
                Assert.Equal("", Authors(1, 3))
                Assert.Equal(2, FForm2.CheckedListBox1.Items.Count)
                ' Button2Click closes the editor opened for a new source without saving it.
                FForm2.Button2Click(Nothing, EventArgs.Empty)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnEnteredUrlFetchesThePageTitleIntoTheName()
        ' Port 0 makes the listener take a free port. That port number is read and the listener
        ' stopped, so HttpListener can bind the same port.
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Dim Url As String = "http://127.0.0.1:" & CType(Probe.LocalEndpoint, IPEndPoint).Port & "/page"
        Probe.Stop()
        Using Server As New HttpListener()
            ' HttpListener prefixes must end in "/", so the page URL gets one.
            Server.Prefixes.Add(Url & "/")
            Server.Start()
            ' BeginGetContext is called once, so the server answers a single request only.
            Server.BeginGetContext(Sub(ar)
                                       Dim Reply As HttpListenerResponse = Server.EndGetContext(ar).Response
                                       Dim Page As Byte() = Text.Encoding.UTF8.GetBytes("<html><head><title>Loopback &amp; Page</title></head><body>x</body></html>")
                                       Reply.OutputStream.Write(Page, 0, Page.Length)
                                       Reply.Close()
                                   End Sub, Nothing)
            ' The start's update check goes first.
            WaitFor(Function() Not CheckingForUpdate, 60)
            ' The title lookup option is on only around TextBox1Leave and switched off straight
            ' after, so other tests do not fetch titles.
            Run(Sub()
                    OpenForNewSource()
                    FOptions.TitleRetrieve.Checked = True
                    FForm2.TextBox1.Text = Url & "/"
                    FForm2.TextBox1Leave(Nothing, EventArgs.Empty)
                    FOptions.TitleRetrieve.Checked = False
                End Sub)
            ' The fetch finishes after Run returns, so the name field is polled. The &amp; entity
            ' in the title arrives as a plain "&".
            WaitFor(Function() FForm2.TextBox2.Text = "Loopback & Page", 30)
            Run(Sub() FForm2.Button2Click(Nothing, EventArgs.Empty))
        End Using
    End Sub

    <Fact>
    Public Sub SourceNamesAndAuthorUseFollowTheSlotsAndTheAuthorLists()
        Run(Sub()
                ' ReDim without Preserve discards every earlier source and leaves slots 0 to 12
                ' empty.
                ReDim Sources(9, 12)
                Sources(3, 1) = "1"
                Sources(3, 2) = "1" : Sources(8, 2) = "Plain citation" : Sources(9, 2) = " 3" & Chr(1) & " 5" & Chr(1)
                Sources(3, 3) = "2" : Sources(6, 3) = "Journal" : Sources(9, 3) = "13" & Chr(1)
                Sources(3, 12) = "2" : Sources(2, 12) = "Name" : Sources(6, 12) = "Journal" : Sources(9, 12) = "3" & Chr(1)
                ' Slot 1 has no name, citation or journal, so its label falls back to "(no
                ' source)".
                Assert.Equal("(no source)" & Space(128) & "1", FForm2.CreateSourceName(1))
                ' Slot 2's label comes from its citation in row 8 and slot 3's from its journal in
                ' row 6. Slot 12 has a name, which is used first.
                Assert.Equal("Plain citation" & Space(128) & "2", FForm2.CreateSourceName(2))
                Assert.Equal("Journal" & Space(128) & "3", FForm2.CreateSourceName(3))
                ' A two-digit slot still fits in the last six characters: "    12" gives 12.
                Assert.Equal(12, Val(Strings.Right(FForm2.CreateSourceName(12), 6)))
                Assert.StartsWith("Name ", FForm2.CreateSourceName(12))
                Dim List As String = "old"
                ' Author 3 is matched by value: slot 2's " 3" counts and slot 3's "13" does not.
                ' The list's old contents are replaced by Chr(1) followed by each matching slot
                ' and another Chr(1).
                Assert.Equal(2, FForm2.SourcesUsingAuthor(3, List))
                Assert.Equal(Chr(1) & "2" & Chr(1) & "12" & Chr(1), List)
                ' Author 13 appears only in slot 3, and author 0 appears in no slot.
                Assert.Equal(1, FForm2.SourcesUsingAuthor(13, List))
                Assert.Equal(0, FForm2.SourcesUsingAuthor(0, List))
            End Sub)
    End Sub
End Class
