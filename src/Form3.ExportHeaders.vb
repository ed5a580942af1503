' Expands export templates into the form's shared OutString field, which every Sub here appends to
' or trims in place and which callers must reset and read themselves. Export_MunchHeaders and
' Export_MunchTextBlock scan a template character by character. They copy plain text, replace
' [NAME] placeholders with file data, and treat each {…} group as a unit that Export_RemoveNull
' erases when a placeholder inside it came out empty. The author helpers split Chr(1)-terminated
' index lists, push placeholder names such as "et al." to the end through Export_MoveOthersToEnd,
' and join the rest with commas and a final "and" or "&". Export_EmphasisFormatting swaps
' Chr(27)/Chr(28) "FU" markers for configured style text.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region " Exporter  code"

    ''' <summary>
    ''' Walks StyleStringTmp once. Outside brackets, characters other than "{" and "}" are copied to
    ''' OutString. Inside brackets, text is gathered up to "]" and matched case-insensitively. A
    ''' name that matches no Case writes nothing, and a "[" with no closing "]" swallows the rest of
    ''' the template.
    ''' </summary>
    Public Sub Export_MunchHeaders(ByVal StyleStringTmp As String)
        Dim Style As Boolean
        Dim BracketOn As Integer
        Dim BracketText As String
        Dim CurrentBracketsLoop As Integer
        Dim BracketCount As Integer
        Dim a As Integer
        Dim SkipAfterParagraph As Boolean
        Dim ParagraphOn As Boolean
        Dim BracketTmp As Integer
        Style = True
        BracketOn = 0
        BracketText = ""
        BracketCount = 0
        SkipAfterParagraph = False
        ParagraphOn = False

        ' Example: "{By [AUTHOR]}" with FileAuthor empty appends "By " and counts 3. AUTHOR sets
        ' SkipAfterParagraph, and the "}" then removes those 3 characters, so the whole group
        ' vanishes.
        For a = 1 To Len(StyleStringTmp)
            If BracketOn = 0 Then
                If Mid(StyleStringTmp, a, 1) = "[" Then
                    'Found one
                    BracketText = ""
                    ' The "[" itself is never stored, so BracketText ends up as "NAME]", and that
                    ' is why every Case label below ends in "]".
                    BracketOn = 1
                Else
                    'Not a bracket, encode the character into the flat string
                    If InStr("{}", Mid(StyleStringTmp, a, 1)) Then 'Check if it's a bracket or brace.
                        'It's a brace, not a bracket - handle carefully (for nulls).
                        If Mid(StyleStringTmp, a, 1) = "{" Then
                            'Found open brace - start possible null character match.
                            BracketCount = 0
                            ' Resetting the count and the skip flag here means a second "{" before
                            ' a "}" starts the group afresh; text emitted before it stays even if
                            ' a later field is empty.
                            ParagraphOn = True
                            SkipAfterParagraph = False
                        Else
                            'Found close brace - checkpoint if next part is a [paragraph].
                            ParagraphOn = False
                            ' Only characters counted since the last "{" are removed, so text
                            ' written before the group survives.
                            If SkipAfterParagraph = True Then
                                Export_RemoveNull(BracketCount)
                            End If
                        End If
                    Else
                        'It's just a normal character, not a brace or a bracket - add to output.
                        OutString = OutString & Mid(StyleStringTmp, a, 1)
                        ' Only characters written while a group is open are counted, because only
                        ' they may be taken back at the "}".
                        If ParagraphOn = True Then BracketCount = BracketCount + 1
                    End If
                End If
            Else
                ' Dealing with anything that's inside a bracket.
                BracketText = BracketText & Mid(StyleStringTmp, a, 1)
                ' BracketText already includes this "]", which is why the Case labels below end
                ' with it.
                If Mid(StyleStringTmp, a, 1) = "]" Then
                    ' Dealing with text leading up to, and just past, a close bracket.
                    BracketOn = 0
                    Select Case UCase(BracketText)
                        Case "BRIEFNAME]"
                            ' The skip flag is raised only inside a {} group; outside one, an
                            ' empty field just adds nothing.
                            If BriefName = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & BriefName
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(BriefName)
                        Case "UBRIEFNAME]"
                            If BriefName = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & UCase(BriefName)
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(BriefName)

                        Case "AUTHOR]"
                            If FileAuthor = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & FileAuthor
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(FileAuthor)

                        Case "CLUB]"
                            If FileClub = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & FileClub
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(FileClub)

                        Case "REGION]"
                            If FileRegion = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & FileRegion
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(FileRegion)

                        Case "ABOUT]"
                            Dim ReparsedOutString As String
                            ' FileInformation passes innermost-first through
                            ' BreakFormattingCleanup, ConvertBreaks, CleanBreaks, ReparseStyleData
                            ' and RemoveBracketParse before it is inserted and counted.
                            ReparsedOutString = RemoveBracketParse(FForm6.ReparseStyleData(CleanBreaks(ConvertBreaks(FForm1.BreakFormattingCleanup(FileInformation)))))
                            If ReparsedOutString = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & ReparsedOutString
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(ReparsedOutString)
                        Case "MODIFYDATE]"
                            ' FileModDate is held as an OLE Automation date number and is
                            ' formatted with DateStyle; the same conversion is repeated for the
                            ' test, the text and the count.
                            If Format(System.DateTime.FromOADate(FileModDate), DateStyle) = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & Format(System.DateTime.FromOADate(FileModDate), DateStyle)
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(Format(System.DateTime.FromOADate(FileModDate), DateStyle))
                        Case "CONTENTS]"
                            ' The length is taken before the "MI" opener, so the passage count
                            ' below covers the opener too, as it does the closer.
                            BracketTmp = Len(OutString)
                            OutString = OutString & Chr(27) & "MI"
                            Dim tmpCitNum As Integer = 1
                            Dim tmpSectionLevel1 As Integer = 0
                            Dim tmpSectionLevel2 As Integer = 0
                            Dim tmpSectionLevel3 As Integer = 0
                            Dim tmpCardLevel1 As Integer = 1
                            Dim tmpCardLevel2 As Integer = 1
                            Dim tmpEntryText As String = ""
                            ' Builds a table of contents from Evidence. Column 0 says "TEXT"
                            ' (skipped), "HEAD" (section) or anything else (card). Sections read
                            ' their title from column 2 and cards from column 1, and tmpCitNum
                            ' advances only for rows that produce an entry.
                            For CurrentBracketsLoop = 0 To Evidence.Rows.Count - 1
                                If Evidence.Rows(CurrentBracketsLoop)(0) <> "TEXT" Then
                                    'Here, we have either a Section, or a Contents Card.
                                    If Evidence.Rows(CurrentBracketsLoop)(0) <> "HEAD" Then
                                        'Dealing with a Contents Card.
                                        If tmpSectionLevel1 <> 0 And tmpSectionLevel2 = 0 Then OutString = OutString & Chr(27) & "P" & Chr(31)
                                        If tmpSectionLevel1 <> 0 And tmpSectionLevel2 <> 0 And tmpSectionLevel3 = 0 Then OutString = OutString & Chr(27) & "P" & Chr(33)
                                        If tmpSectionLevel1 <> 0 And tmpSectionLevel2 <> 0 And tmpSectionLevel3 <> 0 Then OutString = OutString & Chr(27) & "P" & Chr(35)
                                        If StyleString_TOCCards <> "(none)" Then
                                            ' The style name is preceded by a code of its length
                                            ' plus 29; for example, a style named "Bold" gives
                                            ' Chr(33).
                                            OutString = OutString & Chr(27) & "ST" & Chr(Len(StyleString_TOCCards) + 29) & StyleString_TOCCards
                                        End If
                                        If tmpSectionLevel1 <> 0 And StyleString_TOCNumbering = "Full numbering" Then
                                            OutString = OutString & Trim(Str(tmpSectionLevel1)) & "."
                                            If tmpSectionLevel2 <> 0 Then OutString = OutString & Trim(Str(tmpSectionLevel2)) & "."
                                            If tmpSectionLevel3 <> 0 Then OutString = OutString & Trim(Str(tmpSectionLevel3)) & "."
                                        End If
                                        ' tmpCardLevel1 restarts at 1 in each section, while
                                        ' tmpCardLevel2 never resets, which gives the "continuous"
                                        ' numbering mode its count across sections.
                                        If tmpSectionLevel1 <> 0 And (StyleString_TOCNumbering = "Full numbering" Or StyleString_TOCNumbering = "Cards only (numbers, in sections)") Then OutString = OutString & Trim(Str(tmpCardLevel1)) & ". "
                                        If tmpSectionLevel1 <> 0 And StyleString_TOCNumbering = "Cards only (continuous)" Then OutString = OutString & Trim(Str(tmpCardLevel2)) & ". "
                                        If tmpSectionLevel1 <> 0 And StyleString_TOCNumbering = "Cards only (letters, in sections)" Then OutString = OutString & Letter(tmpCardLevel1) & ". "
                                        tmpCardLevel1 = tmpCardLevel1 + 1
                                        tmpCardLevel2 = tmpCardLevel2 + 1
                                        tmpEntryText = Evidence.Rows(CurrentBracketsLoop)(1)
                                    Else
                                        'Dealing with a Section of the ToC.
                                        OutString = OutString & Chr(27) & "MA"
                                        tmpCardLevel1 = 1
                                        ' Section depth comes from a title prefix: "-> " marks
                                        ' level 2 and "--> " marks level 3, and the prefix is cut
                                        ' off the entry text. A level-2 section resets level 3,
                                        ' and a level-1 section resets both.
                                        If Mid(Evidence.Rows(CurrentBracketsLoop)(2), 1, 3) = "-> " Then
                                            'Sub-section level 2
                                            OutString = OutString & Chr(27) & "P" & Chr(31)
                                            tmpSectionLevel2 = tmpSectionLevel2 + 1
                                            tmpSectionLevel3 = 0
                                            If StyleString_TOCSections2 <> "(none)" Then
                                                OutString = OutString & Chr(27) & "ST" & Chr(Len(StyleString_TOCSections2) + 29) & StyleString_TOCSections2
                                            End If
                                            tmpEntryText = Mid(Evidence.Rows(CurrentBracketsLoop)(2), 4)
                                            If StyleString_TOCNumbering = "Full numbering" Or StyleString_TOCNumbering = "Sections only (numbers)" Then OutString = OutString & Trim(Str(tmpSectionLevel1)) & "." & Trim(Str(tmpSectionLevel2)) & ". "
                                            If StyleString_TOCNumbering = "Sections only (letters)" Then OutString = OutString & Letter(tmpSectionLevel1) & "." & Letter(tmpSectionLevel2) & ". "
                                        Else
                                            If Mid(Evidence.Rows(CurrentBracketsLoop)(2), 1, 4) = "--> " Then
                                                'Sub-section level 3
                                                OutString = OutString & Chr(27) & "P" & Chr(33)
                                                tmpSectionLevel3 = tmpSectionLevel3 + 1
                                                If StyleString_TOCSections3 <> "(none)" Then
                                                    OutString = OutString & Chr(27) & "ST" & Chr(Len(StyleString_TOCSections3) + 29) & StyleString_TOCSections3
                                                End If
                                                tmpEntryText = Mid(Evidence.Rows(CurrentBracketsLoop)(2), 5)
                                                If StyleString_TOCNumbering = "Full numbering" Or StyleString_TOCNumbering = "Sections only (numbers)" Then OutString = OutString & Trim(Str(tmpSectionLevel1)) & "." & Trim(Str(tmpSectionLevel2)) & "." & Trim(Str(tmpSectionLevel3)) & ". "
                                                If StyleString_TOCNumbering = "Sections only (letters)" Then OutString = OutString & Letter(tmpSectionLevel1) & "." & Letter(tmpSectionLevel2) & "." & Letter(tmpSectionLevel3) & ". "
                                            Else
                                                'Ordinary section level 1
                                                OutString = OutString & Chr(27) & "P" & Chr(29)
                                                ' For example, with Full numbering, sections "A",
                                                ' "-> B" and "--> C" are numbered "1. ", "1.1. " and
                                                ' "1.1.1. ".
                                                tmpSectionLevel1 = tmpSectionLevel1 + 1
                                                tmpSectionLevel2 = 0
                                                tmpSectionLevel3 = 0
                                                If StyleString_TOCSections <> "(none)" Then
                                                    OutString = OutString & Chr(27) & "ST" & Chr(Len(StyleString_TOCSections) + 29) & StyleString_TOCSections
                                                End If
                                                tmpEntryText = Evidence.Rows(CurrentBracketsLoop)(2)
                                                If StyleString_TOCNumbering = "Full numbering" Or StyleString_TOCNumbering = "Sections only (numbers)" Then OutString = OutString & Trim(Str(tmpSectionLevel1)) & ". "
                                                If StyleString_TOCNumbering = "Sections only (letters)" Then OutString = OutString & Letter(tmpSectionLevel1) & ". "
                                            End If
                                        End If
                                    End If

                                    'if output length > 200, truncate it.
                                    If Len(tmpEntryText) > 200 Then tmpEntryText = Mid(tmpEntryText, 1, 200)

                                    ' Entry text is capped at 200 characters before this point.
                                    ' The length code counts the citation digits, the text and 30
                                    ' but not the "="; for example, citation 12 with text "Intro"
                                    ' gives Chr(37) followed by "12=Intro".
                                    If FOptions.ToC_Dynamic.Checked = True Then
                                        OutString = OutString & Chr(27) & "IR" & Chr(Len(Trim(Str(tmpCitNum))) + Len(tmpEntryText) + 30) & Trim(Str(tmpCitNum)) & "=" & tmpEntryText
                                    Else
                                        OutString = OutString & tmpEntryText
                                    End If

                                    If FOptions.ToC_PageNums.Checked = True Then
                                        If FOptions.ToC_Dynamic.Checked = True Then
                                            ' Unlike the other length codes here, this one is the
                                            ' bare digit count with no offset; for example,
                                            ' citation 12 gives Chr(2).
                                            OutString = OutString & Chr(27) & "IL" & Chr(27) & "IN" & Chr(Len(Trim(Str(tmpCitNum)))) & Trim(Str(tmpCitNum))
                                        Else
                                            OutString = OutString & Chr(27) & "IL?"
                                        End If
                                    End If

                                    ' Each entry ends with a line break and then closers. A
                                    ' section gets the "MA" closer and the Chr(29) paragraph
                                    ' closer, and a card gets the Chr(31) paragraph closer.
                                    OutString = OutString & vbCrLf
                                    If Evidence.Rows(CurrentBracketsLoop)(0) = "HEAD" Then OutString = OutString & Chr(28) & "MA"
                                    If Evidence.Rows(CurrentBracketsLoop)(0) <> "HEAD" Then OutString = OutString & Chr(28) & "P" & Chr(31) Else OutString = OutString & Chr(28) & "P" & Chr(29)
                                    tmpCitNum = tmpCitNum + 1
                                End If
                            Next CurrentBracketsLoop
                            ' If any of the four contents styles was applied, a "$Default" style
                            ' switch follows the list.
                            If StyleString_TOCSections <> "(none)" Or StyleString_TOCSections2 <> "(none)" Or StyleString_TOCSections3 <> "(none)" Or StyleString_TOCCards <> "(none)" Then
                                OutString = OutString & Chr(27) & "ST" & "$Default"
                            End If
                            OutString = OutString & Chr(28) & "MI"
                            ' Contents never sets SkipAfterParagraph, so an enclosing group only
                            ' needs this count if another field in it is empty.
                            If ParagraphOn = True Then BracketCount = BracketCount + (Len(OutString) - BracketTmp)
                    End Select
                End If
            End If
        Next a
    End Sub

    ''' <summary>
    ''' Same scanner as Export_MunchHeaders, but it reads the StyleString_TextBlock field instead of
    ''' a parameter, and only [BODY] is recognised; any other bracket name produces nothing.
    ''' </summary>
    Public Sub Export_MunchTextBlock(ByVal TextBlock As String)
        Dim BracketOn As Integer
        Dim BracketText As String
        Dim BracketCount As Integer
        Dim a As Integer
        Dim SkipAfterParagraph As Boolean
        Dim ParagraphOn As Boolean

        BracketOn = 0
        BracketText = ""
        BracketCount = 0
        SkipAfterParagraph = False
        ParagraphOn = False

        For a = 1 To Len(StyleString_TextBlock)
            If BracketOn = 0 Then
                If Mid(StyleString_TextBlock, a, 1) = "[" Then
                    'Found one
                    BracketText = ""
                    BracketOn = 1
                Else
                    'Not a bracket, encode the character into the flat string
                    If InStr("{}", Mid(StyleString_TextBlock, a, 1)) Then 'Check if it's a bracket or brace.
                        'It's a brace, not a bracket - handle carefully (for nulls).
                        If Mid(StyleString_TextBlock, a, 1) = "{" Then
                            'Found open brace - start possible null character match.
                            BracketCount = 0
                            ParagraphOn = True
                            SkipAfterParagraph = False
                        Else
                            'Found close brace - checkpoint if next part is a [paragraph].
                            ParagraphOn = False
                            If SkipAfterParagraph = True Then Export_RemoveNull(BracketCount)
                        End If
                    Else
                        'It's just a normal character, not a brace or a bracket - add to output.
                        OutString = OutString & Mid(StyleString_TextBlock, a, 1)
                        If ParagraphOn = True Then BracketCount = BracketCount + 1
                    End If
                End If
            Else
                BracketText = BracketText & Mid(StyleString_TextBlock, a, 1)
                If Mid(StyleString_TextBlock, a, 1) = "]" Then
                    BracketOn = 0
                    Select Case UCase(BracketText)
                        Case "BODY]"
                            'Images may be placed in the text.
                            Dim ReparsedOutString As String
                            ' TextBlock takes the same cleanup chain as the ABOUT text, with
                            ' Export_InsertImages applied between CleanBreaks and
                            ' ReparseStyleData.
                            ReparsedOutString = RemoveBracketParse(FForm6.ReparseStyleData(Export_InsertImages(CleanBreaks(ConvertBreaks(FForm1.BreakFormattingCleanup(TextBlock))))))
                            If ReparsedOutString = "" And ParagraphOn = True Then SkipAfterParagraph = True
                            OutString = OutString & ReparsedOutString
                            If ParagraphOn = True Then BracketCount = BracketCount + Len(ReparsedOutString)
                    End Select
                End If
            End If
        Next a
    End Sub

    ''' <summary>
    ''' Drops the last NullLength characters from OutString. For example, with "AB: " and 2, it
    ''' leaves "AB".
    ''' </summary>
    Public Sub Export_RemoveNull(ByVal NullLength As Integer)
        ' If more characters are asked for than OutString holds, nothing is removed.
        If Len(OutString) - NullLength < 0 Then Exit Sub
        OutString = Strings.Left(OutString, Len(OutString) - NullLength)
    End Sub

    ''' <summary>
    ''' AuthorList is a run of decimal indexes into Authors, each ending in Chr(1). The function
    ''' returns the same list, with entries whose lowercased name is a placeholder such as "others"
    ''' or "et al." moved after the rest. Both groups keep their order.
    ''' </summary>
    Public Function Export_MoveOthersToEnd(ByVal AuthorList As String) As String
        Dim AuthorListTmp As String
        Dim AuthorListOthers As String
        Dim AuthorNumberString As String
        AuthorListTmp = ""
        AuthorListOthers = ""

        AuthorNumberString = ""
        ' Digits after the last Chr(1) have no terminator and are dropped from the result. An
        ' empty token gives Val("") = 0 and looks up Authors(1, 0).
        For a As Integer = 1 To Len(AuthorList)
            If Mid(AuthorList, a, 1) = Chr(1) Then
                Dim AuthorString As String = LCase(Authors(1, Val(AuthorNumberString)))

                If (AuthorString = "other") OrElse _
                   (AuthorString = "others") OrElse _
                   (AuthorString = "more") OrElse _
                   (AuthorString = "and more") OrElse _
                   (AuthorString = "and other") OrElse _
                   (AuthorString = "and others") OrElse _
                   (AuthorString = "et al") OrElse _
                   (AuthorString = "et al.") OrElse _
                   (AuthorString = "et. al.") OrElse _
                   (AuthorString = "etal") OrElse _
                   (AuthorString = "etal.") OrElse _
                   (AuthorString = "etc") OrElse _
                   (AuthorString = "et cetera") OrElse _
                   (AuthorString = "etc.") Then
                    'We are dealing with "others" - move in to AuthorListOthers
                    AuthorListOthers = AuthorListOthers & AuthorNumberString & Chr(1)
                Else
                    AuthorListTmp = AuthorListTmp & AuthorNumberString & Chr(1)
                End If
                AuthorNumberString = ""
            Else
                AuthorNumberString = AuthorNumberString & Mid(AuthorList, a, 1)
            End If
        Next a
        ' For example, "3" Chr(1) "5" Chr(1) "7" Chr(1), where author 5 is "et al.", becomes "3"
        ' Chr(1) "7" Chr(1) "5" Chr(1).
        Return (AuthorListTmp & AuthorListOthers)
    End Function

    ''' <summary>
    ''' Appends a joined author list to OutString. Export_MunchAuthors is called once per index,
    ''' with ", " after each author but the last and "and" placed before the final one.
    ''' </summary>
    Public Sub Export_FormatAuthors(ByVal AuthorList As String)
        Dim AuthorListLoop As Integer
        Dim AuthorSoFar As Integer

        Dim AuthorList2 As String
        AuthorListLoop = 0
        AuthorSoFar = 0
        Dim AuthorNumberString As String = ""

        AuthorList2 = Export_MoveOthersToEnd(AuthorList)

        AuthorSoFar = 0
        AuthorNumberString = ""
        For AuthorListLoop = 1 To Len(AuthorList2)
            If Mid(AuthorList2, AuthorListLoop, 1) = Chr(1) Then
                AuthorSoFar = AuthorSoFar + 1
                ' This test picks out the terminator at or next to the end of the list, which
                ' marks the final author.
                If AuthorListLoop >= Len(AuthorList2) - 1 Then
                    If AuthorSoFar = 2 Then
                        ' With exactly two authors, the trailing ", " is cut and replaced by " and
                        ' ", giving "A and B" instead of "A, and B".
                        OutString = Strings.Left(OutString, Len(OutString) - 2) & " and "
                    End If
                    If AuthorSoFar > 2 Then
                        ' With three or more, "and " follows the last ", ", giving "A, B, and C".
                        ' A single author gets no joining word.
                        OutString = OutString & "and "
                    End If
                End If
                Export_MunchAuthors(Val(AuthorNumberString))
                If AuthorListLoop < Len(AuthorList2) - 1 Then OutString = OutString & ", "
                AuthorNumberString = ""
            Else
                AuthorNumberString = AuthorNumberString & Mid(AuthorList2, AuthorListLoop, 1)
            End If
        Next AuthorListLoop
    End Sub

    ''' <summary>
    ''' Builds a surname list joined with ", " and " &amp;" and returns it. If no name results, the
    ''' function falls back to Sources columns 5 and then 6 for the source numbered in column 0 of
    ''' the Evidence row at EvidenceOn.
    ''' </summary>
    Public Function Export_FormatAuthors_LastNames(ByVal AuthorList As String, ByVal EvidenceOn As Integer) As String
        Dim AuthorListLoop As Integer
        Dim AuthorSoFar As Integer

        Dim AuthorList2 As String
        ' This local OutString hides the form's field, so this function returns its text and never
        ' touches the shared output.
        Dim OutString As String
        AuthorListLoop = 0
        AuthorSoFar = 0
        Dim AuthorNumberString As String = ""

        AuthorList2 = Export_MoveOthersToEnd(AuthorList)

        AuthorSoFar = 0
        AuthorNumberString = ""
        OutString = ""
        For AuthorListLoop = 1 To Len(AuthorList2)
            If Mid(AuthorList2, AuthorListLoop, 1) = Chr(1) Then
                AuthorSoFar = AuthorSoFar + 1
                If AuthorListLoop >= Len(AuthorList2) - 1 Then
                    If AuthorSoFar = 2 Then
                        ' For example, "Jane Smith" and "Al Jones" become " Smith" and ", ". Here
                        ' the ", " is removed and " &" added, and " Jones" follows, giving " Smith
                        ' & Jones". The leading space stays because Trim is used only for the
                        ' fallback tests.
                        OutString = Strings.Left(OutString, Len(OutString) - 2)
                    End If
                    If AuthorSoFar > 1 Then
                        OutString = OutString & " &"
                    End If
                End If
                Dim AuthorNameString As String = Trim(Authors(1, Val(AuthorNumberString)))
                ' The surname is taken from the last space onward, so it keeps that space. A name
                ' with no space is used whole.
                If InStr(Trim(Authors(1, Val(AuthorNumberString))), " ") Then AuthorNameString = Mid(Trim(Authors(1, Val(AuthorNumberString))), InStrRev(Trim(Authors(1, Val(AuthorNumberString))), " "))
                OutString = OutString & AuthorNameString
                If AuthorListLoop < Len(AuthorList2) - 1 Then OutString = OutString & ", "
                AuthorNumberString = ""
            Else
                AuthorNumberString = AuthorNumberString & Mid(AuthorList2, AuthorListLoop, 1)
            End If
        Next AuthorListLoop
        ' This collapses the double space where " &" meets a surname that starts with a space.
        OutString = Replace(OutString, "  ", " ")
        If Trim(OutString) = "" Then OutString = Trim(Sources(5, Val(Evidence.Rows(EvidenceOn)(0))))
        If Trim(OutString) = "" Then OutString = Trim(Sources(6, Val(Evidence.Rows(EvidenceOn)(0))))
        Return (OutString)
    End Function

    ''' <summary>
    ''' This runs only if at least one underline style string is set. If the input has a Chr(27)
    ''' "FU" opener, or no plain style is set, openers become UnderlineStart and
    ''' StyleString_MultipleParagraphs is inserted. Otherwise the plain style is put in front.
    ''' Chr(28) "FU" closers become UnderlineEnd in both cases.
    ''' </summary>
    Public Function Export_EmphasisFormatting(ByVal StringIn As String) As String
        Dim EndOfProccedingParagraph As Integer
        If StyleString_UnderlineStart <> "" Or StyleString_UnderlineEnd <> "" Or StyleString_UnderlinePlain <> "" Then
            If InStr(StringIn, Chr(27) & "FU") Or (StyleString_UnderlinePlain = "") Then
                StringIn = Replace(StringIn, Chr(27) & "FU", StyleString_UnderlineStart)
                ' InStrRev gives 0 when there is no line feed, so Left returns "" and Mid starts
                ' at 1, and the insert then goes at the very start. For example, "a" & vbLf & "b"
                ' becomes "a" & vbLf & StyleString_MultipleParagraphs & "b".
                EndOfProccedingParagraph = InStrRev(StringIn, vbLf)
                StringIn = Strings.Left(StringIn, EndOfProccedingParagraph) & StyleString_MultipleParagraphs & Mid(StringIn, EndOfProccedingParagraph + 1)
            Else
                StringIn = StyleString_UnderlinePlain & StringIn
            End If
            StringIn = Replace(StringIn, Chr(28) & "FU", StyleString_UnderlineEnd)
        End If
        Return (StringIn)
    End Function

#End Region

End Class
