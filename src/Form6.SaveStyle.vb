' Saves the style being edited on this form. The title and option controls are copied into one
' column of the shared StyleData table, where the row number picks the setting. The same column is
' then written to Styles\<title>.style under LaunchDir as a binary record. Button1Click runs
' CITESanityCheck first and stops if the title fails it. A new style fills the spare last column,
' grows the table by one and is appended to FOptions.StyleList; an edited style overwrites the
' selected column and its file, and in both cases FOptions.ActivateStyle is called once the list
' is updated.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles saving for both a new style (StyleNewTrue) and an edited one. Each branch ends by
    ''' hiding the form, not closing it, so its controls keep their values.
    ''' </summary>
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A failed title check ends the save here, before StyleData, the style list or any file is
        ' touched.
        If CITESanityCheck() = False Then
            Exit Sub
        End If

        ' Only the edit branch uses this index, to select the same entry again after its list item
        ' is replaced.
        Dim saveindex As Integer = FOptions.StyleList.SelectedIndex

        ' For a new style, the last column of StyleData is the spare slot, so every setting goes
        ' into column UBound(StyleData, 2).
        If StyleNewTrue = True Then
            ' Rows 1 to 4 take the control text exactly as typed, with no further processing.
            StyleData(1, UBound(StyleData, 2)) = TextBox5.Text
            StyleData(2, UBound(StyleData, 2)) = TextBox6.Text
            StyleData(3, UBound(StyleData, 2)) = TextBox7.Text
            StyleData(4, UBound(StyleData, 2)) = TextBox8.Text
            ' Free-text rows such as 5 to 13 are stored in the form ReparseStyleData returns, not
            ' as typed, and their file lengths are taken from that returned text.
            StyleData(5, UBound(StyleData, 2)) = ReparseStyleData(TextBox1.Text)
            StyleData(6, UBound(StyleData, 2)) = ReparseStyleData(TextBox2.Text)
            StyleData(7, UBound(StyleData, 2)) = ReparseStyleData(TextBox3.Text)
            StyleData(8, UBound(StyleData, 2)) = ReparseStyleData(TextBox9.Text)
            StyleData(9, UBound(StyleData, 2)) = ReparseStyleData(TextBox10.Text)
            StyleData(10, UBound(StyleData, 2)) = ReparseStyleData(TextBox11.Text)
            StyleData(11, UBound(StyleData, 2)) = ReparseStyleData(TextBox12.Text)
            StyleData(12, UBound(StyleData, 2)) = ReparseStyleData(TextBox13.Text)
            StyleData(13, UBound(StyleData, 2)) = ReparseStyleData(TextBox14.Text)
            ' Check boxes are held in the table as the strings "1" or "0"; the file below stores
            ' the Checked value itself instead.
            If ScanDates.Checked = True Then StyleData(14, UBound(StyleData, 2)) = "1" Else StyleData(14, UBound(StyleData, 2)) = "0"
            StyleData(15, UBound(StyleData, 2)) = DateOutStyle.Text
            ' Str puts a leading space before non-negative numbers, so a left margin of 12 is held
            ' as " 12". That space is part of the stored string and counts in the length written
            ' to the file.
            StyleData(16, UBound(StyleData, 2)) = Str(MarginLeft.Value)
            StyleData(17, UBound(StyleData, 2)) = Str(MarginRight.Value)
            StyleData(18, UBound(StyleData, 2)) = Str(MarginTop.Value)
            StyleData(19, UBound(StyleData, 2)) = Str(MarginBottom.Value)
            StyleData(20, UBound(StyleData, 2)) = Str(PageWidth.Value)
            StyleData(21, UBound(StyleData, 2)) = Str(PageHeight.Value)
            ' Rows 22 and 28 are built by the Build...StyleString helpers rather than read from
            ' one control, then pass through ReparseStyleData like the other free-text rows.
            StyleData(22, UBound(StyleData, 2)) = ReparseStyleData(BuildParagraphStyleString())
            StyleData(23, UBound(StyleData, 2)) = ToCNumbers.Text
            StyleData(24, UBound(StyleData, 2)) = ToCSectionStyle.Text
            StyleData(25, UBound(StyleData, 2)) = ToCCardStyle.Text
            StyleData(26, UBound(StyleData, 2)) = ReparseStyleData(UnderlineStart.Text)
            StyleData(27, UBound(StyleData, 2)) = ReparseStyleData(UnderlineEnd.Text)
            StyleData(28, UBound(StyleData, 2)) = ReparseStyleData(BuildCharacterStyleString())
            StyleData(29, UBound(StyleData, 2)) = ReparseStyleData(textBox16.Text)
            StyleData(30, UBound(StyleData, 2)) = ReparseStyleData(textBox15.Text)
            StyleData(31, UBound(StyleData, 2)) = ToCSection2Style.Text
            StyleData(32, UBound(StyleData, 2)) = ToCSection3Style.Text
            StyleData(33, UBound(StyleData, 2)) = ReparseStyleData(UnderlinePlain.Text)
            If CITECompliant.Checked = True Then StyleData(34, UBound(StyleData, 2)) = "1" Else StyleData(34, UBound(StyleData, 2)) = "0"
            If ConvertBreaks.Checked = True Then StyleData(35, UBound(StyleData, 2)) = "1" Else StyleData(35, UBound(StyleData, 2)) = "0"
            If CleanBreaks.Checked = True Then StyleData(36, UBound(StyleData, 2)) = "1" Else StyleData(36, UBound(StyleData, 2)) = "0"
            StyleData(37, UBound(StyleData, 2)) = ReparseStyleData(MultipleParagraphs.Text)
            StyleData(38, UBound(StyleData, 2)) = ReparseStyleData(TextBox17.Text)
            ' Growing the second dimension by one leaves a new empty spare column at the end for
            ' the next new style, and Preserve keeps every filled column. Example: with columns 0
            ' to 3, column 3 was just filled and the table now runs 0 to 4.
            ReDim Preserve StyleData(UBound(StyleData, 1), UBound(StyleData, 2) + 1)

            ' DontActivateStyle is true only while the title is appended. Activation is instead
            ' made explicitly, after the new item has been selected.
            DontActivateStyle = True
            FOptions.StyleList.Items.Add(TextBox4.Text)
            DontActivateStyle = False
            ' Selecting the last item ties the new title to the column just filled, because list
            ' index and StyleData column must match. With three existing styles, the new item
            ' lands at index 3, the column written above, and every FilePut below reads through
            ' this index.
            FOptions.StyleList.SelectedIndex = FOptions.StyleList.Items.Count - 1
            FOptions.ActivateStyle()

            ' Closing file number 1 first clears any earlier use of that number, since FileOpen
            ' fails on a number that is still open.
            FileClose(1)
            FileOpen(1, LaunchDir & "\Styles\" & TextBox4.Text & ".style", OpenMode.Binary)
            ' The record starts with FSVersion. Each text setting then follows as its Len value
            ' and the raw characters, written as fixed length so no descriptor of its own is
            ' added. A reader must take the length first to know how many characters follow.
            FilePut(1, FSVersion)
            FilePut(1, Len(StyleData(1, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(1, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(2, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(2, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(3, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(3, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(4, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(4, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(5, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(5, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(6, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(6, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(7, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(7, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(8, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(8, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(9, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(9, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(10, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(10, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(11, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(11, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(12, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(12, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(13, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(13, FOptions.StyleList.SelectedIndex), , True)
            ' Row 14 is not written from the table; the check box state goes into this position as
            ' a Boolean.
            FilePut(1, ScanDates.Checked)
            FilePut(1, Len(StyleData(15, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(15, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(16, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(16, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(17, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(17, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(18, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(18, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(19, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(19, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(20, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(20, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(21, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(21, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(22, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(22, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(23, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(23, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(24, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(24, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(25, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(25, FOptions.StyleList.SelectedIndex), , True)

            ' A constant False fills this slot whatever the controls hold, keeping every later
            ' field at its position in the record.
            FilePut(1, False)
            ' From here the file order departs from row order: 26, then 28 to 32, then 27 and 33.
            ' This sequence is the file format, so the rows must be written exactly in this order
            ' and not sorted by index.
            FilePut(1, Len(StyleData(26, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(26, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(28, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(28, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(29, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(29, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(30, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(30, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(31, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(31, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(32, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(32, FOptions.StyleList.SelectedIndex), , True)

            FilePut(1, Len(StyleData(27, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(27, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(33, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(33, FOptions.StyleList.SelectedIndex), , True)

            ' Rows 34 to 36 are also written as the check boxes' Boolean values, not as the "1" or
            ' "0" strings held in the table.
            FilePut(1, CITECompliant.Checked)
            FilePut(1, ConvertBreaks.Checked)
            FilePut(1, CleanBreaks.Checked)

            FilePut(1, Len(StyleData(37, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(37, FOptions.StyleList.SelectedIndex), , True)

            ' Row 38 is the last field; nothing follows it in the record.
            FilePut(1, Len(StyleData(38, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(38, FOptions.StyleList.SelectedIndex), , True)

            ' Closing the file completes the record before the form is hidden.
            FileClose(1)
            Me.Hide()
        Else
            ' For an edited style, the same rows are overwritten in the selected style's column,
            ' so the rules on "1"/"0" flags and Str spacing apply here as well.
            StyleData(1, FOptions.StyleList.SelectedIndex) = TextBox5.Text
            StyleData(2, FOptions.StyleList.SelectedIndex) = TextBox6.Text
            StyleData(3, FOptions.StyleList.SelectedIndex) = TextBox7.Text
            StyleData(4, FOptions.StyleList.SelectedIndex) = TextBox8.Text
            StyleData(5, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox1.Text)
            StyleData(6, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox2.Text)
            StyleData(7, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox3.Text)
            StyleData(8, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox9.Text)
            StyleData(9, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox10.Text)
            StyleData(10, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox11.Text)
            StyleData(11, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox12.Text)
            StyleData(12, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox13.Text)
            StyleData(13, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox14.Text)
            If ScanDates.Checked = True Then StyleData(14, FOptions.StyleList.SelectedIndex) = "1" Else StyleData(14, FOptions.StyleList.SelectedIndex) = "0"
            StyleData(15, FOptions.StyleList.SelectedIndex) = DateOutStyle.Text
            StyleData(16, FOptions.StyleList.SelectedIndex) = Str(MarginLeft.Value)
            StyleData(17, FOptions.StyleList.SelectedIndex) = Str(MarginRight.Value)
            StyleData(18, FOptions.StyleList.SelectedIndex) = Str(MarginTop.Value)
            StyleData(19, FOptions.StyleList.SelectedIndex) = Str(MarginBottom.Value)
            StyleData(20, FOptions.StyleList.SelectedIndex) = Str(PageWidth.Value)
            StyleData(21, FOptions.StyleList.SelectedIndex) = Str(PageHeight.Value)
            StyleData(22, FOptions.StyleList.SelectedIndex) = ReparseStyleData(BuildParagraphStyleString())
            StyleData(23, FOptions.StyleList.SelectedIndex) = ToCNumbers.Text
            StyleData(24, FOptions.StyleList.SelectedIndex) = ToCSectionStyle.Text
            StyleData(25, FOptions.StyleList.SelectedIndex) = ToCCardStyle.Text
            StyleData(26, FOptions.StyleList.SelectedIndex) = ReparseStyleData(UnderlineStart.Text)
            StyleData(27, FOptions.StyleList.SelectedIndex) = ReparseStyleData(UnderlineEnd.Text)
            StyleData(28, FOptions.StyleList.SelectedIndex) = ReparseStyleData(BuildCharacterStyleString())
            StyleData(29, FOptions.StyleList.SelectedIndex) = ReparseStyleData(textBox16.Text)
            StyleData(30, FOptions.StyleList.SelectedIndex) = ReparseStyleData(textBox15.Text)
            StyleData(31, FOptions.StyleList.SelectedIndex) = ToCSection2Style.Text
            StyleData(32, FOptions.StyleList.SelectedIndex) = ToCSection3Style.Text
            StyleData(33, FOptions.StyleList.SelectedIndex) = ReparseStyleData(UnderlinePlain.Text)
            If CITECompliant.Checked = True Then StyleData(34, FOptions.StyleList.SelectedIndex) = "1" Else StyleData(34, FOptions.StyleList.SelectedIndex) = "0"
            If ConvertBreaks.Checked = True Then StyleData(35, FOptions.StyleList.SelectedIndex) = "1" Else StyleData(35, FOptions.StyleList.SelectedIndex) = "0"
            If CleanBreaks.Checked = True Then StyleData(36, FOptions.StyleList.SelectedIndex) = "1" Else StyleData(36, FOptions.StyleList.SelectedIndex) = "0"
            StyleData(37, FOptions.StyleList.SelectedIndex) = ReparseStyleData(MultipleParagraphs.Text)
            StyleData(38, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox17.Text)

            ' A changed title first renames the old file to the new name, so the delete below
            ' finds a file under the new title. Example: renaming "Draft" to "Final" moves
            ' Styles\Draft.style to Styles\Final.style.
            If FOptions.StyleList.SelectedItem <> TextBox4.Text Then
                Rename(LaunchDir + "\Styles\" + FOptions.StyleList.SelectedItem + ".style", LaunchDir & "\Styles\" & TextBox4.Text & ".style")
            End If
            ' The file under the current title is deleted and then written again from the start,
            ' so no bytes of a longer earlier record remain. Kill raises an error when no file
            ' matches, so this file has to exist at this point.
            Kill(LaunchDir & "\Styles\" & TextBox4.Text & ".style")
            FileClose(1)
            FileOpen(1, LaunchDir & "\Styles\" & TextBox4.Text & ".style", OpenMode.Binary)
            ' The layout matches the new-style branch field for field, including the constant
            ' False slot and the reordered rows 26 to 33. The two write sequences have to be
            ' changed together.
            FilePut(1, FSVersion)

            FilePut(1, Len(StyleData(1, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(1, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(2, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(2, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(3, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(3, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(4, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(4, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(5, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(5, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(6, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(6, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(7, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(7, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(8, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(8, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(9, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(9, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(10, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(10, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(11, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(11, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(12, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(12, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(13, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(13, FOptions.StyleList.SelectedIndex), , True)
            ' The ScanDates state is again written as a Boolean in place of row 14.
            FilePut(1, ScanDates.Checked)
            FilePut(1, Len(StyleData(15, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(15, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(16, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(16, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(17, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(17, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(18, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(18, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(19, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(19, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(20, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(20, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(21, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(21, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(22, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(22, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(23, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(23, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(24, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(24, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(25, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(25, FOptions.StyleList.SelectedIndex), , True)

            ' This is the same fixed False slot as in the new-style record.
            FilePut(1, False)
            FilePut(1, Len(StyleData(26, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(26, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(28, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(28, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(29, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(29, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(30, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(30, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(31, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(31, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(32, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(32, FOptions.StyleList.SelectedIndex), , True)

            FilePut(1, Len(StyleData(27, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(27, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(33, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(33, FOptions.StyleList.SelectedIndex), , True)

            FilePut(1, CITECompliant.Checked)
            FilePut(1, ConvertBreaks.Checked)
            FilePut(1, CleanBreaks.Checked)

            FilePut(1, Len(StyleData(37, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(37, FOptions.StyleList.SelectedIndex), , True)

            FilePut(1, Len(StyleData(38, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(38, FOptions.StyleList.SelectedIndex), , True)

            ' The file is closed before the list is touched, so the record is complete before
            ' activation runs.
            FileClose(1)

            ' The list entry is replaced in place with the new title while DontActivateStyle is
            ' true. The style keeps its position, and so its StyleData column.
            DontActivateStyle = True
            FOptions.StyleList.Items(FOptions.StyleList.SelectedIndex) = TextBox4.Text
            DontActivateStyle = False

            ' Selects the index saved on entry again, which is the style whose column was just
            ' written, and then activates it.
            FOptions.StyleList.SelectedIndex = saveindex
            FOptions.ActivateStyle()

            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' False when the style can't be saved as Styles\<title>.style: an empty title, one that is no
    ''' legal file name, or a new style whose title is already in the style list.
    ''' </summary>
    Private Function CITESanityCheck() As Boolean
        ' Trim catches titles made only of spaces, while the character test runs on the raw text;
        ' Or evaluates both tests. Example: "A/B" fails because IndexOfAny finds '/' at position
        ' 1, and "   " fails because it trims to empty.
        If Trim(TextBox4.Text) = "" Or TextBox4.Text.IndexOfAny("\/:*?""<>|".ToCharArray()) >= 0 Then
            MsgBox("Please give the style a title that can be used as a file name.", MsgBoxStyle.Exclamation, "Milavio")
            Return False
        End If
        ' The duplicate test runs only for new styles. An edited style whose title is unchanged
        ' would otherwise match its own list entry.
        If StyleNewTrue = True And FOptions.StyleList.Items.Contains(TextBox4.Text) Then
            MsgBox("A style with this title already exists.", MsgBoxStyle.Exclamation, "Milavio")
            Return False
        End If
        Return True
    End Function

End Class
