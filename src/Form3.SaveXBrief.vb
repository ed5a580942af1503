' Saves the editor's sources and evidence as an XML file at SaveFileDialog1.FileName, so that path
' must be set before the call. It writes through file number 1 in fixed order: a metadata block,
' then one Sources element per column of the Sources array, then one Evidences element per
' evidence grid row that is not a HEAD or TEXT row. It escapes each text value on its own, with
' SecurityElement.Escape or ParseESEv_Out, because no XML writer is used. It reads shared form
' state (FileAuthor, FileClub, FileRegion, Sources, Evidence, OutString) and then marks the form
' as saved.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region " Evidence Editor: Save EV1.5 File Routine "

    Public Sub Save_xBrief()

        '
        'updated 2007.06.19: application info for data file based on options values!
        '
        ' Also does sources now
        '
        Dim i As Integer

        Dim CBuffer As String

        ' Handle 1 is released first because FileOpen fails if that number is still open. Output
        ' mode then replaces any existing file at the path.
        FileClose(1)
        
        FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
        ' The save time is stored as an OLE Automation date, a Double counting days.
        FileModDate = Date.Now.ToOADate()
        ' FormalName, written below, is the new file's name: Dir drops the folder path.
        BriefName = Dir(SaveFileDialog1.FileName)
        ' Strips the extension from its last dot, ".xBrief" or ".xbr". For example, "Topic.xBrief"
        ' becomes "Topic".
        BriefName = Strings.Left(BriefName, InStrRev(BriefName, ".") - 1)

        ' The source indentation mirrors the XML nesting, but each PrintLine writes literal text,
        ' so every tag must be opened and closed by hand.
        PrintLine(1, "<xBrief>")
            PrintLine(1, "  <Metadata ID=""0"">")
                PrintLine(1, "    <Version>1.5</Version>")
                PrintLine(1, "    <FormalName>" & System.Security.SecurityElement.Escape(BriefName) & "</FormalName>")
                PrintLine(1, "    <Author>" & System.Security.SecurityElement.Escape(Trim(FileAuthor)) & "</Author>")
                PrintLine(1, "    <Club>" & System.Security.SecurityElement.Escape(Trim(FileClub)) & "</Club>")
                PrintLine(1, "    <Region>" & System.Security.SecurityElement.Escape(Trim(FileRegion)) & "</Region>")
                PrintLine(1, "    <IsAff>")
                PrintLine(1, "    </IsAff>")
                PrintLine(1, "    <Comments>")
                PrintLine(1, "    </Comments>")
                PrintLine(1, "    <IsCopyrighted>False</IsCopyrighted>")
                PrintLine(1, "    <ExportDOC>")
                PrintLine(1, "    </ExportDOC>")
                PrintLine(1, "    <ExportPDF>")
                PrintLine(1, "    </ExportPDF>")
                PrintLine(1, "    <CreatorID>3817693751</CreatorID>")
                PrintLine(1, "    <IsReadOnly>")
                PrintLine(1, "    </IsReadOnly>")
                PrintLine(1, "    <a>")
                PrintLine(1, "    </a>")
            PrintLine(1, "  </Metadata>")
        
            PrintLine(1, "  <Data>")
                PrintLine(1, "    <NewDataSet>")

        ' Sources is read with rows as fields and columns as entries, starting at column 1. When
        ' the upper bound is 0, no Sources elements are written.
        For i = 1 To UBound(Sources, 2)

            '
            'Sources first?
            '
            PrintLine(1, "      <Sources>")
                ' IDs are zero-based, so column 1 is written as "0". Str puts a leading space
                ' before non-negative numbers, and Trim removes it.
                PrintLine(1, "        <ID>" & Trim(Str(i - 1)) & "</ID>")

            ' A value of "1" in field 3 marks a plain-text source, which writes only field 8. Any
            ' other value writes the field-by-field layout below.
            If Sources(3, i) = "1" Then
                PrintLine(1, "        <SOURCE_TYPE>PLAINTEXT</SOURCE_TYPE>")
                PrintLine(1, "        <SOURCE_PLAINTEXT>" & ParseESEv_Out(Sources(8, i)) & "</SOURCE_PLAINTEXT>")
            Else
                PrintLine(1, "        <SOURCE_TYPE>FIELDS</SOURCE_TYPE>")
                If Trim(Sources(2, i)) <> "" Then
                    PrintLine(1, "        <SOURCE_NAME>" & System.Security.SecurityElement.Escape(Sources(2, i)) & "</SOURCE_NAME>")
                Else
                    PrintLine(1, "        <SOURCE_NAME>(unknown)</SOURCE_NAME>")
                End If
                If Trim(Sources(1, i)) <> "" Then
                    PrintLine(1, "        <SOURCE_URL>" & ParseESEv_Out(Sources(1, i)) & "</SOURCE_URL>")
                Else
                    PrintLine(1, "        <SOURCE_URL />")
                End If
                If Trim(Sources(2, i)) <> "" Then
                    PrintLine(1, "        <SOURCE_TITLE>" & System.Security.SecurityElement.Escape(Sources(2, i)) & "</SOURCE_TITLE>")
                Else
                    PrintLine(1, "        <SOURCE_TITLE />")
                End If
                PrintLine(1, "        <SOURCE_SUBTITLE />")
                ' Field 4 goes through GetRegularDate and then ParseESDate_Out before it is
                ' written.
                PrintLine(1, "        <SOURCE_DATE>" & ParseESDate_Out(GetRegularDate(Sources(4, i))) & "</SOURCE_DATE>")
                ' OutString is shared, so it is cleared before Export_FormatAuthors fills it. This
                ' keeps one source's authors from carrying over into the next. The result is then
                ' converted by ParseESEv_Out.
                OutString = ""
                Export_FormatAuthors(Sources(9, i))
                OutString = ParseESEv_Out(OutString)
                If Trim(OutString) <> "" Then
                    PrintLine(1, "        <SOURCE_CREDENTIALS>" & Trim(OutString) & "</SOURCE_CREDENTIALS>")
                Else
                    PrintLine(1, "        <SOURCE_CREDENTIALS />")
                End If
                If Trim(Sources(6, i)) <> "" Then
                    PrintLine(1, "        <SOURCE_PUBLICATION>" & System.Security.SecurityElement.Escape(Sources(6, i)) & "</SOURCE_PUBLICATION>")
                Else
                    PrintLine(1, "        <SOURCE_PUBLICATION />")
                End If
                PrintLine(1, "        <SOURCE_PAGE />")
                If Trim(Sources(7, i)) <> "" Then
                    PrintLine(1, "        <SOURCE_ID>" & System.Security.SecurityElement.Escape(Sources(7, i)) & "</SOURCE_ID>")
                Else
                    PrintLine(1, "        <SOURCE_ID />")
                End If
                PrintLine(1, "        <SOURCE_ACCESSED />")
                PrintLine(1, "        <SOURCE_PLAINTEXT />")
                PrintLine(1, "        <SOURCE_RTF />")
            End If

            PrintLine(1, "        <COPYRIGHT>Generated by Milavio</COPYRIGHT>")

            PrintLine(1, "      </Sources>")
        Next

        ' Column 0 of each row holds either a HEAD or TEXT marker, and such rows are skipped, or a
        ' one-based source number.
        For i = 0 To Evidence.Rows.Count - 1  'Let's walk through the grid
            If Evidence.Rows(i)(0) = "HEAD" Or Evidence.Rows(i)(0) = "TEXT" Then
            Else
                PrintLine(1, "      <Evidences>")
                    If Trim(Str(Val(Evidence.Rows(i)(0) - 1))) <> "" Then
                        ' Subtracting 1 matches the source IDs written above. For example, a row
                        ' whose column 0 is "3" gives 2, which is the ID written for Sources
                        ' column 3.
                        PrintLine(1, "        <SOURCE_ID>" & Trim(Str(Val(Evidence.Rows(i)(0) - 1))) & "</SOURCE_ID>")
                    Else
                        PrintLine(1, "        <SOURCE_ID />")
                    End If
                    If Evidence.Rows(i)(1) <> "" Then
                        PrintLine(1, "        <TAG>" + System.Security.SecurityElement.Escape(Evidence.Rows(i)(1)) + "</TAG>")
                    Else
                        PrintLine(1, "        <TAG />")
                    End If
                    ' The evidence text in column 2 is converted once and buffered, so the
                    ' emptiness test and the output use the same result.
                    CBuffer = ParseESEv_Out(Evidence.Rows(i)(2))
                    If CBuffer <> "" Then
                        PrintLine(1, "        <EVIDENCE>" & CBuffer & "</EVIDENCE>")
                    Else
                        PrintLine(1, "        <EVIDENCE />")
                    End If
                    ' Impact comes from column 6 and category from column 3, and they are written
                    ' in that order.
                    If Evidence.Rows(i)(6) <> "" Then
                        PrintLine(1, "        <IMPACT>" + System.Security.SecurityElement.Escape(Evidence.Rows(i)(6)) + "</IMPACT>")
                    Else
                        PrintLine(1, "        <IMPACT />")
                    End If
                    If Evidence.Rows(i)(3) <> "" Then
                        PrintLine(1, "        <CATEGORY>" + System.Security.SecurityElement.Escape(Evidence.Rows(i)(3)) + "</CATEGORY>")
                    Else
                        PrintLine(1, "        <CATEGORY />")
                    End If
                    PrintLine(1, "        <COPYRIGHT>Generated by Milavio</COPYRIGHT>")

                PrintLine(1, "      </Evidences>")
            End If
        Next
                PrintLine(1, "    </NewDataSet>")
            PrintLine(1, "  </Data>")
        PrintLine(1, "</xBrief>")
        ' The flags below change only after the file is closed. An exception during writing leaves
        ' the form marked as unsaved.
        FileClose(1)

        FileModified = False
        FileBeenSaved = True
        ' The window title uses the file name without its extension.
        Me.Text = BriefName & " - Milavio"

    End Sub

#End Region

End Class
