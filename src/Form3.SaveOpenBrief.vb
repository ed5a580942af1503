' Writes the open brief as a hand-built XML file and supports that export with a citation builder,
' a save-indicator timer handler and an image-usage check. Save_OpenBrief writes a header of
' file-level fields, then walks the Evidence rows in order, emitting headings, plain text or
' evidence cards whose source and author details come from the Sources and Authors arrays. When a
' card has no stored citation, OpenBrief_CreateCitation builds one by temporarily swapping the
' shared style strings, calling Export_MunchSource and reading the shared OutString. ImageUsed
' scans the same Evidence text column for an image tag.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form


    Public Sub Save_OpenBrief()

        Dim i As Integer, X As Integer, id As Integer
        Dim x2 As String, x3 As Integer


        ' The counter kept in the first four characters of XDF is read, incremented and written
        ' back before anything is written, so the revisions value below already counts this save.
        Mid(XDF, 1) = MKI(CVI(Mid(XDF, 1, 4)) + 1)

        FileModDate = DateTime.Now.ToOADate

        ' File number 1 is closed first so it is free to reopen; Output mode replaces any existing
        ' file of that name.
        FileClose(1)
        FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
        ' The title, written below, is the file name without its last four characters, so
        ' "Trade.xml" becomes "Trade".
        BriefName = Dir(SaveFileDialog1.FileName)
        BriefName = Microsoft.VisualBasic.Left(BriefName, Len(BriefName) - 4)

        PrintLine(1, "<?xml version=""1.0""?>")
        PrintLine(1, "<brief>")
        PrintLine(1, "  <title>" + ParseOBEnc_Out(BriefName) + "</title>")
        PrintLine(1, "  <author>" + ParseOBEnc_Out(Trim(FileAuthor)) + "</author>")
        PrintLine(1, "  <club>" + ParseOBEnc_Out(Trim(FileClub)) + "</club>")
        PrintLine(1, "  <region>" + ParseOBEnc_Out(Trim(FileRegion)) + "</region>")
        PrintLine(1, "  <comments>" + ParseOBEnc_Out(FileInformation) + "</comments>")
        PrintLine(1, "  <modifydate>" + Format(Date.FromOADate(FileModDate), "yyyy-MM-dd-HH-mm") + "</modifydate>")
        PrintLine(1, "  <exporter>")
        PrintLine(1, "    <special name=""milavio"">")
        PrintLine(1, "      <version>" + Format(FileVersion, "0.0#") + "</version>")
        PrintLine(1, "      <revisions>" + Trim(Str(CVI(Mid(XDF, 1, 4)))) + "</revisions>")
        PrintLine(1, "    </special>")
        PrintLine(1, "  </exporter>")
        PrintLine(1, "")


        PrintLine(1, "  <body>")

        For i = 0 To Evidence.Rows.Count - 1

            If Evidence.Rows(i).Item(0) = "HEAD" Then

                ' A "-> " prefix marks a level 2 heading and "--> " a level 3 heading, with the
                ' prefix stripped; so "--> Impacts" is written as level 3 "Impacts", and any other
                ' text becomes level 1 unchanged.
                If Mid(Evidence.Rows(i).Item(2), 1, 3) = "-> " Then
                    PrintLine(1, "    <heading level=""2"">" + ParseOBEnc_Out(Mid(Evidence.Rows(i).Item(2), 4)) + "</heading>")
                ElseIf Mid(Evidence.Rows(i).Item(2), 1, 4) = "--> " Then
                    PrintLine(1, "    <heading level=""3"">" + ParseOBEnc_Out(Mid(Evidence.Rows(i).Item(2), 5)) + "</heading>")
                Else
                    PrintLine(1, "    <heading level=""1"">" + ParseOBEnc_Out(Evidence.Rows(i).Item(2)) + "</heading>")
                End If

            ElseIf Evidence.Rows(i).Item(0) = "TEXT" Then

                PrintLine(1, "    <text>" + ParseOBEnc_Out(Evidence.Rows(i).Item(2)) + "</text>")

            Else

                ' Any row that is not HEAD or TEXT is a card, and its first column is parsed as
                ' the index into the second dimension of Sources.
                id = Val(Evidence.Rows(i).Item(0))

                PrintLine(1, "    <card>")
                PrintLine(1, "      <tagline>" + ParseOBEnc_Out(Evidence.Rows(i).Item(1)) + "</tagline>")

                'Source
                PrintLine(1, "      <source>")

                ' When the source's flag field is "1", the citation stored in field 8 is written
                ' verbatim; otherwise one is built from the row index i, not from id.
                If Sources(3, id) = "1" Then
                    PrintLine(1, "        <citation>" + ParseOBEnc_Out(Sources(8, id)) + "</citation>")
                Else
                    PrintLine(1, "        <citation>" + ParseOBEnc_Out(OpenBrief_CreateCitation(i)) + "</citation>")
                End If

                PrintLine(1, "        <metadata>")
                PrintLine(1, "          <url>" + ParseOBEnc_Out(Sources(1, id)) + "</url>")
                PrintLine(1, "          <accessed>" + ParseOBEnc_Out(GetAccessDate(Sources(4, id))) + "</accessed>")
                PrintLine(1, "          <article>" + ParseOBEnc_Out(Sources(2, id)) + "</article>")
                PrintLine(1, "          <date>" + ParseOBEnc_Out(GetRegularDate(Sources(4, id))) + "</date>")
                PrintLine(1, "          <publication>" + ParseOBEnc_Out(Sources(6, id)) + "</publication>")
                PrintLine(1, "          <tracking>" + ParseOBEnc_Out(Sources(7, id)) + "</tracking>")
                PrintLine(1, "          <organization>" + ParseOBEnc_Out(Sources(5, id)) + "</organization>")

                ' Field 9 holds author indexes, each ending with Chr(1); "3" + Chr(1) + "7" +
                ' Chr(1) writes authors 3 and 7. Digits after the last Chr(1) are never written.
                x2 = ""
                For X = 1 To Len(Sources(9, id))
                    If Mid(Sources(9, id), X, 1) = Chr(1) Then
                        x3 = Val(x2)
                        PrintLine(1, "          <author>")
                        PrintLine(1, "            <name>" + ParseOBEnc_Out(Authors(1, x3)) + "</name>")
                        PrintLine(1, "            <credentials>" + ParseOBEnc_Out(Authors(2, x3)) + "</credentials>")
                        PrintLine(1, "            <credurl>" + ParseOBEnc_Out(Authors(3, x3)) + "</credurl>")
                        PrintLine(1, "          </author>")
                        x2 = ""
                    Else
                        x2 = x2 + Mid(Sources(9, id), X, 1)
                    End If
                Next X

                PrintLine(1, "        </metadata>")
                PrintLine(1, "      </source>")

                PrintLine(1, "      <quote>" + ParseOBEnc_Out(Evidence.Rows(i).Item(2)) + "</quote>")
                PrintLine(1, "      <category>" + ParseOBEnc_Out(Evidence.Rows(i).Item(3)) + "</category>")
                PrintLine(1, "      <quality>" + ParseOBEnc_Out(Evidence.Rows(i).Item(4)) + "</quality>")
                PrintLine(1, "      <page>" + ParseOBEnc_Out(Evidence.Rows(i).Item(5)) + "</page>")
                PrintLine(1, "      <impact>" + ParseOBEnc_Out(Evidence.Rows(i).Item(6)) + "</impact>")
                PrintLine(1, "      <summary>" + ParseOBEnc_Out(Evidence.Rows(i).Item(7)) + "</summary>")

                PrintLine(1, "    </card>")

            End If


        Next i

        PrintLine(1, "  </body>")
        PrintLine(1, "</brief>")

        FileClose(1)

        ' The flags are reset only once the file has been written and closed.
        FileModified = False
        FileBeenSaved = True

        Text = BriefName + " - " + "Milavio"


    End Sub
    ''' <summary>
    ''' Turning the timer off after hiding the indicator makes each save indicator show once, until
    ''' the timer is enabled again.
    ''' </summary>
    Public Sub SaveIndicatorTimerTick(ByVal sender As Object, ByVal e As EventArgs)

        SaveIndicator.Visible = False
        SaveIndicatorTimer.Enabled = False

    End Sub

    Public Function OpenBrief_CreateCitation(ByVal EvID As Integer) As String
        Dim Temp As String
        Dim TempAuth As String
        Dim TempDate As String

        ' Export_MunchSource builds its text in the shared OutString, so the field must start
        ' empty.
        OutString = ""

        ' The user's current style settings are kept here and restored below, so the fixed
        ' citation format used for the XML never changes the user's own export styles.
        Temp = StyleString_Source
        TempAuth = StyleString_Authors
        TempDate = Style_MunchDates

        StyleString_Source = "{[AUTHORS], }{[PUBLICATION], }{[DATE], }{""[ARTICLENAME]"", }{[PUBLICATION], }{[VOLUME], }{accessed [ACCESSED], }{[ORGANIZATION], }[URL]"
        StyleString_Authors = "[AUTHORNAME]{ ([CREDENTIALS])}{ [CREDURL]}"
        Style_MunchDates = "0"

        Export_MunchSource(EvID)

        ' The style can leave a trailing separator, so "Smith, Times, " is trimmed to "Smith,
        ' Times".
        If Strings.Right(OutString, 2) = ", " Then
            OutString = Mid(OutString, 1, Len(OutString) - 2)
        End If

        StyleString_Source = Temp
        StyleString_Authors = TempAuth
        Style_MunchDates = TempDate

        OpenBrief_CreateCitation = OutString
        ' OutString is cleared after its value is returned, so the next use of the shared field
        ' starts from nothing.
        OutString = ""

    End Function

    Public Function ImageUsed(ByVal Index As Integer) As Boolean

        Dim i As Integer
        Dim Tag As String

        ' Index 4 gives "<img4>". The closing bracket keeps it from matching "<img45>".
        Tag = "<img" + Trim(Str(Index)) + ">"

        For i = 0 To Evidence.Rows.Count - 1
            ' Only the third column of each row is searched, and InStr returns a nonzero position
            ' on the first match, which ends the search early.
            If InStr(Evidence.Rows(i).Item(2), Tag) Then
                Return True
            End If
        Next i

        Return False


    End Function

End Class
