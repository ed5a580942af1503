' Loads a brief stored as line-based tagged text into the program's shared state. It reads the
' brief through file number 1 and dispatches each line on its tag name. Nested loops read the
' METADATA, SOURCES and EVIDENCES blocks, each until its closing tag. Sources fill the Sources
' array and ComboBox1, author entries fill Authors and FForm2's checked list, and each evidence
' block adds one row to the Evidence grid. After reading, AddNoSource and InsertSections run and
' the saved, modified and undo state is reset.
Option Strict Off
Option Explicit On
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowFile matters only in eco view: passing False skips rebuilding listView1 at the end.
    ''' </summary>
    Public Sub Load_xBrief(Optional ByVal ShowFile As Boolean = True)
        ' This loads an ES/Milavio file.  It is called when opening a file.

        Dim temp, temp2 As String
        ' Column in Sources for the source being read; it is set by each ID tag and used by every
        ' later source tag, so a SOURCES block with no ID writes into the previous source's
        ' column.
        Dim AuthNum As Integer
        Dim tname, tsubtitle As String

        ' Close all I/Os
        FileClose(1)

        ' Open the requested brief
        Try
            ' A failed open reports the error and exits before any list or array is cleared, so
            ' the currently loaded brief stays in place.
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
        Catch ex As Exception
            MsgBox("Unable to load file " & OpenFileDialog1.FileName & ": " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Milavio")
            Exit Sub
        End Try

        ' The first line is uppercased before the check, so the header is matched without regard
        ' to case, but it must be exactly that text with no surrounding spaces.
        temp = ""
        ' Check to make sure it's a brief
        temp = UCase(LineInput(1))
        If temp <> "<XBRIEF>" Then
            MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Error")
            FileClose(1)
            Exit Sub
        End If

        ' Clear the combo box
        FForm1.ComboBox1.Items.Clear()
        ' The two marker entries are added only outside eco view; in eco view ComboBox1 holds only
        ' source entries.
        If FOptions.EcoView.Checked = False Then
            FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
            FForm1.ComboBox1.Items.Add("--- Section Header ---")
        End If

        ' Set Sources, Authors
        ReDim Sources(UBound(Sources), 0)
        ' Sources and Authors keep their row count but are cut back to column 0, dropping every
        ' column from the previous brief; loaded entries start at column 1.
        ReDim Authors(UBound(Authors), 0)
        ReDim Images(0), ImagesWMF(0)

        ' Clear the authors box
        FForm2.CheckedListBox1.Items.Clear()

        ' Clear the impacts box
        FForm1.ComboBox2.Items.Clear()
        ' This entry stays first, and impacts read from evidence blocks are added after it.
        FForm1.ComboBox2.Items.Add("(new impact)")

        ' Clear the evidence grid
        Evidence.Rows.Clear()
        XDF = MKI(1)

        ' Read through the file
        While Not EOF(1)
            temp = LineInput(1)
            ' Top-level dispatch; a tag not matched here falls to Case Else, which reports it and
            ' keeps reading.
            Select Case WhatXMLTag(temp)
                Case "METADATA"
                    ' Read through metadata
                    Do
                        temp = LineInput(1)

                        Select Case WhatXMLTag(temp)
                            Case "AUTHOR"
                                ' Each metadata value is HTML-decoded and trimmed, and a blank
                                ' value falls back to the matching personal setting in FOptions.
                                FileAuthor = Trim(System.Net.WebUtility.HtmlDecode(BetweenTags(temp)))
                                If FileAuthor = "" Then FileAuthor = FOptions.Personal_Name.Text
                            Case "CLUB"
                                FileClub = Trim(System.Net.WebUtility.HtmlDecode(BetweenTags(temp)))
                                If FileClub = "" Then FileClub = FOptions.Personal_Club.Text
                            Case "REGION"
                                FileRegion = Trim(System.Net.WebUtility.HtmlDecode(BetweenTags(temp)))
                                If FileRegion = "" Then FileRegion = FOptions.Personal_Region.Text
                            Case "/METADATA"
                                Exit Do
                        End Select
                    Loop
                Case "DATA"
                    ' Read through data
                    Do
                        temp = LineInput(1)

                        Select Case WhatXMLTag(temp)
                            Case "SOURCES"
                                ' Read through sources
                                Do
                                    temp = LineInput(1)

                                    Select Case WhatXMLTag(temp)
                                        Case "ID"
                                            Dim idValue As Double = Val(BetweenTags(temp))
                                            ' Rejects negative IDs and IDs not smaller than
                                            ' LOF(1), the file's length in bytes, which bounds how
                                            ' far Sources can grow; in a 2000-byte file, ID 5000
                                            ' is rejected. A non-numeric ID gives Val 0 and is
                                            ' accepted.
                                            If idValue < 0 OrElse idValue >= LOF(1) Then
                                                MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Error")
                                                FileClose(1)
                                                Exit Sub
                                            End If
                                            ' Stored IDs are zero-based and column 0 is unused, so
                                            ' ID 0 goes to column 1.
                                            AuthNum = CInt(idValue) + 1
                                            ' ReDim Preserve can resize only the last dimension,
                                            ' which is why sources are columns; the array grows
                                            ' only when the new column is beyond the end.
                                            If AuthNum > UBound(Sources, 2) Then ReDim Preserve Sources(UBound(Sources), AuthNum)

                                        Case "SOURCE_TYPE"
                                            Select Case BetweenTags(temp)
                                                ' Row 3 holds the source type, "2" for structured
                                                ' and "1" for plain text; any other value leaves the
                                                ' row unchanged.
                                                Case "FIELDS"
                                                    'Structured.
                                                    Sources(3, AuthNum) = "2"
                                                Case "PLAINTEXT"
                                                    Sources(3, AuthNum) = "1"
                                            End Select


                                        Case "SOURCE_PLAINTEXT"
                                            Sources(8, AuthNum) = ParseESEv_In(BetweenTags(temp))

                                        Case "SOURCE_NAME"
                                            ' Read author name.  Add to the authors list.
                                            tname = BetweenTags(temp)
                                            ' The item is the decoded name, 128 spaces, then the
                                            ' column number; Trim removes the leading space Str
                                            ' gives positive numbers. Source 3 named "Smith" gives
                                            ' "Smith", 128 spaces, "3".
                                            FForm1.ComboBox1.Items.Add(System.Net.WebUtility.HtmlDecode(tname) & Space(128) & Trim(Str(AuthNum)))

                                            ' A "+++" prefix marks an author: the text up to the
                                            ' first "*" is the name (row 1) and the rest, minus
                                            ' its last four characters, is row 2. For
                                            ' "+++Ann*Editorxxxx" the star is at 7, giving "Ann"
                                            ' and "Editor"; with no star, the appended "*" makes
                                            ' the whole remainder the name and row 2 empty.
                                            If Mid(tname, 1, 3) = "+++" Then
                                                ReDim Preserve Authors(UBound(Authors), UBound(Authors, 2) + 1)
                                                Authors(1, UBound(Authors, 2)) = Mid(tname, 4, InStr(tname & "*", "*") - 4)
                                                Authors(2, UBound(Authors, 2)) = Mid(tname, InStr(tname & "*", "*") + 1)
                                                ' Math.Max keeps the length at zero when the text
                                                ' after the star is shorter than four characters.
                                                Authors(2, UBound(Authors, 2)) = Mid(Authors(2, UBound(Authors, 2)), 1, Math.Max(Len(Authors(2, UBound(Authors, 2))) - 4, 0))
                                                ' The author item is the name, 64 spaces, then Str
                                                ' of the Authors column, which includes a leading
                                                ' space.
                                                FForm2.CheckedListBox1.Items.Add(Authors(1, UBound(Authors, 2)) & Space(64) & Str(UBound(Authors, 2)))
                                                ' Row 9 links the source to its author column,
                                                ' followed by Chr(1); it is assigned, not appended,
                                                ' so only the last author added for a source stays
                                                ' linked.
                                                Sources(9, AuthNum) = Str(UBound(Authors, 2)) + Chr(1)
                                            End If

                                        Case "SOURCE_URL"
                                            Sources(1, AuthNum) = ParseESEv_In(BetweenTags(temp))

                                        Case "SOURCE_TITLE"
                                            Sources(2, AuthNum) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))

                                        Case "SOURCE_SUBTITLE"
                                            tsubtitle = BetweenTags(temp)
                                            If tsubtitle <> "" Then
                                                ' The subtitle is appended without HTML decoding; a
                                                ' SOURCE_TITLE read after this line would replace
                                                ' the joined text.
                                                Sources(2, AuthNum) &= ": " & tsubtitle
                                            End If

                                        Case "SOURCE_DATE"
                                            Sources(4, AuthNum) = ParseESDate_In(BetweenTags(temp))

                                        Case "SOURCE_PUBLICATION"
                                            Sources(6, AuthNum) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))

                                        Case "SOURCE_ID"
                                            Sources(7, AuthNum) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))

                                        Case "SOURCE_CREDENTIALS"
                                            temp2 = ParseESEv_In(BetweenTags(temp))
                                            If Trim(temp2) <> "" Then
                                                ' Credentials create an author with only row 1 set;
                                                ' blank or whitespace-only credentials add nothing.
                                                ReDim Preserve Authors(UBound(Authors), UBound(Authors, 2) + 1)
                                                Authors(1, UBound(Authors, 2)) = temp2
                                                FForm2.CheckedListBox1.Items.Add(temp2 & Space(64) & Str(UBound(Authors, 2)))
                                                Sources(9, AuthNum) = Str(UBound(Authors, 2)) + Chr(1)
                                            End If

                                        Case "/SOURCES"
                                            ' This runs at the closing tag so that SOURCE_TYPE and
                                            ' SOURCE_PLAINTEXT have both been read, whatever their
                                            ' order. A plain-text source is then listed by its
                                            ' text, or as "(no source)" when it has none.
                                            If Sources(3, AuthNum) = "1" Then
                                                ' Only plain-text sources get this second entry,
                                                ' named by CreateSourceName for their column.
                                                FForm1.ComboBox1.Items.Add(FForm2.CreateSourceName(AuthNum))
                                            End If
                                            Exit Do

                                    End Select
                                Loop
                            Case "EVIDENCES"
                                ' Called at the start of each EVIDENCES block, before any of its
                                ' fields are filled.
                                ClearEvidenceBackCode()
                                ' Read through evidences
                                Do
                                    temp = LineInput(1)

                                    Select Case WhatXMLTag(temp)
                                        Case "SOURCE_ID"
                                            ' The evidence's source ID gets the same one-based
                                            ' shift as the Sources column, so ID 0 is stored as
                                            ' "1".
                                            EvidenceBackCode(0) = Trim(Str(Val(BetweenTags(temp)) + 1))
                                        Case "TAG"
                                            EvidenceBackCode(1) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))
                                        Case "EVIDENCE"
                                            EvidenceBackCode(2) = ParseESEv_In(BetweenTags(temp))
                                        Case "CATEGORY"
                                            EvidenceBackCode(3) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))
                                        Case "IMPACT"
                                            EvidenceBackCode(6) = System.Net.WebUtility.HtmlDecode(BetweenTags(temp))
                                            ' "And" does not short-circuit, so IsImpactPresent is
                                            ' called even for a blank impact; the impact is added
                                            ' only when both tests are True.
                                            If Trim(EvidenceBackCode(6)) <> "" And IsImpactPresent(Trim(EvidenceBackCode(6))) Then
                                                FForm1.ComboBox2.Items.Add(EvidenceBackCode(6))
                                            End If
                                        Case "/EVIDENCES"
                                            Exit Do

                                    End Select
                                Loop

                                ' One grid row is added per EVIDENCES block after its closing tag;
                                ' array slots 0, 1, 2, 3 and 6 hold the source, tag, text,
                                ' category and impact.
                                Evidence.Rows.Add(EvidenceBackCode)
                                EliminateNulls(Evidence.Rows.Count - 1)


                            Case "/DATA"
                                Exit Do
                        End Select
                    Loop

                Case "/XBRIEF"
                    Exit While
                Case Else
                    ' The unknown tag is reported and reading goes on with the next line.
                    MsgBox("Not implemented: " & WhatXMLTag(temp))

            End Select
        End While

        ' Runs only after every source block has been read.
        AddNoSource()

        ' Close the file
        FileClose(1)

        ' Place sections in the file
        InsertSections()

        ' Congratulate on a successful load
        FileModified = False
        ' A freshly loaded brief counts as unmodified and already saved, and the title shows
        ' BriefName.
        FileBeenSaved = True
        Me.Text = BriefName & " - Milavio"
        ' Clearing undo keeps edits made to the previous brief from being undone into this one.
        ClearUndoStack()

        If FOptions.EcoView.Checked And ShowFile Then
            listView1.Items.Clear()
            ' In eco view the list is rebuilt from every grid row, from 0 to the last.
            UpdateEvidenceView(0, Evidence.Rows.Count - 1)
        End If

    End Sub
End Class
