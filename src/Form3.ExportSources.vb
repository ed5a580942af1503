Partial Public Class Form3 : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one source's reference text to OutString by walking StyleString_Source one character
    ''' at a time. Text in square brackets names a field to insert. Text in curly braces is an
    ''' optional group that is removed again if a field inside it comes out blank.
    ''' </summary>
    Public Sub Export_MunchSource(ByVal EvidenceOn As Integer)

        Dim SwitchOn As Integer = 0            'SwitchOn description: whether we are in a switch, and if so, how many characters it is
        Dim SwitchString As String = ""        'SwitchString description: when we're in a switch, we load the switch string to reference it for what to do

        Dim StopIndex As Integer = 0           'StopIndex description: to keep track of how far into the string we should go
        Dim StringNullMeter As Integer = 0     'StringNullMeter description: for finding whether a variable inserted by <dfn>Export_MunchXXX()</dfn> is blank or not; if it's the first item in a null-possible string, then that string is not printed
        Dim CheckVariableNull As Boolean       'CheckVariableNull description: whether we're checking a variable for null status, i.e. whether it's the first in the brackets
        Dim CheckVariableNull_Flag As Boolean = False       'CheckVariableNull_Flag description: whether we're in the {} brackets--for variable-nullness checking purposes
        Dim CheckVariableNull_Status As Boolean = False     'CheckVariableNull_Status description: whether the first variable in a {} is blank, and hence whether we won't print anything in this set of brackets

        Dim StartBeforeExport_Old As Integer
        CheckVariableNull_Status = False
        ' Marks where this source's text begins, so that comma stripping and caret conversion
        ' after the loop touch only the new text. For example, if OutString is "abc" (length 3)
        ' and ", Smith" is appended, the leading ", " is found at position 4 and the result is
        ' "abcSmith".
        StartBeforeExport_Old = Len(OutString)

        Dim SwitchOn_Date_Assistant As String            'Date_Assistant description: holds the string produced by <dfn>GetRegularDate()</dfn>
        Dim SwitchOn_Minidate_Assistant As String        'Minidate_Assistant description: holds the string produced by <dfn>GetRegularDate()</dfn> used for minidate calculations
        Dim SwitchOn_Accessed_Assistant As String        'Accessed_Assistant description: holds the string produced by <dfn>GetAccessDate()</dfn>

        ' An empty style string skips the loop, and only the post-processing below runs.
        For StopIndex = 1 To Len(StyleString_Source)
            If SwitchOn = 0 Then          'i.e. if we aren't in a switch
                ' An opening square bracket is never copied to the output. Everything up to the
                ' matching "]" is gathered as a field name instead. If no "]" follows, the rest of
                ' the template is swallowed and nothing more is output.
                If Mid(StyleString_Source, StopIndex, 1) = "[" Then
                    SwitchString = ""
                    SwitchOn = 1
                ElseIf InStr("{}", Mid(StyleString_Source, StopIndex, 1)) Then
                    ' Braces are never copied to the output. A second "{" before a "}" resets the
                    ' counter, so only text from the innermost opening brace can be removed.
                    If Mid(StyleString_Source, StopIndex, 1) = "{" Then        'Does the Null-checking information
                        StringNullMeter = 0        'Reset StringNullMeter for the next bracket group
                        CheckVariableNull_Flag = True          'We are now in the first set of brackets, so we care if the first variable is null or not

                        CheckVariableNull_Status = False        'Test to see whether we are NOT including URL just because the counter got incremented for the End Curly Bracket
                    Else
                        ' When a group closes, StringNullMeter holds the number of characters
                        ' appended since its "{". That count is passed on so the whole group's
                        ' output can be taken back.
                        CheckVariableNull_Flag = False

                        If CheckVariableNull_Status = True Then        'This check is there in case we want to re-print stuff before it, or even if it is just {}
                            Export_RemoveNull(StringNullMeter)
                        End If
                    End If

                Else
                    ' Literal characters inside braces are counted too, so that punctuation around
                    ' an empty field is dropped with it.
                    OutString = OutString & Mid(StyleString_Source, StopIndex, 1)
                    If CheckVariableNull_Flag = True Then
                        StringNullMeter = StringNullMeter + 1
                    End If
                End If

            Else          'i.e. we ARE in a switch
                ' The closing "]" is kept in SwitchString, which is why every Case label below
                ' ends with "]".
                SwitchString = SwitchString & Mid(StyleString_Source, StopIndex, 1)
                If Mid(StyleString_Source, StopIndex, 1) = "]" Then          'switch has been terminated
                    SwitchOn = 0

                    ' Matching ignores case. An unrecognised field name outputs nothing and does
                    ' not affect the group.
                    Select Case UCase(SwitchString)
                        Case "URL]"
                            ' Column 0 of the evidence row gives the source index. Val turns a
                            ' non-numeric cell into 0. Any blank field in a group marks it for
                            ' removal, not only the first one.
                            If Trim(Sources(1, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))) = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True

                            End If
                            OutString = OutString & Trim(Sources(1, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Sources(1, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))
                        Case "ARTICLENAME]"
                            If Trim(Sources(2, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))) = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True

                            End If
                            OutString = OutString & Trim(Sources(2, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Sources(2, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))

                        Case "DATE]"
                            SwitchOn_Date_Assistant = ParseDate(Trim(GetRegularDate(Sources(4, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))))
                            If SwitchOn_Date_Assistant = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True
                            End If
                            OutString = OutString & SwitchOn_Date_Assistant
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(SwitchOn_Date_Assistant)

                        Case "MINIDATE]"
                            ' Keeps the year from its third character on, so "2014" becomes "14".
                            ' A year shorter than three characters gives "", which counts as
                            ' blank.
                            SwitchOn_Minidate_Assistant = Mid(DateGetYear(Trim(GetRegularDate(Sources(4, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))), 3)
                            If SwitchOn_Minidate_Assistant = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True
                            End If
                            OutString = OutString & SwitchOn_Minidate_Assistant
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(SwitchOn_Minidate_Assistant)
                        Case "ACCESSED]"
                            SwitchOn_Accessed_Assistant = ParseDate(Trim(GetAccessDate(Sources(4, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))))

                            ' With the access option off, the date is forced to blank, so an
                            ' enclosing group is removed along with it.
                            If FOptions.IncludeAccess.Checked = False Then SwitchOn_Accessed_Assistant = ""

                            If SwitchOn_Accessed_Assistant = "" And CheckVariableNull_Flag = True Then CheckVariableNull_Status = True
                            OutString = OutString & SwitchOn_Accessed_Assistant
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(SwitchOn_Accessed_Assistant)

                        Case "ORGANIZATION]"
                            If Trim(Sources(5, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))) = "" And CheckVariableNull_Flag = True Then CheckVariableNull_Status = True
                            OutString = OutString & Trim(Sources(5, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Sources(5, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))
                        Case "PUBLICATION]"
                            If Trim(Sources(6, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))) = "" And CheckVariableNull_Flag = True Then CheckVariableNull_Status = True
                            OutString = OutString & Trim(Sources(6, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Sources(6, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))
                        Case "VOLUME]"
                            If Trim(Sources(7, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))) = "" And CheckVariableNull_Flag = True Then CheckVariableNull_Status = True
                            OutString = OutString & Trim(Sources(7, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Sources(7, Val(Evidence.Rows.Item(EvidenceOn).Item(0)))))
                        Case "AUTHORS]"
                            ' This branch neither sets the null status nor adds to
                            ' StringNullMeter, so an AUTHORS field never causes a group to be
                            ' removed.
                            Export_FormatAuthors(Sources(9, Val(Evidence.Rows.Item(EvidenceOn).Item(0))))
                        Case "LASTNAMES]"
                            Dim CheckLastNames As String
                            ' The value is trimmed first, so the blank test and the counter see
                            ' what gets appended.
                            CheckLastNames = Trim(Export_FormatAuthors_LastNames(Sources(9, Val(Evidence.Rows.Item(EvidenceOn).Item(0))), EvidenceOn))
                            If CheckLastNames = "" And CheckVariableNull_Flag = True Then CheckVariableNull_Status = True

                            OutString = OutString & Trim(CheckLastNames)
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(CheckLastNames)
                    End Select
                End If
            End If
        Next

        'Snip out extraneous commas
        If FOptions.StripCommas.Checked = True And Mid(OutString, StartBeforeExport_Old + 1, 2) = ", " Then OutString = Mid(OutString, 1, StartBeforeExport_Old) & Mid(OutString, StartBeforeExport_Old + 3)

        'Change "^" to chr(36)
        OutString = Mid(OutString, 1, StartBeforeExport_Old) & ConvertCarets(Mid(OutString, StartBeforeExport_Old + 1))


        Exit Sub
    End Sub
    ''' <summary>
    ''' Appends one author's text from StyleString_Authors, using the same bracket and brace rules
    ''' as Export_MunchSource. AuthorOn selects the second index of Authors. Unlike the source
    ''' version, no comma stripping or caret conversion is done afterwards.
    ''' </summary>
    Public Sub Export_MunchAuthors(ByVal AuthorOn As Integer)

        Dim SwitchOn As Integer = 0            'SwitchOn description: whether we are in a switch, and if so, how many characters it is
        Dim SwitchString As String = ""        'SwitchString description: when we're in a switch, we load the switch string to reference it for what to do

        Dim StopIndex As Integer = 0           'StopIndex description: to keep track of how far into the string we should go
        Dim StringNullMeter As Integer = 0     'StringNullMeter description: for finding whether a variable inserted by <dfn>Export_MunchXXX()</dfn> is blank or not; if it's the first item in a null-possible string, then that string is not printed
        Dim CheckVariableNull As Boolean       'CheckVariableNull description: whether we're checking a variable for null status, i.e. whether it's the first in the brackets
        Dim CheckVariableNull_Flag As Boolean = False       'CheckVariableNull_Flag description: whether we're in the {} brackets--for variable-nullness checking purposes
        Dim CheckVariableNull_Status As Boolean = False     'CheckVariableNull_Status description: whether the first variable in a {} is blank, and hence whether we won't print anything in this set of brackets


        For StopIndex = 1 To Len(StyleString_Authors)
            If SwitchOn = 0 Then          'i.e. if we aren't in a switch
                If Mid(StyleString_Authors, StopIndex, 1) = "[" Then
                    SwitchString = ""
                    SwitchOn = 1
                ElseIf InStr("{}", Mid(StyleString_Authors, StopIndex, 1)) Then
                    If Mid(StyleString_Authors, StopIndex, 1) = "{" Then        'Does the Null-checking information
                        StringNullMeter = 0        'Reset StringNullMeter for the next bracket group
                        CheckVariableNull_Flag = True          'We are now in the first set of brackets, so we care if the first variable is null or not

                        CheckVariableNull_Status = False        'Test to see whether we are NOT including URL just because the counter got incremented for the End Curly Bracket
                    Else
                        CheckVariableNull_Flag = False

                        If CheckVariableNull_Status = True Then        'This check is there in case we want to re-print stuff before it, or even if it is just {}
                            Export_RemoveNull(StringNullMeter)
                        End If
                    End If

                Else
                    OutString = OutString & Mid(StyleString_Authors, StopIndex, 1)
                    If CheckVariableNull_Flag = True Then
                        StringNullMeter = StringNullMeter + 1
                    End If
                End If

            Else          'i.e. we ARE in a switch
                SwitchString = SwitchString & Mid(StyleString_Authors, StopIndex, 1)
                If Mid(StyleString_Authors, StopIndex, 1) = "]" Then          'switch has been terminated
                    SwitchOn = 0

                    Select Case UCase(SwitchString)
                        Case "AUTHORNAME]"
                            ' Authors columns 1, 2 and 3 feed AUTHORNAME, CREDENTIALS and CREDURL.
                            ' Each one is trimmed before the blank test, before appending and
                            ' before counting.
                            If Trim(Authors(1, AuthorOn)) = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True

                            End If
                            OutString = OutString & Trim(Authors(1, AuthorOn))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Authors(1, AuthorOn)))
                        Case "CREDENTIALS]"
                            If Trim(Authors(2, AuthorOn)) = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True

                            End If
                            OutString = OutString & Trim(Authors(2, AuthorOn))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Authors(2, AuthorOn)))
                        Case "CREDURL]"
                            If Trim(Authors(3, AuthorOn)) = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True

                            End If
                            OutString = OutString & Trim(Authors(3, AuthorOn))
                            If CheckVariableNull_Flag = True Then StringNullMeter = StringNullMeter + Len(Trim(Authors(3, AuthorOn)))

                    End Select

                End If
            End If
        Next

        Exit Sub
    End Sub
    ''' <summary>
    ''' Appends a section heading. When StartEnd is False, the end template is used for every
    ''' heading level.
    ''' </summary>
    Public Sub Export_MunchSection(ByVal StartEnd As Boolean, ByVal SectionName As String)          'StartEnd determines whether we're drawing a start of section code, or the end one

        Dim SwitchOn As Integer = 0            'SwitchOn description: whether we are in a switch, and if so, how many characters it is
        Dim SwitchString As String = ""        'SwitchString description: when we're in a switch, we load the switch string to reference it for what to do

        Dim StopIndex As Integer = 0           'StopIndex description: to keep track of how far into the string we should go
        Dim StringNullMeter As Integer = 0     'StringNullMeter description: for finding whether a variable inserted by <dfn>Export_MunchXXX()</dfn> is blank or not; if it's the first item in a null-possible string, then that string is not printed
        Dim CheckVariableNull As Boolean       'CheckVariableNull description: whether we're checking a variable for null status, i.e. whether it's the first in the brackets
        Dim CheckVariableNull_Flag As Boolean = False       'CheckVariableNull_Flag description: whether we're in the {} brackets--for variable-nullness checking purposes
        Dim CheckVariableNull_Status As Boolean = False     'CheckVariableNull_Status description: whether the first variable in a {} is blank, and hence whether we won't print anything in this set of brackets

        Dim StyleString_Selected As String = ""
        Dim SectionName_Stripped As String = ""

        ' A leading "-> " selects the second-level start template and a leading "--> " the third.
        ' The prefix is cut off before the name is printed. For example, "-> Harms" prints
        ' "Harms".
        If Mid(SectionName, 1, 3) = "-> " Then
            StyleString_Selected = StyleString_Section2Start
            SectionName_Stripped = Mid(SectionName, 4)
        ElseIf Mid(SectionName, 1, 4) = "--> " Then
            StyleString_Selected = StyleString_Section3Start
            SectionName_Stripped = Mid(SectionName, 5)
        Else
            StyleString_Selected = StyleString_SectionStart
            SectionName_Stripped = SectionName
        End If

        ' This runs after the level choice and overrides it, so end markers do not depend on the
        ' prefix.
        If Not (StartEnd) Then StyleString_Selected = StyleString_SectionEnd       'Determine which format (start or end) is needed

        For StopIndex = 1 To Len(StyleString_Selected)
            If SwitchOn = 0 Then          'i.e. if we aren't in a switch
                If Mid(StyleString_Selected, StopIndex, 1) = "[" Then
                    SwitchString = ""
                    SwitchOn = 1
                ElseIf InStr("{}", Mid(StyleString_Selected, StopIndex, 1)) Then
                    If Mid(StyleString_Selected, StopIndex, 1) = "{" Then        'Does the Null-checking information
                        StringNullMeter = 0        'Reset StringNullMeter for the next bracket group
                        CheckVariableNull_Flag = True          'We are now in the first set of brackets, so we care if the first variable is null or not

                        CheckVariableNull_Status = False        'Test to see whether we are NOT including URL just because the counter got incremented for the End Curly Bracket
                    Else
                        CheckVariableNull_Flag = False

                        If CheckVariableNull_Status = True Then        'This check is there in case we want to re-print stuff before it, or even if it is just {}
                            Export_RemoveNull(StringNullMeter)
                        End If
                    End If

                Else
                    OutString = OutString & Mid(StyleString_Selected, StopIndex, 1)
                    If CheckVariableNull_Flag = True Then
                        StringNullMeter = StringNullMeter + 1
                    End If
                End If

            Else          'i.e. we ARE in a switch
                SwitchString = SwitchString & Mid(StyleString_Selected, StopIndex, 1)
                If Mid(StyleString_Selected, StopIndex, 1) = "]" Then          'switch has been terminated
                    SwitchOn = 0

                    Select Case UCase(SwitchString)
                        Case "NAME]"          'This is for all the headings
                            ' The blank test looks at the full SectionName, prefix included, so a
                            ' name made only of a prefix is not treated as blank.
                            If SectionName = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True
                            End If

                            ' The marker pair around the name flags it as a table-of-contents
                            ' entry. Each marker is one control character plus "MT", which is
                            ' three characters.
                            If StyleHasToC = True Then OutString = OutString & Chr(27) & "MT"      'Denotes ToC entries

                            OutString = OutString & SectionName_Stripped        'This, actually, prints the name of the section

                            If StyleHasToC = True Then OutString = OutString & Chr(28) & "MT"

                            If CheckVariableNull_Flag = True Then
                                StringNullMeter = StringNullMeter + Len(SectionName_Stripped)
                                ' Both markers are counted (3 + 3 = 6), so removing an empty group
                                ' also takes them out.
                                If StyleHasToC = True Then StringNullMeter = StringNullMeter + 6
                            End If

                        Case "UNAME]"          'C&E Blocks have capitalized names
                            If SectionName = "" And CheckVariableNull_Flag = True Then
                                CheckVariableNull_Status = True
                            End If

                            If StyleHasToC = True Then OutString = OutString & Chr(27) & "MT"      'Denotes ToC entries

                            ' UNAME prints the same name as NAME but in upper case. The marker and
                            ' counting rules are the same.
                            OutString = OutString & UCase(SectionName_Stripped)        'This, actually, prints the name of the section

                            If StyleHasToC = True Then OutString = OutString & Chr(28) & "MT"

                            If CheckVariableNull_Flag = True Then
                                StringNullMeter = StringNullMeter + Len(UCase(SectionName_Stripped))
                                If StyleHasToC = True Then StringNullMeter = StringNullMeter + 6
                            End If

                    End Select

                End If
            End If
        Next


    End Sub
End Class
