' Converts text between the form's in-memory strings and two encoded save formats, and opens the
' evidence editor window for new or existing rows. The ESEv pair uses plus-for-space and %XX hex
' escapes. The OBEnc pair uses named and numeric character entities; it also moves embedded images
' into the Images and ImagesWMF arrays, leaving "<imgN>" placeholders that the Out side turns back
' into hex image tags. The ESDate pair converts timestamp text to and from the user's DateStyle by
' briefly changing shared settings around ParseDate. ShutDownApp and DisposeLeftovers handle
' saving before exit, and the popup methods fill FForm1's controls before showing it and disable
' DataGrid1.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reverses ParseESEv_Out in one left-to-right pass. Each decoded character replaces the
    ''' escape's first character in place, and the rest of the escape is cut out, so the loop moves
    ''' past it and a decoded "%" or "+" is not decoded again. The For bound comes from the starting
    ''' length, and positions past the shortened end read as empty and match no case.
    ''' </summary>
    Public Function ParseESEv_In(ByVal StringIn As String) As String

        For tmpParsePos As Integer = 1 To Len(StringIn)
            Select Case Mid(StringIn, tmpParsePos, 1)
                Case "+"
                    Mid$(StringIn, tmpParsePos, 1) = " "
                Case "%"
                    ' Val reads the two following characters as hex, so "a%2Cb" puts Chr(44) ","
                    ' over the "%" to give "a,2Cb", and the next line cuts the "2C" to leave
                    ' "a,b".
                    Mid$(StringIn, tmpParsePos, 1) = Chr(CInt(Val("&H" & Mid(StringIn, tmpParsePos + 1, 2))))
                    StringIn = Strings.Left(StringIn, tmpParsePos) & Mid(StringIn, tmpParsePos + 3)
                Case "â"
                    ' An "â" before a pair ConvertUnicode does not list is a letter; it and the pair stay.
                    Mid$(StringIn, tmpParsePos, 1) = ConvertUnicode(Mid(StringIn, tmpParsePos + 1, 2))
                    If ConvertUnicode(Mid(StringIn, tmpParsePos + 1, 2)) <> "" Then StringIn = Strings.Left(StringIn, tmpParsePos) & Mid(StringIn, tmpParsePos + 3)
            End Select
        Next

        Return StringIn

    End Function

    ''' <summary>
    ''' Uses a Do loop because its bound is read again on every pass, and each escape makes the
    ''' string two characters longer.
    ''' </summary>
    Public Function ParseESEv_Out(ByVal StringIn As String) As String

        Dim tmpParsePos As Integer
        Dim tmpParseString As String

        tmpParsePos = 1
        Do Until tmpParsePos > Len(StringIn)
            ' A space becomes "+" and needs no further check, so a typed "+" is the one encoded below.
            If Mid(StringIn, tmpParsePos, 1) = " " Then Mid$(StringIn, tmpParsePos, 1) = "+" : tmpParsePos = tmpParsePos + 1 : Continue Do
            ' A curly apostrophe, Chr(147), Chr(148) and Chr(151) are first turned into plain
            ' ASCII in place, so an apostrophe made here is still escaped by the next check as
            ' "%27".
            If InStr("’" & Chr(147) & Chr(148) & Chr(151), Mid(StringIn, tmpParsePos, 1)) Then
                Select Case Mid(StringIn, tmpParsePos, 1)
                    Case "’" : Mid$(StringIn, tmpParsePos) = "'"
                    Case Chr(147) : Mid$(StringIn, tmpParsePos) = """"
                    Case Chr(148) : Mid$(StringIn, tmpParsePos) = """"
                    Case Chr(151) : Mid$(StringIn, tmpParsePos) = "-"
                End Select
            End If
            ' CR and LF are tested one by one, so a line break is written as "%0D%0A". The hex is
            ' inserted after the character, which is then overwritten with "%". The position then
            ' steps onto the first hex digit, which is not in the set and is passed over.
            If InStr("%<>,&?'+" & vbCrLf & """", Mid(StringIn, tmpParsePos, 1)) Then
                tmpParseString = Hex(Asc(Mid(StringIn, tmpParsePos, 1)))
                ' Hex drops leading zeros, so CR (13) gives "D" and is padded to "0D", keeping
                ' every escape at the two digits ParseESEv_In reads.
                If Len(tmpParseString) < 2 Then tmpParseString = "0" & tmpParseString
                StringIn = Strings.Left(StringIn, tmpParsePos) & tmpParseString & Mid(StringIn, tmpParsePos + 1)
                Mid$(StringIn, tmpParsePos, 1) = "%"
            End If
            tmpParsePos = tmpParsePos + 1
        Loop

        Return StringIn

    End Function

    ''' <summary>
    ''' Decodes the entity format written by ParseOBEnc_Out in four stages: image tags, then "â"
    ''' pairs known to ConvertUnicode, then fixed entities, then any remaining numeric entity.
    ''' </summary>
    Public Function ParseOBEnc_In(ByVal StringIn As String) As String

        Dim tmpStringCopy As String
        Dim tmpParsePos As Integer
        Dim tmpReplaceString As String
        Dim tmpEntityString As String
        Dim tmpCharCode As Integer
        tmpStringCopy = StringIn
        ' Each "<image data=HEX>" tag is decoded into a new slot of Images, with its picture
        ' fragment at the same index of ImagesWMF, and is replaced by "<imgN>". Both arrays must
        ' already be allocated, since UBound is read on them.
        If InStr(tmpStringCopy, "<image data=") Then
            For tmpParsePos = 1 To Len(tmpStringCopy)
                tmpParsePos = InStr(tmpParsePos, tmpStringCopy, "<image data=")
                If tmpParsePos = 0 Then Exit For
                tmpReplaceString = Mid(tmpStringCopy, tmpParsePos, InStr(tmpParsePos, tmpStringCopy, ">") - tmpParsePos + 1)
                ReDim Preserve Images(UBound(Images) + 1)
                ReDim Preserve ImagesWMF(UBound(ImagesWMF) + 1)
                ' "<image data=" is 12 characters, so the hex starts at position 13, and the
                ' length Len - 13 stops before the closing ">".
                Images(UBound(Images)) = HexToStr(Mid(tmpReplaceString, 13, Len(tmpReplaceString) - 13))

                ' Mono's RichTextBox gives no picture RTF for a pasted bitmap, so the fragment is
                ' built from the image's bytes.
                ImagesWMF(UBound(ImagesWMF)) = FForm1.PictureFragment(Images(UBound(Images)))

                ' Str puts a leading space before a non-negative number, hence Trim; an image
                ' stored at index 3 becomes "<img3>". The next search starts one character into
                ' this placeholder, which holds no "<image data=".
                tmpStringCopy = Mid(tmpStringCopy, 1, tmpParsePos - 1) & "<img" & Trim(Str(UBound(Images))) & ">" & Mid(tmpStringCopy, tmpParsePos + Len(tmpReplaceString))
            Next
        End If
        For tmpParsePos = 1 To Len(tmpStringCopy)
            ' Unlike ParseESEv_In, an "â" whose following pair ConvertUnicode does not list is
            ' skipped outright here.
            If Mid(tmpStringCopy, tmpParsePos, 1) = "â" AndAlso ConvertUnicode(Mid(tmpStringCopy, tmpParsePos + 1, 2)) <> "" Then
                Mid$(tmpStringCopy, tmpParsePos, 1) = ConvertUnicode(Mid(tmpStringCopy, tmpParsePos + 1, 2))
                tmpStringCopy = Strings.Left(tmpStringCopy, tmpParsePos) & Mid(tmpStringCopy, tmpParsePos + 3)
            End If
        Next
        tmpStringCopy = Replace(tmpStringCopy, "&#39;", "'")
        tmpStringCopy = Replace(tmpStringCopy, "&#34;", """")
        tmpStringCopy = Replace(tmpStringCopy, "&#62;", ">")
        tmpStringCopy = Replace(tmpStringCopy, "&#60;", "<")
        tmpStringCopy = Replace(tmpStringCopy, "&#10;", vbLf)
        tmpStringCopy = Replace(tmpStringCopy, "&apos;", "'")
        tmpStringCopy = Replace(tmpStringCopy, "&quot;", """")
        tmpStringCopy = Replace(tmpStringCopy, "&lt;", "<")
        tmpStringCopy = Replace(tmpStringCopy, "&gt;", ">")
        ' "&amp;" is decoded last among the named entities, so "&amp;lt;" yields "&lt;" rather
        ' than "<".
        tmpStringCopy = Replace(tmpStringCopy, "&amp;", "&")
        If InStr(tmpStringCopy, "&#") Then
            For tmpParsePos = 1 To Len(tmpStringCopy)
                tmpParsePos = InStr(tmpParsePos, tmpStringCopy, "&#")
                If tmpParsePos = 0 Then Exit For
                tmpEntityString = Mid(tmpStringCopy, tmpParsePos, InStr(tmpParsePos, tmpStringCopy, ";") - tmpParsePos + 1)
                ' Val stops at the first non-digit, so "&#233;" yields 233 and the ";" is ignored.
                tmpCharCode = CInt(Val(Mid(tmpEntityString, 3)))
                ' Code 38 is left in place for the final Replace below, and the next search starts
                ' one character past its "&".
                If tmpCharCode <> 38 Then tmpStringCopy = Mid(tmpStringCopy, 1, tmpParsePos - 1) & Chr(tmpCharCode) & Mid(tmpStringCopy, tmpParsePos + Len(tmpEntityString))
            Next
        End If
        ' "&#38;" is decoded last of all, so a typed "&lt;" or "&#60;" (saved as "&#38;lt;" or
        ' "&#38;#60;") stays as typed and is not decoded a second time.
        tmpStringCopy = Replace(tmpStringCopy, "&#38;", "&")

        Return tmpStringCopy

    End Function

    ''' <summary>
    ''' Escapes text for the entity format and turns "&lt;imgN&gt;" placeholders back into hex image
    ''' tags, in steps that ParseOBEnc_In undoes.
    ''' </summary>
    Public Function ParseOBEnc_Out(ByVal StringIn As String) As String

        Dim tmpParsePos As Integer
        Dim tmpReplaceString As String
        Dim tmpReplaceInteger As Integer
        Dim tmpStringCopy As String = StringIn
        tmpStringCopy = Replace(tmpStringCopy, "’", "'")
        tmpStringCopy = Replace(tmpStringCopy, Chr(147), """")
        tmpStringCopy = Replace(tmpStringCopy, Chr(148), """")
        tmpStringCopy = Replace(tmpStringCopy, Chr(151), "-")
        ' "&" is escaped first, because every later replacement inserts an "&" that must not be
        ' escaped a second time.
        tmpStringCopy = Replace(tmpStringCopy, "&", "&#38;")
        tmpStringCopy = Replace(tmpStringCopy, "'", "&#39;")
        tmpStringCopy = Replace(tmpStringCopy, """", "&#34;")
        tmpStringCopy = Replace(tmpStringCopy, "<", "&#60;")
        tmpStringCopy = Replace(tmpStringCopy, ">", "&#62;")
        tmpStringCopy = Replace(tmpStringCopy, vbLf, "&#10;")
        ' Placeholders were escaped above, so "<img3>" is searched as "&#60;img3&#62;". The +5
        ' keeps the 5-character "&#62;" in the match, and Mid(..., 9) skips the 8-character
        ' "&#60;img" to read the index.
        If InStr(tmpStringCopy, "&#60;img") Then
            For tmpParsePos = 1 To Len(tmpStringCopy)
                tmpParsePos = InStr(tmpParsePos, tmpStringCopy, "&#60;img")
                If tmpParsePos = 0 Then Exit For
                If InStr(tmpParsePos, tmpStringCopy, "&#62;") = 0 Then Exit For
                tmpReplaceString = Mid(tmpStringCopy, tmpParsePos, InStr(tmpParsePos, tmpStringCopy, "&#62;") - tmpParsePos + 5)
                ' Only digits between "<img" and ">" make a placeholder; other text typed after "<img" stays.
                If Len(tmpReplaceString) = 13 Or Mid(tmpReplaceString, 9, Len(tmpReplaceString) - 13) Like "*[!0-9]*" Then Continue For
                ' Val reads the digits after "&#60;img" up to the "&" of "&#62;"; that number is
                ' used directly as an index into Images.
                tmpReplaceInteger = CInt(Val(Mid(tmpReplaceString, 9)))
                ' The rebuilt tag is written unescaped, so later searches for "&#60;img" pass over
                ' it.
                tmpStringCopy = Mid(tmpStringCopy, 1, tmpParsePos - 1) & "<image data=" & StrToHex(Images(tmpReplaceInteger)) & ">" & Mid(tmpStringCopy, tmpParsePos + Len(tmpReplaceString))
            Next
        End If

        Return tmpStringCopy

    End Function

    ''' <summary>
    ''' Maps a listed two-character pair to one plain character and returns "" for any other pair.
    ''' Both callers treat "" as an unknown pair.
    ''' </summary>
    Public Function ConvertUnicode(ByVal CharIn As String) As String
        Select Case CharIn
            Case "€™" : Return "'"
            Case "€˜" : Return "'"
            Case "€" & Chr(147) : Return "-"
            Case "€" & ChrW(157) : Return """"
            Case "€œ" : Return """"
            Case "€" & Chr(148) : Return "-"
            Case "© " : Return "©"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Reformats text shaped like yyyy-MM-ddThh:mm:ss±hh:mm (25 characters) into DateStyle. It
    ''' reads the year from characters 1-4, the month from 6-7 and the day from 9-10, and drops the
    ''' time and offset. Text that fails the test below is returned unchanged.
    ''' </summary>
    Public Function ParseESDate_In(ByVal StringIn As String) As String

        If (InStr(StringIn, "-") And InStr(StringIn, "T") And (Len(StringIn) = 25)) Then

            Dim tmpMonth As Integer
            Dim tmpDay As Integer
            Dim tmpYear As Integer

            tmpMonth = CInt(Val(Mid(StringIn, 6, 2)))
            tmpYear = CInt(Val(Mid(StringIn, 1, 4)))
            tmpDay = CInt(Val(Mid(StringIn, 9, 2)))
            StringIn = Format(DateSerial(tmpYear, tmpMonth, tmpDay), DateStyle)

        End If

        Return StringIn

    End Function

    Public Function ParseESDate_Out(ByVal StringIn As String) As String

        Dim tmpDateStyle As String
        Dim tmpMunchDates As String
        Dim tmpStringCopy As String

        tmpDateStyle = DateStyle
        tmpMunchDates = Style_MunchDates
        tmpStringCopy = StringIn
        ' DateStyle and Style_MunchDates are switched only for the ParseDate call and restored
        ' right after it; without "1" ParseDate returns the text unchanged.
        DateStyle = "yyyy-MM-dd"
        Style_MunchDates = "1"
        StringIn = ParseDate(StringIn)
        DateStyle = tmpDateStyle
        Style_MunchDates = tmpMunchDates
        ' A changed result is a yyyy-MM-dd date, and the fixed 15-character time and offset bring
        ' it to the 25 characters that ParseESDate_In tests for. Unchanged text yields
        ' GlobalParseYear as four digits, so 7 becomes "0007".
        If StringIn <> tmpStringCopy Then StringIn = StringIn & "T00:00:00-06:00" Else StringIn = Format(GlobalParseYear, "0000")

        Return StringIn

    End Function

    ''' <summary>
    ''' Asks about saving only when FileModified is set; otherwise it goes straight to the No branch
    ''' and exits.
    ''' </summary>
    Public Sub ShutDownApp()
        Dim tmpMsgBoxResult As Integer
        ' Cancel matches neither branch below, and the application keeps running.
        If FileModified Then tmpMsgBoxResult = MsgBox("File modified. Do you want to save your changes?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Unsaved data") Else tmpMsgBoxResult = MsgBoxResult.No
        If tmpMsgBoxResult = MsgBoxResult.No Then
            DisposeLeftovers()
            Application.Exit()
        End If
        If tmpMsgBoxResult = MsgBoxResult.Yes Then
            ' A file saved before is saved again without a dialog, and FileModified is cleared
            ' before exit.
            If FileBeenSaved Then
                SaveFile()
                FileModified = False
                DisposeLeftovers()
                Application.Exit()
            Else
                ' A file never saved needs a target from SaveFileDialog1 first, and cancelling
                ' that dialog leaves the application running.
                tmpMsgBoxResult = SaveFileDialog1.ShowDialog
                SaveFileDialog1.InitialDirectory = ""
                If tmpMsgBoxResult = DialogResult.OK Then SaveFile() : DisposeLeftovers() : Application.Exit()
            End If
        End If
    End Sub
    Public Sub DisposeLeftovers()

        ' Exiting is set before FUpdated is closed, so it is already true while that form closes.
        ' The nested Ifs test for Nothing before reading IsDisposed, and a disposed form is not
        ' closed again.
        Exiting = True
        If Not IsNothing(FUpdated) Then If Not FUpdated.IsDisposed Then FUpdated.Close()

    End Sub

    ''' <summary>
    ''' The system-wide hotkey opens the add popup with the default EvType of 0.
    ''' </summary>
    Private Sub SystemWideHotkeyComponent1_HotkeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles SystemWideHotkeyComponent1.HotkeyPressed
        Call PopupAddEvidence()
    End Sub

    ''' <summary>
    ''' Clears FForm1 for a new entry and shows it without blocking. DataGrid1, and listView1 in
    ''' EcoView, are disabled before it is shown.
    ''' </summary>
    Private Sub PopupAddEvidence(Optional ByVal EvType As Integer = 0)

        FForm1.SetMode(EvType, False)
        ' EvType - 1 turns a 1-based type into a list index, so the default 0 gives -1, meaning no
        ' selection.
        If FOptions.EcoView.Checked = False Then FForm1.ComboBox1.SelectedIndex = EvType - 1 Else FForm1.ComboBox1.SelectedIndex = -1
        FForm1.TextBox1.Text = ""
        FForm1.TextBox2.Text = ""
        FForm1.TextBox3.Text = ""
        NoFontLock = True
        FForm1.RichTextBox1.Text = ""
        NoFontLock = False
        FForm1.ComboBox2.Text = ""
        FForm1.ComboBox2.SelectedIndex = -1
        FForm1.LastSelectedIndex = -1
        FForm1.ComboBox3.Text = ""
        FForm1.ComboBox3.SelectedIndex = -1
        FForm1.ComboBox4.SelectedIndex = 2
        ' EvidenceNewTrue is True when adding, while PopupEditEvidence sets it False when loading
        ' an existing row.
        EvidenceNewTrue = True
        DataGrid1.Enabled = False
        If FOptions.EcoView.Checked = True Then listView1.Enabled = False
        FForm1.Show()

    End Sub
    ''' <summary>
    ''' Loads the current Evidence row into FForm1, using column 0 to choose the mode and the
    ''' ComboBox1 entry, and then shows FForm1.
    ''' </summary>
    Public Sub PopupEditEvidence()

        ' -1 means there is no current row; Mono's grid gives 0 when the brief is empty.
        If DataGrid1.CurrentRowIndex = -1 Or Evidence.Rows.Count = 0 Then Exit Sub
        Dim i As Integer

        If (Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "TEXT") Or (Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "HEAD") Then
            If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "TEXT" Then
                If FOptions.EcoView.Checked = False Then FForm1.ComboBox1.SelectedIndex = 0 Else FForm1.ComboBox1.SelectedIndex = -1
                FForm1.SetMode(1, False)
            End If
            If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "HEAD" Then FForm1.ComboBox1.SelectedIndex = 1
        Else
            FForm1.SetMode(0, False)
            For i = 0 To FForm1.ComboBox1.Items.Count - 1
                ' Rows other than TEXT and HEAD keep a numeric code in column 0. The first
                ' ComboBox1 item whose last six characters read as the same number is selected.
                If Val(Strings.Right(CStr(FForm1.ComboBox1.Items(i)), 6)) = Val(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0)) Then
                    FForm1.ComboBox1.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        FForm1.LastSelectedIndex = -1
        ' The loop runs one step past the last item. Reaching i = Count means no item equals
        ' column 6, so a non-empty value is added and selected through the index Items.Add
        ' returns, and LastSelectedIndex stays -1 in that case.
        For i = 0 To FForm1.ComboBox2.Items.Count
            If i = FForm1.ComboBox2.Items.Count Then
                If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) <> "" Then
                    FForm1.ComboBox2.SelectedIndex = FForm1.ComboBox2.Items.Add(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6))
                Else
                    FForm1.ComboBox2.SelectedIndex = -1
                End If
                Exit For
            Else
                If FForm1.ComboBox2.Items(i) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) Then
                    FForm1.ComboBox2.SelectedIndex = i
                    FForm1.LastSelectedIndex = i
                    Exit For
                End If
            End If
        Next

        FForm1.TextBox1.Text = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1)
        NoFontLock = True
        FForm1.RichTextBox1.Text = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2)
        NoFontLock = False
        FForm1.ComboBox3.Text = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3)
        ' Column 4 begins with a 1-based digit, so "3" gives Val 3 and index 2, the same index
        ' PopupAddEvidence sets by default.
        FForm1.ComboBox4.SelectedIndex = CInt(Val(Strings.Left(CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4)), 1)) - 1)
        FForm1.TextBox2.Text = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5)
        FForm1.TextBox3.Text = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7)
        EvidenceNewTrue = False

        DataGrid1.Enabled = False
        If FOptions.EcoView.Checked = True Then listView1.Enabled = False
        FForm1.ConvertFormatting()
        FForm1.Show()

    End Sub
End Class
