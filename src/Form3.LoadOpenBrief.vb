' Loads an Open Brief XML file, the one chosen in OpenFileDialog1, into shared program state. That
' state is the header fields, the Sources and Authors tables, the Evidence data table, and the
' lists on FForm1 and FForm2. Load_OpenBrief walks the file with one nested Do loop per element
' level. Each element comes from XMLLineInput, is sorted by WhatXMLTag, and has its content and
' attributes picked out by BetweenTags and XMLAttribute. Card, source and author fields gather in
' EvidenceBackCode, SourceBackCode and AuthorBackCode, which the Clear routines empty before each
' element. At each closing tag, DoesSourceExist or DoesAuthorExist reuses a matching record, the
' Add…FromBackcode functions append a new one, and every card, text block or heading becomes one
' Evidence row.
Option Strict Off
Option Explicit On

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "Open Brief Functions"
    ''' <summary>
    ''' ShowFile only decides whether the list view is rebuilt at the end when EcoView is checked.
    ''' XMLLineInput throws once the file is at its end, so every nested loop relies on its closing
    ''' tag being present.
    ''' </summary>
    Sub Load_OpenBrief(Optional ByVal ShowFile As Boolean = True)
        Dim AFile As String
        Dim DateText As String
        Dim AuIndex As Integer
        Dim SoIndex As Integer

        ' Closes channel 1 first so the FileOpen below can use that number.
        FileClose(1)

        Try
            ' An open failure is reported and the load stops before any existing brief state is
            ' cleared.
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
        Catch ex As Exception
            MsgBox("Unable to load file " & OpenFileDialog1.FileName & ": " & ex.Message, MsgBoxStyle.Critical, "Milavio")
            Exit Sub
        End Try

        AFile = ""

        ' Uppercased so the root check ignores case; an XML declaration line is skipped, so the
        ' root tag may be on the first or second line.
        AFile = UCase(LineInput(1))
        If Mid(AFile, 1, 5) = "<?XML" Then AFile = UCase(LineInput(1))

        ' The root tag must be alone on its line, with no attributes or trailing spaces; otherwise
        ' the file is rejected before anything is cleared.
        If AFile <> "<BRIEF>" Then
            MsgBox("The file you selected is not a valid Open Brief file, or is corrupted.", MsgBoxStyle.Exclamation, "Error")
            FileClose(1)
            Exit Sub
        End If

        FForm1.ComboBox1.Items.Clear()
        ' The two placeholder entries lead the source list only when EcoView is off; AddNoSource
        ' later searches this same list.
        If FOptions.EcoView.Checked = False Then
            FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
            FForm1.ComboBox1.Items.Add("--- Section Header ---")
        End If

        ' Keeps the field count in the first dimension and shrinks each table to the single column
        ' 0. Records are stored as columns because ReDim Preserve can only grow the last
        ' dimension, which the Add…FromBackcode functions rely on.
        ReDim Sources(UBound(Sources, 1), 0)
        ReDim Authors(UBound(Authors, 1), 0)
        ReDim Images(0), ImagesWMF(0)

        FForm2.CheckedListBox1.Items.Clear()
        FForm1.ComboBox2.Items.Clear()
        FForm1.ComboBox2.Items.Add("(new impact)")

        Evidence.Rows.Clear()
        XDF = MKI(1) 'Reset XDF to 1

        'Read until either the file or the brief ends
        Do Until EOF(1)
            ' Each call returns one element: a block-opening tag alone, or a leaf tag with its
            ' content and closing tag in one string.
            AFile = XMLLineInput(1)
            Select Case WhatXMLTag(AFile)
                Case "TITLE"
                Case "AUTHOR" : FileAuthor = ParseOBEnc_In(BetweenTags(AFile))
                Case "CLUB" : FileClub = ParseOBEnc_In(BetweenTags(AFile))
                Case "REGION" : FileRegion = ParseOBEnc_In(BetweenTags(AFile))
                Case "COMMENTS", "COPYRIGHT" : FileInformation = ParseOBEnc_In(BetweenTags(AFile))
                ' The date is read by fixed positions: year from characters 1 to 4, month from 6
                ' to 7 and day from 9 to 10. Val turns missing digits into 0, and the result is
                ' stored as an OLE Automation date number.
                Case "MODIFYDATE" : DateText = BetweenTags(AFile) : FileModDate = DateSerial(CInt(Val(Mid$(DateText, 1, 4))), CInt(Val(Mid$(DateText, 6, 2))), CInt(Val(Mid$(DateText, 9, 2)))).ToOADate
                Case "EXPORTER"
                    Do
                        AFile = XMLLineInput(1)
                        Select Case WhatXMLTag(AFile)
                            Case "SPECIAL"
                                ' A SPECIAL block from another exporter is read through to its close
                                ' tag and skipped, so its tags set nothing.
                                If UCase(XMLAttribute(AFile, "NAME")) <> "MILAVIO" Then
                                    Do Until WhatXMLTag(AFile) = "/SPECIAL" : AFile = XMLLineInput(1) : Loop
                                    ' Continue Do resumes the EXPORTER loop, because the skip loop
                                    ' above has already ended.
                                    Continue Do
                                End If
                                ' VERSION and REVISIONS are honoured only inside this program's
                                ' own SPECIAL block.
                                Do
                                    AFile = XMLLineInput(1)
                                    Select Case WhatXMLTag(AFile)
                                        Case "VERSION" : FileVersion = CSng(Val(ParseOBEnc_In(BetweenTags(AFile))))
                                        ' Mid used as a statement overwrites XDF from position 1
                                        ' without changing its length, so only the encoded
                                        ' revision count at its start changes.
                                        Case "REVISIONS" : Mid(XDF, 1) = MKI(CInt(Val(ParseOBEnc_In(BetweenTags(AFile)))))
                                        Case "/SPECIAL" : Exit Do
                                    End Select
                                Loop
                            Case "/EXPORTER"
                                Exit Do
                        End Select
                    Loop

                Case "BODY"
                    Do
                        AFile = XMLLineInput(1)
                        Select Case WhatXMLTag(AFile)
                            Case "CARD"
                                ClearEvidenceBackCode()
                                Do
                                    AFile = XMLLineInput(1)
                                    Select Case WhatXMLTag(AFile)
                                        ' Source fields go to fixed SourceBackCode slots. Slot 3
                                        ' is a kind flag set at the close tag, and slot 9 collects
                                        ' author indexes.
                                        Case "SOURCE"
                                            ClearSourceBackCode()
                                            Do
                                                AFile = XMLLineInput(1)
                                                Select Case WhatXMLTag(AFile)
                                                    Case "CITATION" : SourceBackCode(8) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "URL" : SourceBackCode(1) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "ARTICLE" : SourceBackCode(2) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "DATE" : SourceBackCode(4) = ParseOBEnc_In(BetweenTags(AFile))
                                                    ' ACCESSED appends to the DATE slot, so both are
                                                    ' kept only when DATE comes first; a later DATE
                                                    ' overwrites the combined text. Example: DATE X then
                                                    ' ACCESSED Y gives "X, accessed Y".
                                                    Case "ACCESSED" : SourceBackCode(4) = SourceBackCode(4) & ", accessed " & ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "PUBLICATION" : SourceBackCode(6) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "TRACKING" : SourceBackCode(7) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "ORGANIZATION", "OTHER" : SourceBackCode(5) = ParseOBEnc_In(BetweenTags(AFile))
                                                    Case "AUTHOR"
                                                        ClearAuthorBackCode()
                                                        Do
                                                            AFile = XMLLineInput(1)
                                                            Select Case WhatXMLTag(AFile)
                                                                Case "NAME" : AuthorBackCode(1) = ParseOBEnc_In(BetweenTags(AFile))
                                                                Case "CREDENTIALS" : AuthorBackCode(2) = ParseOBEnc_In(BetweenTags(AFile))
                                                                Case "CREDURL" : AuthorBackCode(3) = ParseOBEnc_In(BetweenTags(AFile))
                                                                Case "/AUTHOR"
                                                                    ' Reuses a stored author whose fields all match,
                                                                    ' otherwise appends a new one. Str$ adds a leading
                                                                    ' space, so authors at columns 3 and 5 leave " 3",
                                                                    ' Chr(1), " 5", Chr(1) in slot 9.
                                                                    AuIndex = DoesAuthorExist()
                                                                    If AuIndex = 0 Then
                                                                        SourceBackCode(9) = SourceBackCode(9) & Str$(AddAuthorFromBackcode) & Chr(1)
                                                                    Else
                                                                        SourceBackCode(9) = SourceBackCode(9) & Str$(AuIndex) & Chr(1)
                                                                    End If
                                                                    Exit Do
                                                            End Select
                                                        Loop

                                                    Case "/SOURCE"
                                                        ' The citation and the author list do not count
                                                        ' here. A source with only those gets kind "1", and
                                                        ' any other filled field gives "2". The flag is set
                                                        ' before the duplicate search, so it takes part in
                                                        ' the match.
                                                        If SourceBackCode(1) = "" And SourceBackCode(2) = "" And SourceBackCode(4) = "" And SourceBackCode(5) = "" And SourceBackCode(6) = "" And SourceBackCode(7) = "" Then
                                                            SourceBackCode(3) = "1"
                                                        Else
                                                            SourceBackCode(3) = "2"
                                                        End If
                                                        ' Column 0 of the card row holds the source column
                                                        ' as Str$ text with its leading space, such as " 4".
                                                        SoIndex = DoesSourceExist()
                                                        If SoIndex = 0 Then
                                                            EvidenceBackCode(0) = Str$(AddSourceFromBackcode)
                                                        Else
                                                            EvidenceBackCode(0) = Str$(SoIndex)
                                                        End If
                                                        Exit Do
                                                End Select
                                            Loop
                                        Case "TAGLINE" : EvidenceBackCode(1) = ParseOBEnc_In(BetweenTags(AFile))
                                        ' The quote keeps any inline markup that BetweenTags
                                        ' copied; paragraph tags are removed and emphasis is
                                        ' rewritten as underline.
                                        Case "QUOTE"
                                            EvidenceBackCode(2) = ParseOBEnc_In(BetweenTags(AFile))
                                            EvidenceBackCode(2) = Replace$(EvidenceBackCode(2), "<p>", "")
                                            EvidenceBackCode(2) = Replace$(EvidenceBackCode(2), "</p>", "")
                                            EvidenceBackCode(2) = Replace(EvidenceBackCode(2), "<em>", "<u>")
                                            EvidenceBackCode(2) = Replace(EvidenceBackCode(2), "</em>", "</u>")
                                        Case "CATEGORY" : EvidenceBackCode(3) = ParseOBEnc_In(BetweenTags(AFile))
                                        Case "QUALITY" : EvidenceBackCode(4) = ParseOBEnc_In(BetweenTags(AFile))
                                        Case "PAGE" : EvidenceBackCode(5) = ParseOBEnc_In(BetweenTags(AFile))
                                        Case "IMPACT"
                                            EvidenceBackCode(6) = ParseOBEnc_In(BetweenTags(AFile))
                                            ' Only a non-blank impact for which IsImpactPresent
                                            ' returns True is added to ComboBox2, and it is added
                                            ' untrimmed.
                                            If Trim(EvidenceBackCode(6)) <> "" And IsImpactPresent(Trim(EvidenceBackCode(6))) Then FForm1.ComboBox2.Items.Add(EvidenceBackCode(6))

                                        Case "SUMMARY" : EvidenceBackCode(7) = ParseOBEnc_In(BetweenTags(AFile))
                                        Case "/CARD"
                                            Exit Do
                                    End Select
                                Loop
                                ' One row per card; the array's slots fill the row's columns in
                                ' order, and EliminateNulls then blanks any DBNull cells.
                                Evidence.Rows.Add(EvidenceBackCode)
                                EliminateNulls(Evidence.Rows.Count - 1)

                            Case "TEXT"
                                ClearEvidenceBackCode()
                                ' "TEXT" in column 0 marks a raw block in place of a source index;
                                ' its body goes in column 2, where a card keeps its quote.
                                EvidenceBackCode(0) = "TEXT"
                                EvidenceBackCode(2) = ParseOBEnc_In(BetweenTags(AFile))
                                Evidence.Rows.Add(EvidenceBackCode)
                                EliminateNulls(Evidence.Rows.Count - 1)

                            Case "HEADING"
                                ClearEvidenceBackCode()
                                EvidenceBackCode(0) = "HEAD"
                                EvidenceBackCode(2) = ParseOBEnc_In(BetweenTags(AFile))
                                ' Level 1 gets no prefix and level 2 gets "-> ". Level 3, any
                                ' other value, or a missing LEVEL (XMLAttribute returns empty)
                                ' gets "--> ". Example: a heading "Plan" at level 2 is stored as
                                ' "-> Plan".
                                Select Case UCase(XMLAttribute(AFile, "LEVEL"))
                                    Case "1"
                                    Case "2" : EvidenceBackCode(2) = "-> " & EvidenceBackCode(2)
                                    Case "3" : EvidenceBackCode(2) = "--> " & EvidenceBackCode(2)
                                    Case Else : EvidenceBackCode(2) = "--> " & EvidenceBackCode(2)
                                End Select
                                Evidence.Rows.Add(EvidenceBackCode)
                                EliminateNulls(Evidence.Rows.Count - 1)
                            Case "/BODY"
                                Exit Do
                        End Select
                    Loop
                ' The closing root tag ends the read even if more lines follow; otherwise the loop
                ' stops at end of file.
                Case "/BRIEF"
                    Exit Do
            End Select
        Loop

        ' Runs after all sources are loaded, so the placeholder source takes the next free column.
        AddNoSource()

        FileClose(1)

        ' The freshly loaded brief counts as saved and unmodified, and the undo stack is cleared.
        FileModified = False
        FileBeenSaved = True
        Me.Text = BriefName & " - Milavio"
        ClearUndoStack()

        ' With ShowFile False the Evidence table is filled but the list view is left as it was.
        If FOptions.EcoView.Checked And ShowFile Then
            Me.listView1.Items.Clear()
            UpdateEvidenceView(0, Evidence.Rows.Count - 1)
        End If


    End Sub
    ''' <summary>
    ''' Adds the "(no source)" entry at most once; if an item in ComboBox1 already begins with that
    ''' text, nothing changes. Otherwise a new Sources column with kind "1" is added, and the item
    ''' ends in its index after 128 spaces, trimmed of Str$'s space. Example: columns 0 to 4 give
    ''' column 5 and an item ending in "5".
    ''' </summary>
    Sub AddNoSource()
        Dim NoSourceAdded, i As Integer
        NoSourceAdded = 0
        For i = 0 To FForm1.ComboBox1.Items.Count - 1
            If Mid$(CStr(FForm1.ComboBox1.Items(i)), 1, 11) = "(no source)" Then NoSourceAdded = 1 : Exit For
        Next i
        If NoSourceAdded = 0 Then
            ReDim Preserve Sources(UBound(Sources, 1), UBound(Sources, 2) + 1)
            Sources(3, UBound(Sources, 2)) = "1"
            FForm1.ComboBox1.Items.Add("(no source)" & Space(128) & Trim$(Str$(UBound(Sources, 2))))
        End If
    End Sub
    ''' <summary>
    ''' Replaces DBNull with an empty string in each of the first eight columns of row EvID, so
    ''' later string reads of those cells get text; other columns are untouched.
    ''' </summary>
    Public Sub EliminateNulls(ByVal EvID As Integer)
        If Evidence.Rows.Item(EvID).Item(0) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(0) = ""
        If Evidence.Rows.Item(EvID).Item(1) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(1) = ""
        If Evidence.Rows.Item(EvID).Item(2) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(2) = ""
        If Evidence.Rows.Item(EvID).Item(3) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(3) = ""
        If Evidence.Rows.Item(EvID).Item(4) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(4) = ""
        If Evidence.Rows.Item(EvID).Item(5) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(5) = ""
        If Evidence.Rows.Item(EvID).Item(6) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(6) = ""
        If Evidence.Rows.Item(EvID).Item(7) Is DBNull.Value Then Evidence.Rows.Item(EvID).Item(7) = ""
    End Sub
    ''' <summary>
    ''' Appends SourceBackCode from slot 1 up as a new Sources column and returns its index; slot 0
    ''' is not copied. The column is filled before FForm2.CreateSourceName is called with its index.
    ''' </summary>
    Function AddSourceFromBackcode() As Integer
        Dim i As Integer
        ReDim Preserve Sources(UBound(Sources, 1), UBound(Sources, 2) + 1)
        For i = 1 To UBound(SourceBackCode)
            Sources(i, UBound(Sources, 2)) = SourceBackCode(i)
        Next i
        FForm1.ComboBox1.Items.Add(FForm2.CreateSourceName(UBound(Sources, 2)))
        AddSourceFromBackcode = UBound(Sources, 2)
    End Function
    ''' <summary>
    ''' Same pattern for authors. The list item is the name, then 64 spaces, then Str$ of the new
    ''' index with its leading space.
    ''' </summary>
    Function AddAuthorFromBackcode() As Integer
        Dim i As Integer
        ReDim Preserve Authors(UBound(Authors, 1), UBound(Authors, 2) + 1)
        For i = 1 To UBound(AuthorBackCode)
            Authors(i, UBound(Authors, 2)) = AuthorBackCode(i)
        Next i
        FForm2.CheckedListBox1.Items.Add(Authors(1, UBound(Authors, 2)) & Space(64) & Str$(UBound(Authors, 2)))
        AddAuthorFromBackcode = UBound(Authors, 2)
    End Function
    ''' <summary>
    ''' Compares each column, starting at column 0, field by field from 1 against SourceBackCode.
    ''' The scan does not stop at a match, so the highest matching column is returned; 0 is returned
    ''' when none matches.
    ''' </summary>
    Function DoesSourceExist() As Integer
        Dim j, i As Integer
        DoesSourceExist = 0
        j = 0
        For j = 0 To UBound(Sources, 2)
            i = 0
            For i = 1 To UBound(Sources, 1)
                ' One differing field skips to the next column without recording this one.
                If Sources(i, j) <> SourceBackCode(i) Then GoTo NextCandidate
            Next i
            DoesSourceExist = j
NextCandidate:
        Next j
    End Function
    ''' <summary>
    ''' Same rules as DoesSourceExist, applied to Authors and AuthorBackCode: a full field match is
    ''' needed, the last match wins, and 0 means none.
    ''' </summary>
    Function DoesAuthorExist() As Integer
        Dim j, i As Integer
        DoesAuthorExist = 0
        j = 0
        For j = 0 To UBound(Authors, 2)
            i = 0
            For i = 1 To UBound(Authors, 1)
                If Authors(i, j) <> AuthorBackCode(i) Then GoTo NextCandidate
            Next i
            DoesAuthorExist = j
NextCandidate:
        Next j
    End Function
    ''' <summary>
    ''' Blanks every slot, slot 0 included, so no source index or field carries over from the
    ''' previous card.
    ''' </summary>
    Sub ClearEvidenceBackCode()
        Dim i As Integer
        For i = 0 To UBound(EvidenceBackCode)
            EvidenceBackCode(i) = ""
        Next i
    End Sub
    ''' <summary>
    ''' Blanks every slot, so slot 9's author list starts empty for each source.
    ''' </summary>
    Sub ClearSourceBackCode()
        Dim i As Integer
        For i = 0 To UBound(SourceBackCode)
            SourceBackCode(i) = ""
        Next i
    End Sub
    Sub ClearAuthorBackCode()
        Dim i As Integer
        For i = 0 To UBound(AuthorBackCode)
            AuthorBackCode(i) = ""
        Next i
    End Sub

    ''' <summary>
    ''' Collects lines until the current element is complete and returns them joined. A container
    ''' tag named in TagNameSTR, or its closing tag, returns after its own line and leaves the
    ''' children to later calls. Any other element keeps reading until its closing tag appears,
    ''' compared in uppercase.
    ''' </summary>
    Function XMLLineInput(ByVal FileNum As Integer) As String
        'Inputs a line from the file and keeps going until the next tag is found
        Dim TagNameSTR As String = "!BRIEF !BODY !CARD !SOURCE !METADATA !AUTHOR !EXPORTER !SPECIAL "
        Dim LineIn As String, AllIn As String = "", CurTag As String = ""
        LineIn = ""
        ' Past the end there is no next tag; like LineInput, this then throws.
        If EOF(FileNum) Then Throw New IO.EndOfStreamException()
        Do Until EOF(FileNum)
            LineIn = LTrim(LineInput(FileNum))

            AllIn = AllIn & LineIn
            'Test to see if we are at a tag
            If Mid$(LineIn, 1, 1) = "<" And Microsoft.VisualBasic.Right(LineIn, 1) = ">" And InStr(2, LineIn, "<") = 0 Then
                'We are at a tag
            Else
                AllIn = AllIn & " "
            End If
            ' The tag is fixed from the first line that has one. Blank lines before it leave
            ' CurTag empty, which matches no container name, so reading continues.
            If CurTag = "" Then
                CurTag = WhatXMLTag(AllIn)
                If Mid$(CurTag, 1, 1) = "/" Then CurTag = Mid$(CurTag, 2) 'if tag is </x>, get x so we know when to stop
            End If
            If InStr(TagNameSTR, "!" & CurTag & " ") > 0 Or InStr(UCase(AllIn), "</" & CurTag & ">") > 0 Then
                Exit Do
            End If
        Loop

        XMLLineInput = AllIn
    End Function
    ''' <summary>
    ''' Takes the characters after the first "&lt;" up to a space or "&gt;". Attributes are dropped,
    ''' text before the tag is ignored, and a closing tag keeps its slash, which is how callers
    ''' recognise "/CARD" and the like.
    ''' </summary>
    Function WhatXMLTag(ByVal StringIn As String) As String
        'Returns the tag of the string. If no tag is found, returns a blank string
        'The Tag's name is returned in uppercase
        Dim j As Integer
        Dim InTag As Boolean = False

        WhatXMLTag = ""
        StringIn = LTrim(StringIn)
        For j = 1 To Len(StringIn)
            'Is the string a tag?
            If InTag Then
                If InStr(" >", Mid$(StringIn, j, 1)) > 0 Then InTag = False : Exit For
                WhatXMLTag = WhatXMLTag & Mid$(StringIn, j, 1)
            End If
            If Mid$(StringIn, j, 1) = "<" Then
                InTag = True
            End If

        Next j
        WhatXMLTag = UCase(WhatXMLTag)
    End Function
    ''' <summary>
    ''' Collects the opening tag's text from its first space up to "&gt;", and returns empty when
    ''' "&gt;" comes before any space. The name must follow a space and be followed directly by "="
    ''' and a double quote. Its case is ignored, but the value keeps its own case.
    ''' </summary>
    Function XMLAttribute(ByVal StringIn As String, ByVal Attribute As String) As String
        'Returns the value of the attribute
        'Also note that this is for OPEN BRIEF, so if we find >, we know there are no more attributes.
        Dim j As Integer
        Dim k As Integer
        Dim AttVal As String
        Dim InTag As Boolean = False

        XMLAttribute = ""
        StringIn = LTrim(StringIn)
        For j = 1 To Len(StringIn)
            ' InTag here means the scan is past the tag name.
            If Mid$(StringIn, j, 1) = " " Then InTag = True
            'Is the string a tag?
            If InTag Then
                If Mid$(StringIn, j, 1) = ">" Then Exit For
                XMLAttribute = XMLAttribute & Mid$(StringIn, j, 1)
            Else
                If Mid$(StringIn, j, 1) = ">" Then Exit Function
            End If
        Next j
        ' Example: the collected text ' LEVEL="2"' matches at 1 and its first quote is at 8, so
        ' the value runs from 9 up to the next quote, giving "2".
        k = InStr(UCase(XMLAttribute), " " & UCase(Attribute) & "=""")
        If k = 0 Then XMLAttribute = "" : Exit Function

        AttVal = Mid$(XMLAttribute, InStr(k, XMLAttribute, """") + 1)
        AttVal = Mid$(AttVal, 1, InStr(AttVal, """") - 1)

        XMLAttribute = AttVal
    End Function
    ''' <summary>
    ''' Copies everything after the first "&gt;" up to the closing tag of the first tag found,
    ''' matched without regard to case; inner markup is copied as it stands. With no closing tag,
    ''' the rest of the string is returned, including any trailing space XMLLineInput added.
    ''' </summary>
    Function BetweenTags(ByVal StringIn As String) As String
        'Returns the inner HTML of the tag
        Dim j As Integer
        Dim OutString As String = "", InTag As Boolean = False
        Dim CurTag As String

        StringIn = LTrim(StringIn)
        CurTag = WhatXMLTag(StringIn)
        For j = 1 To Len(StringIn)
            'Is the string a tag?
            If InTag Then
                If Mid$(UCase(StringIn), j, Len(CurTag) + 3) = "</" & CurTag & ">" Then Exit For
                OutString = OutString & Mid$(StringIn, j, 1)
            End If
            ' Set after the copy step so the ">" itself is not copied.
            If Mid$(StringIn, j, 1) = ">" Then InTag = True
        Next j
        BetweenTags = OutString
    End Function
#End Region
End Class
