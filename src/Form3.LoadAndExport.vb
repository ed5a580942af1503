' Sets up the main evidence grid and the brief grid on FBarrel, builds the tables behind them, and
' exports the current brief to a .fsx file. The load handler sizes and colours table styles whose
' column indexes follow the columns that LoadStuff adds to Evidence and EvidenceB. LoadStuff also
' attaches handlers that keep DataGrid1's binding and current row usable as rows are added and
' deleted. Export_Main writes page, margin and style settings, then renders each Evidence row by
' type into the file, using the shared OutString buffer that its helpers append to. It may then
' run a plugin on the file.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Create a DataGridTableStyle and add it to the grid.
        Dim ts As New DataGridTableStyle()

        ' Add the table style to the GridTableStylesCollection
        DataGrid1.TableStyles.Add(ts)
        ' For a grid 800 wide, column 1 gets 300 and column 2 gets 295; with 45, 100 and 40 that
        ' totals 780. The halves are Doubles and are rounded when stored as Integer widths.
        DataGrid1.TableStyles(0).GridColumnStyles(0).Width = 45
        DataGrid1.TableStyles(0).GridColumnStyles(1).Width = (DataGrid1.Width / 2) - 100
        DataGrid1.TableStyles(0).GridColumnStyles(2).Width = (DataGrid1.Width / 2) - 105
        DataGrid1.TableStyles(0).GridColumnStyles(3).Width = 100
        DataGrid1.TableStyles(0).GridColumnStyles(4).Width = 40

        ' Zero widths hide Page, Impact and Summary from view, but the values stay in Evidence,
        ' where Export_Main reads them by index.
        DataGrid1.TableStyles(0).GridColumnStyles(5).Width = 0
        DataGrid1.TableStyles(0).GridColumnStyles(6).Width = 0
        DataGrid1.TableStyles(0).GridColumnStyles(7).Width = 0

        DataGrid1.TableStyles(0).RowHeaderWidth = 15
        DataGrid1.TableStyles(0).RowHeadersVisible = True

        ' Both the table style and the grid take the two colour swatches from the options form, so
        ' the two sets of colours stay in step.
        DataGrid1.TableStyles(0).BackColor = FOptions.BG_Color1.BackColor
        DataGrid1.TableStyles(0).AlternatingBackColor = FOptions.BG_Color2.BackColor
        ' Mono paints the rows in the grid's own colours, not the table style's (so does SavePrefs).
        DataGrid1.BackColor = FOptions.BG_Color1.BackColor
        DataGrid1.AlternatingBackColor = FOptions.BG_Color2.BackColor
        ' With sorting off, clicking a header cannot reorder the view, so the grid keeps showing
        ' rows in table order, the order Export_Main writes them.
        DataGrid1.TableStyles(0).AllowSorting = False

        '''''''''''''''''''''''
        ' FOR BRIEF DATAGRID...
        '''''''''''''''''''''''
        Dim tsb As New DataGridTableStyle()

        ' Add the table style to the GridTableStylesCollection
        FBarrel.DataGrid1.TableStyles.Add(tsb)
        ' Only Tagline (1) and Evidence (2) of the brief grid are visible. For a grid 600 wide,
        ' Tagline gets 400 and Evidence gets 600.
        FBarrel.DataGrid1.TableStyles(0).GridColumnStyles(0).Width = 0
        FBarrel.DataGrid1.TableStyles(0).GridColumnStyles(1).Width = FBarrel.DataGrid1.Width / 1.5
        FBarrel.DataGrid1.TableStyles(0).GridColumnStyles(2).Width = FBarrel.DataGrid1.Width
        ' Columns 3 to 20 are the rest of EvidenceB's 21 columns, from Category through Auth_3,
        ' and all of them are hidden.
        For gtsb = 3 To 20
            FBarrel.DataGrid1.TableStyles(0).GridColumnStyles(gtsb).Width = 0
        Next
        FBarrel.DataGrid1.TableStyles(0).RowHeaderWidth = 15
        FBarrel.DataGrid1.TableStyles(0).RowHeadersVisible = True

        FBarrel.DataGrid1.TableStyles(0).BackColor = FOptions.BG_Color1.BackColor
        FBarrel.DataGrid1.TableStyles(0).AlternatingBackColor = FOptions.BG_Color2.BackColor
        FBarrel.DataGrid1.BackColor = FOptions.BG_Color1.BackColor
        FBarrel.DataGrid1.AlternatingBackColor = FOptions.BG_Color2.BackColor
        FBarrel.DataGrid1.TableStyles(0).AllowSorting = False

        listView1.Columns(0).Width = listView1.Width - 185
        ' The jobs set DataGrid1's current row also in EcoView, where the grid is hidden; Mono sets
        ' it only on a grid that has a handle.
        Dim GridHandle As IntPtr = DataGrid1.Handle
        ' Mono sizes the split panels only as the window shows, so the layout ActivateTheme worked
        ' out from them in LoadPrefs (all zero) is worked out again.
        FOptions.ActivateTheme()

        '''''
        ''
        '' Run the Setup Wizard if First run
        ''
        '''''
        If (RunSetup) Then
            ' The wizard runs modally, before the personal fields are read below, so values
            ' entered in it reach FileAuthor, FileClub and FileRegion.
            FSWizard.LoadUp()
            FSWizard.ShowDialog()
        End If

        FileAuthor = FOptions.Personal_Name.Text
        FileClub = FOptions.Personal_Club.Text
        FileRegion = FOptions.Personal_Region.Text

        '''''
        ''
        '' Check for an updated version
        '''''
        If (FOptions.Updates.Checked) Then
            ' LastUpdated holds an OLE Automation date. TimeSpan.Days counts only whole days, so a
            ' check 1.9 days ago gives 1.
            Dim DaysSince As Integer
            Dim CurTime As DateTime = Now()
            Dim ElapsedTime As System.TimeSpan = CurTime.Subtract(Date.FromOADate(LastUpdated))
            DaysSince = ElapsedTime.Days

            ' With "Daily", any gap of 1 day or more triggers a check. With "Weekly", a gap of 6
            ' days does not, and a gap of 7 does. "Always" checks on every load.
            Select Case FOptions.UpdateCheckFrequency.Text
                Case "Always"
                    FUpdater.CheckForUpdate()
                Case "Daily"
                    If (DaysSince > 0) Then
                        FUpdater.CheckForUpdate()
                    End If
                Case "Weekly"
                    If (DaysSince > 6) Then
                        FUpdater.CheckForUpdate()
                    End If
                Case Else
                    ' For any other frequency text, only the message is shown and no check is
                    ' made.
                    MsgBox("Error: Illegal value for UpdateCheckFrequency (" & FOptions.UpdateCheckFrequency.Text & ")")
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Binds the grids and defines the columns of the three evidence tables; it has to run before
    ''' rows are added, because the handlers below watch those additions.
    ''' </summary>
    Public Sub LoadStuff()
        ''''''''''''''''''''
        ' Set databindings
        ''''''''''''''''''''
        DataGrid1.SetDataBinding(Evidence, "")
        ' Mono's DataGrid, on getting focus with no rows, edits row 0 (and throws) unless the list
        ' allows no new rows; the grid is read-only, so it shows no new row anyway.
        Evidence.DefaultView.AllowNew = False
        ' Mono's DataGrid can no longer set its current row once an empty table it is bound to gets
        ' a row while the grid has a handle, so the grid is unbound while that first row is added.
        AddHandler Evidence.RowChanging, Sub(s, e) If Evidence.Rows.Count = 0 Then DataGrid1.DataSource = Nothing
        ' RowChanging fires before a row is in Rows, so a count of 0 marks the first row added to
        ' an empty table. RowChanged rebinds only if that unbind happened, because it tests for a
        ' missing DataSource.
        AddHandler Evidence.RowChanged, Sub(s, e) If DataGrid1.DataSource Is Nothing Then DataGrid1.SetDataBinding(Evidence, "")
        ' Nor once the table loses a row while the current row is its last, so that current row
        ' moves up before the row goes, where it would end up anyway.
        AddHandler Evidence.RowDeleting, Sub(s, e) If DataGrid1.CurrentRowIndex = Evidence.Rows.Count - 1 Then DataGrid1.CurrentRowIndex -= 1
        ' The order is relied on by index. Export_Main reads Item(0) to Item(7) by position, and
        ' Item(0) also holds "TEXT", "HEAD" or a source number that Val turns into a Sources
        ' index.
        Evidence.Columns.Add("Source") '0
        Evidence.Columns.Add("Tagline") '1
        Evidence.Columns.Add("Evidence") '2
        Evidence.Columns.Add("Category") '3
        Evidence.Columns.Add("Quality") '4
        Evidence.Columns.Add("Page") '5
        Evidence.Columns.Add("Impact") '6
        Evidence.Columns.Add("Summary") '7

        FBarrel.DataGrid1.SetDataBinding(EvidenceB, "")
        ' EvidenceB repeats Evidence's eight columns and adds ten Src columns and three Auth
        ' columns, 21 in all, matching the widths set for indexes 0 to 20 in the load handler.
        EvidenceB.Columns.Add("Source") '0
        EvidenceB.Columns.Add("Tagline") '1
        EvidenceB.Columns.Add("Evidence") '2
        EvidenceB.Columns.Add("Category") '3
        EvidenceB.Columns.Add("Quality") '4
        EvidenceB.Columns.Add("Page") '5
        EvidenceB.Columns.Add("Impact") '6
        EvidenceB.Columns.Add("Summary") '7
        EvidenceB.Columns.Add("Src_0") '8
        EvidenceB.Columns.Add("Src_1") '9
        EvidenceB.Columns.Add("Src_2") '10
        EvidenceB.Columns.Add("Src_3") '11
        EvidenceB.Columns.Add("Src_4") '12
        EvidenceB.Columns.Add("Src_5") '13
        EvidenceB.Columns.Add("Src_6") '14
        EvidenceB.Columns.Add("Src_7") '15
        EvidenceB.Columns.Add("Src_8") '16
        EvidenceB.Columns.Add("Src_9") '17
        EvidenceB.Columns.Add("Auth_1") '18
        EvidenceB.Columns.Add("Auth_2") '19
        EvidenceB.Columns.Add("Auth_3") '20

        ' EvidenceBF has the same 21 columns as EvidenceB but is not bound to a grid here.
        EvidenceBF.Columns.Add("Source")
        EvidenceBF.Columns.Add("Tagline")
        EvidenceBF.Columns.Add("Evidence")
        EvidenceBF.Columns.Add("Category")
        EvidenceBF.Columns.Add("Quality")
        EvidenceBF.Columns.Add("Page")
        EvidenceBF.Columns.Add("Impact")
        EvidenceBF.Columns.Add("Summary")
        EvidenceBF.Columns.Add("Src_0")
        EvidenceBF.Columns.Add("Src_1")
        EvidenceBF.Columns.Add("Src_2")
        EvidenceBF.Columns.Add("Src_3")
        EvidenceBF.Columns.Add("Src_4")
        EvidenceBF.Columns.Add("Src_5")
        EvidenceBF.Columns.Add("Src_6")
        EvidenceBF.Columns.Add("Src_7")
        EvidenceBF.Columns.Add("Src_8")
        EvidenceBF.Columns.Add("Src_9")
        EvidenceBF.Columns.Add("Auth_1")
        EvidenceBF.Columns.Add("Auth_2")
        EvidenceBF.Columns.Add("Auth_3")

        ' Setting Sources(3, 1) to 1 makes source 1 a brief-citation source. Export_Main then
        ' takes its citation from Sources(8, 1), which is never assigned here.
        Sources(3, 1) = "1"
        ' The item text carries the label, then 128 spaces, then the source number 1.
        FForm1.ComboBox1.Items.Add("(no source)" & Space(128) & "1")
    End Sub

    ''' <summary>
    ''' Mono's DataGrid fills the read-only box over the current cell only as the cell becomes
    ''' current, and a grid that empties hides the first column's box only; so the box is closed
    ''' (the cell shows its row's text) before the program changes or empties the rows under it.
    ''' </summary>
    Public Sub CloseCellBox()
        ' Passing True as the last argument makes EndEdit end the edit without keeping changes.
        ' The column style is picked by the current cell's column, and the row by the current row.
        DataGrid1.EndEdit(DataGrid1.TableStyles(0).GridColumnStyles(DataGrid1.CurrentCell.ColumnNumber), DataGrid1.CurrentRowIndex, True)
    End Sub

    ''' <summary>
    ''' The close is cancelled, and shutdown goes through ShutDownApp instead, unless ShutDownApp
    ''' already set Exiting and its Application.Exit is closing the forms.
    ''' </summary>
    Private Sub Form3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Once Exiting is set, the close goes ahead unchanged.
        If Exiting Then Exit Sub
        e.Cancel = True
        ShutDownApp()
    End Sub
    Public Sub SaveAs()
        Dim Result As Integer
        Result = SaveFileDialog1.ShowDialog()
        ' InitialDirectory is cleared after the dialog closes, so a folder set elsewhere, as
        ' Export_Main does for its own dialog, does not carry over to the next Save As.
        SaveFileDialog1.InitialDirectory = ""

        If (Result = System.Windows.Forms.DialogResult.OK) Then
            SaveFile()
            ' The brief tree is rebuilt only when a home folder is set, so a brief saved under it
            ' can show there.
            If (Not FOptions.HomeFolder.Text = "(unset)") Then
                PopulateBriefTree()
            End If
        End If

    End Sub

    Public Sub ExportToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With no address given, Export_Main shows its save dialog.
        Export_Main()
    End Sub

    ''' <summary>
    ''' When SilentAddress is empty, the user picks the file. Otherwise the file is written to that
    ''' address with no dialog, but FilterIndex still decides the plugin, so the filter last chosen
    ''' in the dialog is used.
    ''' </summary>
    Public Sub Export_Main(Optional ByVal SilentAddress As String = "")

        ' Card taglines are wrapped in table-of-contents markers only when "[CONTENTS]" appears,
        ' in any case, in the header, footer, start or end style strings.
        StyleHasToC = False
        If ((InStr(UCase(StyleString_DocStart), "[CONTENTS]")) Or (InStr(UCase(StyleString_DocEnd), "[CONTENTS]")) Or (InStr(UCase(StyleString_Header), "[CONTENTS]")) Or (InStr(UCase(StyleString_Footer), "[CONTENTS]"))) Then
            StyleHasToC = True
        End If
        ''''''''''''''''''
        '
        ' DecorLen & LenOK are used to help decoration-deletion;
        ' they should be removed if no text is present between 
        ' the decorations.
        '
        ''''''''''''''''''
        Dim DecorLen As Integer = 0 ' Length Of Characters between Decorations
        Dim LenOK As Boolean ' Is it Okay to Remove Decoration?
        ' A decoration is the text between "{" and "}" in StyleString. DecorLen counts what has
        ' been written since the "{", and LenOK is set when any field inside is empty.
        Dim InDecorWrapper As Boolean = False ' Is Processing in decoration wrapper?
        LenOK = False

        Dim CurrentParseString As String

        Dim SaveResult As Integer

        If (SilentAddress = "") Then
            ' The file name defaults to the brief's name, and the folder is taken from the last
            ' saved brief.
            SaveFileDialog2.FileName = BriefName
            If (Not BriefName = "") Then
                ' The folder is taken up to and including the last "\" or "/" of the last saved
                ' brief's path.
                SaveFileDialog2.InitialDirectory = Mid(SaveFileDialog1.FileName, 1, InStrRev(Replace(SaveFileDialog1.FileName, "/", "\"), "\"))
            End If

            SaveResult = SaveFileDialog2.ShowDialog()
        Else
            ' A silent export acts as if the dialog had returned OK.
            SaveResult = Windows.Forms.DialogResult.OK
        End If
        Dim LastSectionName As String
        Dim EvCount As Integer

        If (SaveResult = System.Windows.Forms.DialogResult.OK) Then

            Dim DocAddress As String
            If (SilentAddress = "") Then
                DocAddress = SaveFileDialog2.FileName
            Else
                DocAddress = SilentAddress
            End If
            Dim ParseString As String
            Dim InParseWrapper As Integer

            ' Whatever the chosen extension, the file is written as .fsx; for example,
            ' "C:\b\Aff.doc" becomes "C:\b\Aff.fsx".
            DocAddress = Microsoft.VisualBasic.Left(DocAddress, (InStrRev(DocAddress, ".") - 1)) & ".fsx"
            ' Binary mode writes over an existing file without shortening it, so the old file is
            ' deleted first, or a shorter export would keep the old file's tail.
            If (Not Dir(DocAddress) = "") Then
                Kill(DocAddress)
            End If
            FileClose(1)
            ' File number 1 is closed first in case it was left open, then opened for the export.
            FileOpen(1, DocAddress, OpenMode.Binary)

            ' The start of the file holds the brief name, then width and height, then the left,
            ' right, top and bottom margins, each on its own line.
            FilePut(1, BriefName & vbCrLf)
            FilePut(1, Trim(StyleString_PageWidth) & "," & Trim(StyleString_PageHeight) & vbCrLf)
            FilePut(1, Trim(StyleString_MarginLeft) & "," & _
                Trim(StyleString_MarginRight) & "," & _
                Trim(StyleString_MarginTop) & "," & _
                Trim(StyleString_MarginBottom) & vbCrLf)
            ' A style string is written only if it contains Chr(1). Otherwise a fixed
            ' "Unformatted" entry takes its place on that line.
            If (InStr(StyleString_Paragraphs, Chr(1))) Then
                FilePut(1, StyleString_Paragraphs & vbCrLf)
            Else
                FilePut(1, "Unformatted" & Chr(2) & Chr(1) & vbCrLf)
            End If
            If (InStr(StyleString_Characters, Chr(1))) Then
                FilePut(1, StyleString_Characters & vbCrLf)
            Else
                FilePut(1, "Unformatted" & Chr(2) & Chr(1) & vbCrLf)
            End If

            ParseString = ""
            ' Export_MunchHeaders appends to OutString, so OutString is cleared before each call.
            ' Header and footer end with a line break; the document start does not.
            OutString = ""
            Export_MunchHeaders(StyleString_Header)
            FilePut(1, OutString & vbCrLf)
            OutString = ""
            Export_MunchHeaders(StyleString_Footer)
            FilePut(1, OutString & vbCrLf)
            OutString = ""
            Export_MunchHeaders(StyleString_DocStart)
            FilePut(1, OutString)

            OutString = ""
            LastSectionName = ""

            ' The first section is opened with an empty name. Each HEAD row closes the current
            ' section and opens one named by its heading, and the last one is closed after the
            ' loop.
            Export_MunchSection(True, LastSectionName)
            FilePut(1, OutString)

            For onEv = 0 To Evidence.Rows.Count - 1
                OutString = ""
                ' A TEXT or HEAD row keeps its text in Item(2). Any other row is a card whose
                ' Item(0) is a source number.
                If (Evidence.Rows(onEv).Item(0) = "TEXT") Then
                    Export_MunchTextBlock(Evidence.Rows(onEv).Item(2))
                    FilePut(1, OutString, , True)
                ElseIf (Evidence.Rows(onEv).Item(0) = "HEAD") Then
                    Export_MunchSection(False, LastSectionName)
                    LastSectionName = RemoveBracketParse(FForm6.ReparseStyleData(Evidence.Rows(onEv).Item(2)))
                    Export_MunchSection(True, LastSectionName)
                    FilePut(1, OutString, , True)
                Else
                    ' EvCount numbers only card rows, starting at 1, and is what [EVIDENCEID]
                    ' prints.
                    EvCount += 1
                    InParseWrapper = 0
                    ' Each card's output is opened with Chr(27) & "MC" and closed with Chr(28) &
                    ' "MC" at the end of the loop, the same pairing used for the "MT" tagline
                    ' markers.
                    OutString = OutString & Chr(27) & "MC"
                    ' Outside brackets, "[" starts a field name, "{" and "}" open and close a
                    ' decoration and are never written, and every other character is copied.
                    ' Inside brackets, characters are collected up to and including "]", so
                    ' "[TAG]" is matched as "TAG]". An unknown name writes nothing, and an
                    ' unclosed "[" swallows the rest of the string.
                    For onChar = 1 To Len(StyleString)
                        If (InParseWrapper = 0) Then
                            If (Mid(StyleString, onChar, 1) = "[") Then
                                CurrentParseString = ""
                                InParseWrapper = 1
                            ElseIf (InStr("{}", Mid(StyleString, onChar, 1))) Then
                                If (Mid(StyleString, onChar, 1) = "{") Then
                                    DecorLen = 0
                                    InDecorWrapper = True
                                    LenOK = False
                                Else
                                    InDecorWrapper = False
                                    If (LenOK = True) Then
                                        ' For "{Page [PAGE]}" with an empty page, "Page " makes
                                        ' DecorLen 5 and the empty field sets LenOK, so
                                        ' Export_RemoveNull receives 5. One empty field sets LenOK
                                        ' even if another field in the same braces has text.
                                        Export_RemoveNull(DecorLen)
                                    End If
                                End If
                            Else
                                OutString = OutString & Mid(StyleString, onChar, 1)
                                If (InDecorWrapper) Then
                                    DecorLen += 1
                                End If
                            End If
                        Else 'In Parsing Wrapper
                            CurrentParseString = CurrentParseString & Mid(StyleString, onChar, 1)
                            If (Mid(StyleString, onChar, 1) = "]") Then
                                InParseWrapper = 0

                                Select Case UCase(CurrentParseString)
                                    Case "TAG]"
                                        If ((Trim(Evidence.Rows(onEv).Item(1)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        ' Each marker is three characters, which is why DecorLen
                                        ' adds 6 for the pair when StyleHasToC is set.
                                        If (StyleHasToC) Then OutString = OutString & Chr(27) & "MT"

                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(1))
                                        If (StyleHasToC) Then OutString = OutString & Chr(28) & "MT"
                                        If (InDecorWrapper = True) Then
                                            DecorLen += Len(Trim(Evidence.Rows(onEv).Item(1)))
                                            If (StyleHasToC) Then
                                                DecorLen = DecorLen + 6
                                            End If
                                        End If
                                    Case "SOURCE]"
                                        Dim BeforeLen, AfterLen, NewSourceLen As Integer
                                        ' Export_MunchSource appends to OutString itself, so the
                                        ' added length is measured around the call: 40 before and
                                        ' 75 after gives 35.
                                        BeforeLen = Len(OutString)

                                        ' A source whose Sources(3, n) is 1 is written from its
                                        ' citation text in Sources(8, n), and an empty citation
                                        ' marks the decoration for removal. Other sources are
                                        ' formatted by Export_MunchSource.
                                        If (Val(Sources(3, Val(Evidence.Rows(onEv).Item(0)))) = 1) Then
                                            ' This is a brief citation source.
                                            If (Sources(8, Val(Evidence.Rows(onEv).Item(0))) = "") Then
                                                LenOK = True
                                            End If
                                            Dim ActualSourceCite As String
                                            ActualSourceCite = RemoveBracketParse(FForm6.ReparseStyleData(ConvertBreaks(Sources(8, Val(Evidence.Rows(onEv).Item(0))))))
                                            OutString = OutString & ActualSourceCite
                                        Else
                                            Export_MunchSource(onEv)
                                        End If
                                        AfterLen = Len(OutString)
                                        NewSourceLen = AfterLen - BeforeLen
                                        If (AfterLen = BeforeLen And InDecorWrapper = True) Then
                                            LenOK = True
                                        End If
                                        If (InDecorWrapper = True) Then
                                            DecorLen += NewSourceLen
                                        End If

                                    Case "BODY]"
                                        Dim FormatedOutString As String
                                        ' The body passes through the helpers from the innermost
                                        ' outward: break cleanup, ConvertBreaks, CleanBreaks,
                                        ' image insertion, style reparsing, bracket removal, and
                                        ' emphasis formatting last.
                                        FormatedOutString = Export_EmphasisFormatting(RemoveBracketParse(FForm6.ReparseStyleData(Export_InsertImages(CleanBreaks(ConvertBreaks(FForm1.BreakFormattingCleanup(Evidence.Rows(onEv).Item(2))))))))
                                        If FormatedOutString = "" And InDecorWrapper = True Then LenOK = True
                                        OutString = OutString & FormatedOutString
                                        If (InDecorWrapper = True) Then
                                            DecorLen += Len(FormatedOutString)
                                        End If

                                    Case "CATEGORY]"
                                        If ((Trim(Evidence.Rows(onEv).Item(3)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(3))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Evidence.Rows(onEv).Item(3)))
                                        End If
                                    Case "QUALITY]"
                                        If ((Trim(Evidence.Rows(onEv).Item(4)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(4))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Evidence.Rows(onEv).Item(4)))
                                        End If
                                    Case "PAGE]"
                                        If ((Trim(Evidence.Rows(onEv).Item(5)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(5))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Evidence.Rows(onEv).Item(5)))
                                        End If
                                    Case "IMPACT]"
                                        If ((Trim(Evidence.Rows(onEv).Item(6)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(6))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Evidence.Rows(onEv).Item(6)))
                                        End If
                                    Case "SUMMARY]"
                                        If ((Trim(Evidence.Rows(onEv).Item(7)) = "") And (InDecorWrapper = True)) Then LenOK = True
                                        OutString = OutString & Trim(Evidence.Rows(onEv).Item(7))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Evidence.Rows(onEv).Item(7)))
                                        End If
                                    Case "EVIDENCEID]"
                                        ' Str(3) gives " 3" with a leading space for the sign, and
                                        ' Trim turns it into "3".
                                        OutString = OutString & Trim(Str(EvCount))
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Trim(Str(EvCount)))
                                        End If
                                    Case "INITIALS]"
                                        Dim Initials As String
                                        Initials = CreatorInitials()
                                        ' Initials are checked for emptiness after trimming but
                                        ' written untrimmed, so DecorLen counts any spaces they
                                        ' carry.
                                        If (Trim(Initials) = "") And (InDecorWrapper = True) Then LenOK = True
                                        OutString = OutString & Initials
                                        If (InDecorWrapper = True) Then
                                            DecorLen = DecorLen + Len(Initials)
                                        End If
                                End Select 'UCase(CurrentParseString)
                                CurrentParseString = ""
                            End If
                        End If
                    Next
                    OutString += Chr(28) & "MC"
                    FilePut(1, OutString, , True)
                End If
            Next

            OutString = ""
            ' The last section, named by the final HEAD row or empty if there was none, is closed
            ' before the document end is written.
            Export_MunchSection(False, LastSectionName)
            FilePut(1, OutString)
            OutString = ""
            Export_MunchHeaders(StyleString_DocEnd)
            FilePut(1, OutString)
            FileClose(1)
            ' The plugin is started only after the file is closed. FilterIndex 1 writes only the
            ' .fsx, and higher indexes select the PluginExes entry at that index. It is waited for,
            ' as Print and Email use its output at once.
            If SaveFileDialog2.FilterIndex > 1 Then
                ' The quotes keep a document path that contains spaces as one argument to the
                ' plugin.
                Shell(LaunchDir & "\Plugins\" & PluginExes(SaveFileDialog2.FilterIndex) & " """ & DocAddress & """", AppWinStyle.MinimizedFocus, True)
            End If

        End If
    End Sub

End Class
