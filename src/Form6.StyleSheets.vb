' Edits two named style lists, paragraph styles and character styles, held in the Stylesheet and
' Charsheet arrays. In each array, slot 0 of the second dimension is unused, and entries 1 to
' UBound hold a name in row 0 and a body in row 1. LoadStylesheet and LoadCharsheet split a string
' of name, Chr(2), body, Chr(1) records into an array and its combo boxes; the
' SelectedIndexChanged handlers show the chosen body in an edit box, the Save methods write the
' box back, and the Build functions rejoin the array into the same record format. The four ToC
' combo boxes list "(none)" and then every paragraph style, so a style at Paragraph index k sits
' at index k+1 in each of them, and add, rename and delete keep all five lists aligned with
' Stylesheet. The remaining combo handlers insert a picked item at the caret of a paired text box.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Friend ToCSection2Style As System.Windows.Forms.ComboBox
    Friend ToCSection3Style As System.Windows.Forms.ComboBox
    Private comboBox10 As System.Windows.Forms.ComboBox
    Private comboBox11 As System.Windows.Forms.ComboBox
    Friend Character As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Item 0 is always "(none)", followed by the paragraph style names in Stylesheet order; the
    ''' same layout holds for the other three ToC combo boxes.
    ''' </summary>
    Friend ToCSectionStyle As System.Windows.Forms.ComboBox
    Friend ToCCardStyle As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Item k names the style stored at Stylesheet index k+1, as long as additions and deletions go
    ''' through the handlers below.
    ''' </summary>
    Friend Paragraph As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ComboBox5 to ComboBox11 are pick lists whose handlers insert the chosen item into TextBox10
    ''' to TextBox14, textBox16 and textBox15 respectively.
    ''' </summary>
    Private ComboBox5 As System.Windows.Forms.ComboBox
    Private ComboBox6 As System.Windows.Forms.ComboBox
    Private ComboBox9 As System.Windows.Forms.ComboBox
    Private ComboBox8 As System.Windows.Forms.ComboBox
    Private ComboBox7 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Inserts the picked item at the caret and moves the caret past it: for text "abcd" with the
    ''' caret at 2 and item "XY", Left gives "ab" and Mid from 3 gives "cd", producing "abXYcd" with
    ''' the caret at 4.
    ''' </summary>
    Sub ComboBox5SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        ' Saved first because assigning Text resets the caret, so the new caret position cannot be
        ' read afterwards.
        initialpos = TextBox10.SelectionStart
        TextBox10.Text = Strings.Left(TextBox10.Text, TextBox10.SelectionStart) + ComboBox5.SelectedItem + Mid(TextBox10.Text, TextBox10.SelectionStart + 1)
        ' Focus comes before the selection is set so that the caret shows in the text box.
        TextBox10.Focus()
        TextBox10.SelectionLength = 0
        TextBox10.SelectionStart = initialpos + Len(ComboBox5.SelectedItem)
        ' Clearing the selection lets the same item be picked again and still raise a change.
        ComboBox5.SelectedIndex = -1
    End Sub

    Sub ComboBox6SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = TextBox11.SelectionStart
        TextBox11.Text = Strings.Left(TextBox11.Text, TextBox11.SelectionStart) + ComboBox6.SelectedItem + Mid(TextBox11.Text, TextBox11.SelectionStart + 1)
        TextBox11.Focus()
        TextBox11.SelectionLength = 0
        TextBox11.SelectionStart = initialpos + Len(ComboBox6.SelectedItem)
        ComboBox6.SelectedIndex = -1
    End Sub

    Sub ComboBox7SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = TextBox12.SelectionStart
        TextBox12.Text = Strings.Left(TextBox12.Text, TextBox12.SelectionStart) + ComboBox7.SelectedItem + Mid(TextBox12.Text, TextBox12.SelectionStart + 1)
        TextBox12.Focus()
        TextBox12.SelectionLength = 0
        TextBox12.SelectionStart = initialpos + Len(ComboBox7.SelectedItem)
        ComboBox7.SelectedIndex = -1
    End Sub

    Sub ComboBox8SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = TextBox13.SelectionStart
        TextBox13.Text = Strings.Left(TextBox13.Text, TextBox13.SelectionStart) + ComboBox8.SelectedItem + Mid(TextBox13.Text, TextBox13.SelectionStart + 1)
        TextBox13.Focus()
        TextBox13.SelectionLength = 0
        TextBox13.SelectionStart = initialpos + Len(ComboBox8.SelectedItem)
        ComboBox8.SelectedIndex = -1
    End Sub

    Sub ComboBox10SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = textBox16.SelectionStart
        textBox16.Text = Strings.Left(textBox16.Text, textBox16.SelectionStart) + comboBox10.SelectedItem + Mid(textBox16.Text, textBox16.SelectionStart + 1)
        textBox16.Focus()
        textBox16.SelectionLength = 0
        textBox16.SelectionStart = initialpos + Len(comboBox10.SelectedItem)
        comboBox10.SelectedIndex = -1
    End Sub

    Sub ComboBox11SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = textBox15.SelectionStart
        textBox15.Text = Strings.Left(textBox15.Text, textBox15.SelectionStart) + comboBox11.SelectedItem + Mid(textBox15.Text, textBox15.SelectionStart + 1)
        textBox15.Focus()
        textBox15.SelectionLength = 0
        textBox15.SelectionStart = initialpos + Len(comboBox11.SelectedItem)
        comboBox11.SelectedIndex = -1
    End Sub

    Sub ComboBox9SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim initialpos As Integer

        initialpos = TextBox14.SelectionStart
        TextBox14.Text = Strings.Left(TextBox14.Text, TextBox14.SelectionStart) + ComboBox9.SelectedItem + Mid(TextBox14.Text, TextBox14.SelectionStart + 1)
        TextBox14.Focus()
        TextBox14.SelectionLength = 0
        TextBox14.SelectionStart = initialpos + Len(ComboBox9.SelectedItem)
        ComboBox9.SelectedIndex = -1
    End Sub

    Public Sub BlankStylesheet()
        ' ReDim Preserve can resize only the last dimension, so styles grow along the second
        ' dimension; index 0 stays empty, which makes UBound equal to the style count.
        ReDim Stylesheet(2, 0)

        ParagraphBox.Text = ""
        Paragraph.Items.Clear()
        ToCSectionStyle.Items.Clear()
        ' Items.Add returns the new index, 0 here, so "(none)" is both added and selected.
        ToCSectionStyle.SelectedIndex = ToCSectionStyle.Items.Add("(none)")
        ToCSection2Style.Items.Clear()
        ToCSection2Style.SelectedIndex = ToCSection2Style.Items.Add("(none)")
        ToCSection3Style.Items.Clear()
        ToCSection3Style.SelectedIndex = ToCSection3Style.Items.Add("(none)")
        ToCCardStyle.Items.Clear()
        ToCCardStyle.SelectedIndex = ToCCardStyle.Items.Add("(none)")
    End Sub

    Public Sub LoadStylesheet(ByVal StyleString As String)
        ReDim Stylesheet(2, 0)

        Paragraph.Items.Clear()

        ParagraphBox.Text = ""
        ToCSectionStyle.Items.Clear()
        ToCSectionStyle.SelectedIndex = ToCSectionStyle.Items.Add("(none)")
        ToCSection2Style.Items.Clear()
        ToCSection2Style.SelectedIndex = ToCSection2Style.Items.Add("(none)")
        ToCSection3Style.Items.Clear()
        ToCSection3Style.SelectedIndex = ToCSection3Style.Items.Add("(none)")
        ToCCardStyle.Items.Clear()
        ToCCardStyle.SelectedIndex = ToCCardStyle.Items.Add("(none)")

        ' Each pass consumes one record: for "A" & Chr(2) & "<b>" & Chr(1) & rest, the name is
        ' "A", the body is "<b>" passed through FOptions.ParseStyleForEdit, and StyleString
        ' becomes rest. Text after the last Chr(1) is ignored, and an empty string loads no
        ' styles.
        Do While InStr(StyleString, Chr(1)) <> 0
            ReDim Preserve Stylesheet(2, UBound(Stylesheet, 2) + 1)
            Stylesheet(0, UBound(Stylesheet, 2)) = Mid(StyleString, 1, InStr(StyleString, Chr(2)) - 1)
            Stylesheet(1, UBound(Stylesheet, 2)) = Mid(StyleString, InStr(StyleString, Chr(2)) + 1)
            Stylesheet(1, UBound(Stylesheet, 2)) = FOptions.ParseStyleForEdit(Mid(Stylesheet(1, UBound(Stylesheet, 2)), 1, InStr(Stylesheet(1, UBound(Stylesheet, 2)), Chr(1)) - 1))
            Paragraph.Items.Add(Stylesheet(0, UBound(Stylesheet, 2)))
            ToCSectionStyle.Items.Add(Stylesheet(0, UBound(Stylesheet, 2)))
            ToCSection2Style.Items.Add(Stylesheet(0, UBound(Stylesheet, 2)))
            ToCSection3Style.Items.Add(Stylesheet(0, UBound(Stylesheet, 2)))
            ' The name goes to all five lists in the same order, which sets up the index+1 mapping
            ' between Paragraph and the ToC combo boxes.
            ToCCardStyle.Items.Add(Stylesheet(0, UBound(Stylesheet, 2)))
            StyleString = Mid(StyleString, InStr(StyleString, Chr(1)) + 1)
        Loop

        ' Setting SelectedIndex raises the combo's SelectedIndexChanged event; nothing is selected
        ' when the string held no records.
        If UBound(Stylesheet, 2) > 0 Then Paragraph.SelectedIndex = 0

        Dim i As Integer
        ' All four ToC combo boxes hold the same items, so one count bounds them all. Each is
        ' reselected on the item equal to its stored StyleString_TOC value; with no match it stays
        ' on "(none)", and with duplicate names the last match wins.
        For i = 0 To ToCSectionStyle.Items.Count - 1

            If ToCSectionStyle.Items(i) = StyleString_TOCSections Then
                ToCSectionStyle.SelectedIndex = i
            End If
            If ToCSection2Style.Items(i) = StyleString_TOCSections2 Then
                ToCSection2Style.SelectedIndex = i
            End If
            If ToCSection3Style.Items(i) = StyleString_TOCSections3 Then
                ToCSection3Style.SelectedIndex = i
            End If
            If ToCCardStyle.Items(i) = StyleString_TOCCards Then
                ToCCardStyle.SelectedIndex = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the body by name rather than by index, so with duplicate names the first entry in
    ''' Stylesheet is shown.
    ''' </summary>
    Sub ParagraphSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If Paragraph.SelectedIndex <> -1 Then
            For i = 1 To UBound(Stylesheet, 2)
                If Stylesheet(0, i) = Paragraph.Text Then
                    ParagraphBox.Text = Stylesheet(1, i)
                    Exit For
                End If
            Next
        Else
            ParagraphBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the characters inside angle brackets, brackets included, and drops the text
    ''' between tags: "&lt;b&gt;" &amp; vbCrLf &amp; "hi&lt;i&gt;" becomes "&lt;b&gt;&lt;i&gt;". A
    ''' "&lt;" with no closing "&gt;" keeps everything after it. Line breaks inside tags are then
    ''' removed.
    ''' </summary>
    Public Sub SaveParagraphStyle()
        If Paragraph.SelectedIndex <> -1 Then
            Dim textcheck As Boolean = False
            Dim i As Integer
            Dim newtext As String = ""
            For i = 1 To Len(ParagraphBox.Text)
                If Mid(ParagraphBox.Text, i, 1) = "<" Then textcheck = True
                If textcheck Then newtext = newtext & Mid(ParagraphBox.Text, i, 1)
                If Mid(ParagraphBox.Text, i, 1) = ">" Then textcheck = False
            Next
            newtext = Replace(newtext, vbLf, "")
            newtext = Replace(newtext, vbCr, "")
            ParagraphBox.Text = newtext

            ' Stores the cleaned text under the first entry whose name matches the selected one.
            For i = 1 To UBound(Stylesheet, 2)
                If Stylesheet(0, i) = Paragraph.Text Then
                    Stylesheet(1, i) = ParagraphBox.Text
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends a new, empty paragraph style. A blank name, which is also what InputBox returns on
    ''' Cancel, adds nothing, and duplicate names are not rejected.
    ''' </summary>
    Sub Button3Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newstyle As String
        newstyle = InputBox("Paragraph style name:", "Milavio", "")
        If newstyle = "" Then Exit Sub
        ReDim Preserve Stylesheet(2, UBound(Stylesheet, 2) + 1)
        Stylesheet(0, UBound(Stylesheet, 2)) = newstyle
        Stylesheet(1, UBound(Stylesheet, 2)) = ""
        ' Selecting the new item raises SelectedIndexChanged before the box is cleared below.
        Paragraph.SelectedIndex = Paragraph.Items.Add(newstyle)
        ToCSectionStyle.Items.Add(newstyle)
        ToCSection2Style.Items.Add(newstyle)
        ToCSection3Style.Items.Add(newstyle)
        ToCCardStyle.Items.Add(newstyle)
        ParagraphBox.Text = ""
    End Sub

    ''' <summary>
    ''' Renames the selected style in Stylesheet and in all five lists; the ToC lists are offset by
    ''' one for their "(none)" item.
    ''' </summary>
    Sub Button4Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Paragraph.SelectedIndex = -1 Then Exit Sub
        Dim newstyle As String
        newstyle = InputBox("Paragraph style name:", "Milavio", Paragraph.Text)
        If newstyle = "" Then Exit Sub
        Dim i As Integer
        For i = 1 To UBound(Stylesheet, 2)
            If Stylesheet(0, i) = Paragraph.Text Then
                Stylesheet(0, i) = newstyle
                ToCSectionStyle.Items(Paragraph.SelectedIndex + 1) = newstyle
                ToCSection2Style.Items(Paragraph.SelectedIndex + 1) = newstyle
                ToCSection3Style.Items(Paragraph.SelectedIndex + 1) = newstyle
                ToCCardStyle.Items(Paragraph.SelectedIndex + 1) = newstyle
                Paragraph.Items(Paragraph.SelectedIndex) = newstyle

                Dim j As Integer
                ' After items are replaced, each ToC combo box is reselected on the item matching
                ' its stored StyleString_TOC value, the same matching as in LoadStylesheet.
                For j = 0 To ToCSectionStyle.Items.Count - 1

                    If ToCSectionStyle.Items(j) = StyleString_TOCSections Then
                        ToCSectionStyle.SelectedIndex = j
                    End If
                    If ToCSection2Style.Items(j) = StyleString_TOCSections2 Then
                        ToCSection2Style.SelectedIndex = j
                    End If
                    If ToCSection3Style.Items(j) = StyleString_TOCSections3 Then
                        ToCSection3Style.SelectedIndex = j
                    End If
                    If ToCCardStyle.Items(j) = StyleString_TOCCards Then
                        ToCCardStyle.SelectedIndex = j
                    End If
                Next

                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the selected paragraph style after a Yes/No confirmation by shifting later entries
    ''' down one slot and shrinking the array by one.
    ''' </summary>
    Sub Button5Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Paragraph.SelectedIndex = -1 Then Exit Sub
        If MsgBox("Are you sure you want to delete this paragraph style?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Milavio") <> MsgBoxResult.Yes Then Exit Sub
        Dim i As Integer
        For i = 1 To UBound(Stylesheet, 2)
            If Stylesheet(0, i) = Paragraph.Text Then
                Dim j As Integer
                For j = i To UBound(Stylesheet, 2) - 1
                    Stylesheet(0, j) = Stylesheet(0, j + 1)
                    Stylesheet(1, j) = Stylesheet(1, j + 1)
                Next
                ReDim Preserve Stylesheet(2, UBound(Stylesheet, 2) - 1)

                ' A ToC combo box that points at the deleted style falls back to "(none)" at index
                ' 0. These removals use Paragraph.SelectedIndex, so they must run before the
                ' Paragraph item is removed, which changes that index.
                If ToCSectionStyle.SelectedIndex = Paragraph.SelectedIndex + 1 Then ToCSectionStyle.SelectedIndex = 0
                ToCSectionStyle.Items.RemoveAt(Paragraph.SelectedIndex + 1)
                If ToCSection2Style.SelectedIndex = Paragraph.SelectedIndex + 1 Then ToCSection2Style.SelectedIndex = 0
                ToCSection2Style.Items.RemoveAt(Paragraph.SelectedIndex + 1)
                If ToCSection3Style.SelectedIndex = Paragraph.SelectedIndex + 1 Then ToCSection3Style.SelectedIndex = 0
                ToCSection3Style.Items.RemoveAt(Paragraph.SelectedIndex + 1)
                If ToCCardStyle.SelectedIndex = Paragraph.SelectedIndex + 1 Then ToCCardStyle.SelectedIndex = 0
                ToCCardStyle.Items.RemoveAt(Paragraph.SelectedIndex + 1)

                Paragraph.Items.RemoveAt(Paragraph.SelectedIndex)
                ' The first remaining style is selected, or none when the list is now empty.
                If Paragraph.Items.Count > 0 Then
                    Paragraph.SelectedIndex = 0
                Else
                    Paragraph.SelectedIndex = -1
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the record format read by LoadStylesheet: styles "A" with body "&lt;b&gt;" and "B"
    ''' with an empty body give "A" &amp; Chr(2) &amp; "&lt;b&gt;" &amp; Chr(1) &amp; "B" &amp;
    ''' Chr(2) &amp; Chr(1). With no styles the result is "". Bodies are written as held, in the
    ''' form ParseStyleForEdit produced on load.
    ''' </summary>
    Public Function BuildParagraphStyleString() As String
        Dim i As Integer
        BuildParagraphStyleString = ""
        For i = 1 To UBound(Stylesheet, 2)
            BuildParagraphStyleString = BuildParagraphStyleString & Stylesheet(0, i) & Chr(2) & Stylesheet(1, i) & Chr(1)
        Next
    End Function

    Public Sub BlankCharsheet()
        ReDim Charsheet(2, 0)
        CharacterBox.Text = ""
        Character.Items.Clear()
    End Sub

    ''' <summary>
    ''' Same record parsing as LoadStylesheet, but only the Character list is filled, since
    ''' character styles have no ToC lists.
    ''' </summary>
    Public Sub LoadCharsheet(ByVal CharString As String)
        ReDim Charsheet(2, 0)
        Character.Items.Clear()
        CharacterBox.Text = ""

        Do While InStr(CharString, Chr(1)) <> 0
            ReDim Preserve Charsheet(2, UBound(Charsheet, 2) + 1)
            Charsheet(0, UBound(Charsheet, 2)) = Mid(CharString, 1, InStr(CharString, Chr(2)) - 1)
            Charsheet(1, UBound(Charsheet, 2)) = Mid(CharString, InStr(CharString, Chr(2)) + 1)
            Charsheet(1, UBound(Charsheet, 2)) = FOptions.ParseStyleForEdit(Mid(Charsheet(1, UBound(Charsheet, 2)), 1, InStr(Charsheet(1, UBound(Charsheet, 2)), Chr(1)) - 1))
            Character.Items.Add(Charsheet(0, UBound(Charsheet, 2)))
            CharString = Mid(CharString, InStr(CharString, Chr(1)) + 1)
        Loop

        If UBound(Charsheet, 2) > 0 Then Character.SelectedIndex = 0
    End Sub

    Sub CharacterSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If Character.SelectedIndex <> -1 Then
            For i = 1 To UBound(Charsheet, 2)
                If Charsheet(0, i) = Character.Text Then
                    CharacterBox.Text = Charsheet(1, i)
                    Exit For
                End If
            Next
        Else
            CharacterBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same tag-only filtering as SaveParagraphStyle, applied to CharacterBox and stored in
    ''' Charsheet under the first matching name.
    ''' </summary>
    Public Sub SaveCharacterStyle()
        If Character.SelectedIndex <> -1 Then
            Dim textcheck As Boolean = False
            Dim i As Integer
            Dim newtext As String = ""
            For i = 1 To Len(CharacterBox.Text)
                If Mid(CharacterBox.Text, i, 1) = "<" Then textcheck = True
                If textcheck Then newtext = newtext & Mid(CharacterBox.Text, i, 1)
                If Mid(CharacterBox.Text, i, 1) = ">" Then textcheck = False
            Next
            newtext = Replace(newtext, vbLf, "")
            newtext = Replace(newtext, vbCr, "")
            CharacterBox.Text = newtext

            For i = 1 To UBound(Charsheet, 2)
                If Charsheet(0, i) = Character.Text Then
                    Charsheet(1, i) = CharacterBox.Text
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends an empty character style. A blank or cancelled name adds nothing.
    ''' </summary>
    Sub Button8Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newstyle As String
        newstyle = InputBox("Character style name:", "Milavio", "")
        If newstyle = "" Then Exit Sub
        ReDim Preserve Charsheet(2, UBound(Charsheet, 2) + 1)
        Charsheet(0, UBound(Charsheet, 2)) = newstyle
        Charsheet(1, UBound(Charsheet, 2)) = ""
        Character.SelectedIndex = Character.Items.Add(newstyle)
        CharacterBox.Text = ""
    End Sub

    ''' <summary>
    ''' Only the Character list needs updating on rename, because no other list mirrors Charsheet.
    ''' </summary>
    Sub Button7Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Character.SelectedIndex = -1 Then Exit Sub
        Dim newstyle As String
        newstyle = InputBox("Character style name:", "Milavio", Character.Text)
        If newstyle = "" Then Exit Sub
        Dim i As Integer
        For i = 1 To UBound(Charsheet, 2)
            If Charsheet(0, i) = Character.Text Then
                Charsheet(0, i) = newstyle
                Character.Items(Character.SelectedIndex) = newstyle
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the selected character style after confirmation, shifting later entries down and
    ''' shrinking Charsheet by one, then selects the first remaining style or none.
    ''' </summary>
    Sub Button6Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Character.SelectedIndex = -1 Then Exit Sub
        If MsgBox("Are you sure you want to delete this character style?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Milavio") <> MsgBoxResult.Yes Then Exit Sub
        Dim i As Integer
        For i = 1 To UBound(Charsheet, 2)
            If Charsheet(0, i) = Character.Text Then
                Dim j As Integer
                For j = i To UBound(Charsheet, 2) - 1
                    Charsheet(0, j) = Charsheet(0, j + 1)
                    Charsheet(1, j) = Charsheet(1, j + 1)
                Next
                ReDim Preserve Charsheet(2, UBound(Charsheet, 2) - 1)
                Character.Items.RemoveAt(Character.SelectedIndex)
                If Character.Items.Count > 0 Then
                    Character.SelectedIndex = 0
                Else
                    Character.SelectedIndex = -1
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Produces the same name, Chr(2), body, Chr(1) records as BuildParagraphStyleString, from
    ''' Charsheet, so LoadCharsheet can read the result back.
    ''' </summary>
    Public Function BuildCharacterStyleString() As String
        Dim i As Integer
        BuildCharacterStyleString = ""
        For i = 1 To UBound(Charsheet, 2)
            BuildCharacterStyleString = BuildCharacterStyleString & Charsheet(0, i) & Chr(2) & Charsheet(1, i) & Chr(1)
        Next
    End Function
End Class
