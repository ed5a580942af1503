''' <summary>
''' The rules the main window's jobs rest on (issue 9): the undo stack, MKI/CVI, InStrCount, Letter,
''' the date helpers and the export templates. Settings a test changes are put back afterwards.
''' </summary>
Public Class MainWindowRulesTests
    Implements IDisposable

    ''' <summary>
    ''' Reflection collects every field of Module1 whose name starts with "Style" and whose type is
    ''' String, so the save and restore below cover all of them without naming each one.
    ''' </summary>
    Private Shared ReadOnly Styles As Reflection.FieldInfo() = GetType(Module1).GetFields().Where(Function(f) f.Name.StartsWith("Style") And f.FieldType Is GetType(String)).ToArray()
    Private ReadOnly Kept As Object()

    Public Sub New()
        TheProgram.Start()
        ' The snapshot holds the style values in the order of Styles, followed by DateStyle,
        ' DateParsePref, TopYear, StripCommas and IncludeAccess; Dispose reads them back by those
        ' positions.
        Kept = RunGet(Function() Styles.Select(Function(f) f.GetValue(Nothing)).Concat({DateStyle, DateParsePref, FOptions.TopYear.Value, FOptions.StripCommas.Checked, FOptions.IncludeAccess.Checked}).ToArray())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                For i As Integer = 0 To Styles.Length - 1 : Styles(i).SetValue(Nothing, Kept(i)) : Next
                Dim n As Integer = Styles.Length
                ' With n styles, the five extra settings sit at positions n to n + 4.
                DateStyle = Kept(n) : DateParsePref = Kept(n + 1) : FOptions.TopYear.Value = Kept(n + 2)
                ' CaretUnderlineOn is reset because ConvertCarets keeps it between calls, and one
                ' test leaves it on.
                FOptions.StripCommas.Checked = Kept(n + 3) : FOptions.IncludeAccess.Checked = Kept(n + 4) : CaretUnderlineOn = False
                FileModified = False : FForm3.NewFile()
            End Sub)
    End Sub

    ''' <summary>A new brief with source 2 ("^Times^", no URL or organization) used by one card.</summary>
    Private Shared Sub OneCard(ByVal body As String)
        FileModified = False : FForm3.NewFile()
        FForm3.ClearSourceBackCode()
        ' Fields 2, 3, 4 and 6 of the source are set. Field 4 holds the regular and access dates
        ' joined by ", accessed ", which the export splits apart.
        SourceBackCode(2) = "^Times^" : SourceBackCode(3) = "2" : SourceBackCode(4) = "May 5, 2001, accessed June 1, 2002" : SourceBackCode(6) = "Daily"
        ' AddSourceFromBackcode returns the new source's number, which Str writes into column 0
        ' with a leading space.
        Evidence.Rows.Add(New String() {Str(FForm3.AddSourceFromBackcode()), "Zebra tag", body, "Econ", "3", "12", "War", ""})
    End Sub

    <Fact>
    Public Sub UndoRestoresSourcesAuthorsAndTheirListsAfterTheBuffersGrow()
        Run(Sub()
                OneCard("a")
                ' The first undo point holds one card and source 2, with no authors.
                AddUndoPoint()
                For i As Integer = 1 To 3
                    ' Three sources and three authors are added, so the source array grows to
                    ' index 5 and the author array to index 3 before the second undo point.
                    SourceBackCode(2) = "S" & i : FForm3.AddSourceFromBackcode()
                    AuthorBackCode(1) = "A" & i : FForm3.AddAuthorFromBackcode()
                Next
                AddUndoPoint()
                ' After the second point, source 6 is added and every row is removed, changes that
                ' undo must revert.
                SourceBackCode(2) = "S4" : FForm3.AddSourceFromBackcode() : Evidence.Rows.Clear()
                DoUndo()
                ' The first undo restores the second point: 5 sources with S3 last, 3 authors, the
                ' one row, and the source and author lists in both editors.
                Assert.Equal("5|S3|3|1", UBound(Sources, 2) & "|" & Sources(2, 5) & "|" & UBound(Authors, 2) & "|" & Evidence.Rows.Count)
                Assert.Equal(5, FForm1.ComboBox1.Items.Count) : Assert.Equal(3, FForm2.CheckedListBox1.Items.Count)
                DoUndo()
                ' The second undo reaches the first point, where UndoItemOn is -1 and Undo is
                ' disabled; a third undo changes nothing.
                Assert.Equal("2|0|-1", UBound(Sources, 2) & "|" & UBound(Authors, 2) & "|" & UndoItemOn) : Assert.False(FForm3.undoToolStripMenuItem.Enabled)
                DoUndo()
                Assert.Equal(2, UBound(Sources, 2))
                ' Two redos bring back the state after S4 was added and the rows were cleared, and
                ' Redo is then disabled.
                DoRedo() : DoRedo()
                Assert.Equal("6|S4|0", UBound(Sources, 2) & "|" & Sources(2, 6) & "|" & Evidence.Rows.Count) : Assert.False(FForm3.redoToolStripMenuItem.Enabled)
                ClearUndoStack()
                Assert.Equal(-1, UndoItemOn) : Assert.False(FForm3.undoToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub MkiPacksLowByteFirstAndCviReadsItBack()
        ' 258 is 1 × 256 + 2, so the four characters are 2, 1, 0 and 0, low byte first.
        Assert.Equal(Chr(2) & Chr(1) & Chr(0) & Chr(0), MKI(258))
        For Each v As Integer In {0, 1, 200, 256, 65535, 70000, 16777216, Integer.MaxValue}
            Assert.Equal(v, CVI(MKI(v)))
        Next
        ' CVI reads only the first four characters, so trailing text is ignored.
        Assert.Equal(258, CVI(MKI(258) & "tail"))
    End Sub

    <Fact>
    Public Sub InStrCountCountsOverlappingHitsAndLetterWrapsPastZ()
        Assert.Equal(2, InStrCount("3" & Chr(1) & "5" & Chr(1), Chr(1)))
        ' Matches may overlap: "aa" is found at positions 1 and 2 of "aaa".
        Assert.Equal(2, InStrCount("aaa", "aa"))
        Assert.Equal(0, InStrCount("", Chr(1)))
        ' Letter wraps every 26: 27 gives A again, and 52 gives Z.
        Assert.Equal("A|Z|A|B|Z", String.Join("|", {1, 26, 27, 28, 52}.Select(Function(n) Letter(n))))
    End Sub

    <Fact>
    Public Sub RegularAndAccessDatesSplitAtTheFirstAccessed()
        ' The value splits at the first ", accessed ": the part before it is the regular date and
        ' the rest is the access date, which is empty when the separator is absent.
        Assert.Equal("May 5, 2001", GetRegularDate("May 5, 2001, accessed June 1, 2002"))
        Assert.Equal("June 1, 2002", GetAccessDate("May 5, 2001, accessed June 1, 2002"))
        Assert.Equal("May 5, 2001", GetRegularDate("May 5, 2001"))
        Assert.Equal("", GetAccessDate("May 5, 2001"))
        Assert.Equal("a, accessed b", GetAccessDate("x, accessed a, accessed b"))
    End Sub

    <Fact>
    Public Sub ParseDateFollowsTheDateOrderAndTheTwoDigitYearWindow()
        Dim Parse As Func(Of String, String, Integer, String) = Function(order, d, top)
                                                                      ' DateParsePref takes the order with a trailing
                                                                      ' space, and TopYear is the last year a two-digit
                                                                      ' year may become.
                                                                      DateParsePref = order & " " : FOptions.TopYear.Value = top
                                                                      Return FForm3.ParseDate(d)
                                                                  End Function
        Run(Sub()
                Style_MunchDates = "1" : DateStyle = "yyyy-MM-dd"
                ' With TopYear at 2029, the window starts at 1930, 99 years earlier.
                Assert.Equal("1930", FOptions.BaseYear.Text)
                ' A first field over 12 cannot be a month, so "13/5/2001" is read with 13 as the
                ' day even in month-first order.
                Assert.Equal("2001-05-06|1999-12-25|2001-05-05|2001-05-13", String.Join("|", {"5/6/01", "12/25/99", "May 5, 2001", "13/5/2001"}.Select(Function(d) Parse("MDY", d, 2029))))
                Assert.Equal("2001-06-05|1999-12-25|2001-05-05", String.Join("|", {"5/6/01", "25/12/99", "5 May 01"}.Select(Function(d) Parse("DMY", d, 2029))))
                Assert.Equal("2001-05-06|2001-05-06", String.Join("|", {"01/5/6", "2001/5/6"}.Select(Function(d) Parse("YMD", d, 2029))))
                ' Two-digit years fall in the hundred years ending at TopYear: with 2029, 29
                ' becomes 2029 and 30 becomes 1930; with 2049, 49 and 50 become 2049 and 1950.
                Assert.Equal("2029-01-02|1930-01-02|2049-01-02|1950-01-02", Parse("MDY", "1/2/29", 2029) & "|" & Parse("MDY", "1/2/30", 2029) & "|" & Parse("MDY", "1/2/49", 2049) & "|" & Parse("MDY", "1/2/50", 2049))
                ' Carets around a date stay around the converted date, and a month with a year, or
                ' a range, is left as written.
                Assert.Equal("^2001-05-05^|May 2001|Jan to Mar 2001", Parse("MDY", "^May 5, 2001^", 2029) & "|" & Parse("MDY", "May 2001", 2029) & "|" & Parse("MDY", "Jan to Mar 2001", 2029))
                Style_MunchDates = "0"
                ' With Style_MunchDates off, ParseDate returns its input unchanged.
                Assert.Equal("5/6/01", FForm3.ParseDate("5/6/01"))
                ' DateGetYear drops the carets, and an all-number date with a two-digit year gives
                ' "????".
                Assert.Equal("2001|????|2001", FForm3.DateGetYear("May 5, 2001") & "|" & FForm3.DateGetYear("5/6/01") & "|" & FForm3.DateGetYear("^2001^"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportFillsTheTemplatesAndDropsGroupsWithAnEmptyField()
        Run(Sub()
                ' Every style is blanked first so that only the templates set below shape the
                ' export.
                For Each f As Reflection.FieldInfo In Styles : f.SetValue(Nothing, "") : Next
                OneCard("Body end")
                ' The second card cites source 1 and has no page or impact, so the groups around
                ' those fields drop out.
                Evidence.Rows.Add(New String() {"1", "Apple tag", "Second", "", "1", "", "", ""})
                Style_MunchDates = "1" : DateStyle = "yyyy-MM-dd" : DateParsePref = "MDY " : FOptions.IncludeAccess.Checked = True
                ' Square brackets name a field, and braces form a group that is left out when a
                ' field inside it is empty.
                StyleString = "[TAG]{ p.[PAGE]}: [BODY]{ - [IMPACT]} ([SOURCE])"
                StyleString_Source = "{[URL], }[ARTICLENAME]{, [ORGANIZATION]}, [PUBLICATION]{ ([DATE])}{, accessed [ACCESSED]}"
                StyleString_Header = "{By [AUTHOR]}" : FileAuthor = "Ann"
                FForm3.SaveFileDialog2.FilterIndex = 1
                Dim Out As String = Path.Combine(HomeFolder, "Export.fsx")
                FForm3.Export_Main(Out)
                ' Each card is cut out from between the markers the export writes before and after
                ' it.
                Dim Cards As String() = Split(File.ReadAllText(Out), Chr(27) & "MC").Skip(1).Select(Function(c) Split(c, Chr(28) & "MC")(0)).ToArray()
                ' The carets around the source name come out as the markers ConvertCarets writes,
                ' and the URL and organization groups vanish. The second card's source adds
                ' nothing, so only the parentheses remain.
                Assert.Equal({"Zebra tag p.12: Body end - War (" & Chr(27) & "FUTimes" & Chr(28) & "FU, Daily (2001-05-05), accessed 2002-06-01)", "Apple tag: Second ()"}, Cards)
                Assert.Contains(vbCrLf & "By Ann" & vbCrLf, File.ReadAllText(Out))
                ' A brief citation in a group dropped for its empty impact goes with the group alone.
                Sources(8, 1) = "Cite" : StyleString = "[TAG]{ - [IMPACT] ([SOURCE])}" : FForm3.Export_Main(Out)
                Assert.Contains(Chr(27) & "MCApple tag" & Chr(28) & "MC", File.ReadAllText(Out))
                FOptions.IncludeAccess.Checked = False : OutString = "X"
                ' Export_MunchSource appends the source text to OutString; with IncludeAccess off,
                ' the access group is left out.
                FForm3.Export_MunchSource(0)
                Assert.Equal("X" & Chr(27) & "FUTimes" & Chr(28) & "FU, Daily (2001-05-05)", OutString)
            End Sub)
    End Sub

    <Fact>
    Public Sub ASourcesLeadingCommaIsStrippedAndCaretsToggleUnderline()
        Run(Sub()
                OneCard("")
                StyleString_Source = "{[URL]}, [PUBLICATION]"
                ' The empty URL group leaves the source text starting with ", "; with StripCommas
                ' on and OutString already ending in ", ", that comma is not doubled.
                FOptions.StripCommas.Checked = True : OutString = "X, "
                FForm3.Export_MunchSource(0)
                Assert.Equal("X, Daily", OutString)
                ' Without StripCommas, the comma is kept, which gives the same text after a bare
                ' "X".
                FOptions.StripCommas.Checked = False : OutString = "X"
                FForm3.Export_MunchSource(0)
                Assert.Equal("X, Daily", OutString)
                ' Each caret toggles underline: the first pair opens and closes it, and the lone
                ' third caret leaves it open, which CaretUnderlineOn records.
                Assert.Equal(Chr(27) & "FUa" & Chr(28) & "FU b" & Chr(27) & "FUc", FForm3.ConvertCarets("^a^ b^c"))
                Assert.True(CaretUnderlineOn)
                ' The open state carries into the next call, so a single caret there closes it.
                Assert.Equal("d" & Chr(28) & "FU", FForm3.ConvertCarets("d^"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConvertBreaksAndCleanBreaksFollowTheStyle()
        Dim LF As String = vbLf
        Run(Sub()
                Style_ConvertBreaks = "1" : Style_CleanBreaks = "1"
                ' With both styles on, a run of line feeds, or of CR LF pairs, collapses to one
                ' break.
                Assert.Equal("a" & LF & "b" & vbCrLf & "c", FForm3.ConvertBreaks("a" & LF & LF & LF & "b" & vbCrLf & vbCrLf & "c"))
                Assert.Equal("a" & LF & "<b>bold</b>" & LF & "c", FForm3.ConvertBreaks("a" & LF & "<b>bold</b>" & LF & "c"))
                ' A break right after opening tags is dropped.
                Assert.Equal("a" & LF & "<b><i>bold", FForm3.ConvertBreaks("a" & LF & "<b><i>" & LF & "bold"))
                ' CleanBreaks trims trailing spaces, tabs and breaks, so a text of only whitespace
                ' becomes empty.
                Assert.Equal("x", FForm3.CleanBreaks("x " & vbTab & vbCrLf))
                Assert.Equal("", FForm3.CleanBreaks(" " & LF))
                Style_ConvertBreaks = "0" : Style_CleanBreaks = "0"
                ' With both styles off, the text passes through both functions unchanged.
                Assert.Equal("a" & LF & LF & "b ", FForm3.CleanBreaks(FForm3.ConvertBreaks("a" & LF & LF & "b ")))
            End Sub)
    End Sub

    <Fact>
    Public Sub SortingWithinSectionsAlsoSortsCardsAboveTheFirstHeading()
        Run(Sub()
                FileModified = False : FForm3.NewFile()
                For Each r As String() In {New String() {"1", "B", "", "", "", "", "", ""}, New String() {"1", "A", "", "", "", "", "", ""},
                                           New String() {"HEAD", "", "H", "", "", "", "", ""}, New String() {"1", "D", "", "", "", "", "", ""}, New String() {"1", "C", "", "", "", "", "", ""}}
                    Evidence.Rows.Add(r)
                Next
                ' The list view is built over rows 0 to 4 before sorting.
                FForm3.UpdateEvidenceView(0, 4)
                FForm3.SortInSection(1)
                ' Cards above the first heading form a section of their own, so B and A become A
                ' and B. The heading, shown as an empty tagline, stays between them and C and D.
                Assert.Equal("A|B||C|D", String.Join("|", Evidence.Rows.Cast(Of DataRow).Select(Function(r) r(1))))
            End Sub)
    End Sub
End Class
