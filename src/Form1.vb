Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The evidence editor: adds and edits cards, text blocks and section headers. One instance is
''' made while Module1 starts, before the other forms and FOptions exist, and is shown and hidden
''' again and again (PopupAddEvidence, PopupEditEvidence).
''' </summary>
Public Class Form1
    Public LastSelectedIndex As Integer = -1
    Private IsExpanded As Boolean
    ' SetMode(1) closes the extras panel and moves the body up by TextShift; SetMode(0) undoes it.
    Private WasExpanded As Boolean
    Private TextShift As Integer
    ' The line-break styles SetBody last wrote, and the text they belong to (see ReadStyles).
    Private BreakStyles As New List(Of Integer)
    Private BreakStylesText As String = ""
    Private ShotIsImage As Boolean
    ' Put before the tag of a card let through against the evidence standards.
    Private Const FlagMark As String = "(!) "
    Private Const RawTextItem As String = "--- Raw Text Block ---"
    Private Const HeaderItem As String = "--- Section Header ---"
    Private Const MonoHeader As String = "{\*\generator Mono RichTextBox;}"

    ''' <summary>True while the extras panel (GroupBox1) is open.</summary>
    Public ReadOnly Property Expanded As Boolean
        Get
            Return IsExpanded
        End Get
    End Property

    ''' <summary>
    ''' Opens or closes the extras panel. The form grows or shrinks by the panel's height and a
    ''' 5-pixel gap, and the panel keeps its place at the bottom while all above it stays put: the
    ''' layout Options.ActivateTheme gives both states.
    ''' </summary>
    Public Sub ToggleExpand()
        Dim Delta As Integer = GroupBox1.Height + 5
        IsExpanded = Not IsExpanded
        If Not IsExpanded Then Delta = -Delta
        Me.Height = Me.Height + Delta
        GroupBox1.Top = GroupBox1.Top + Delta
        GroupBox1.Visible = IsExpanded
        If IsExpanded Then Button6.Text = "Less <<" Else Button6.Text = "More >>"
    End Sub

    ''' <summary>
    ''' Mode 0 edits a card; mode 1 a text block or section header: the card-only fields hide, the
    ''' body moves up into their rows and the extras panel closes. SetMode(0) undoes exactly that.
    ''' In classic view the source row stays, since its first two items choose a text block or a
    ''' header. Visibility follows the view at every call, so flag (True from Options right after
    ''' it switched to classic view) asks for nothing more.
    ''' </summary>
    Public Sub SetMode(ByVal mode As Integer, ByVal flag As Boolean)
        Dim Card As Boolean = (mode = 0)
        Dim SourceRow As Boolean = Card Or Not FOptions.EcoView.Checked
        If mode <> EvEditorMode Then
            If Card Then
                RichTextBox1.Top = RichTextBox1.Top + TextShift
                RichTextBox1.Height = RichTextBox1.Height - TextShift
                If WasExpanded And Not IsExpanded Then ToggleExpand()
            Else
                WasExpanded = IsExpanded
                If IsExpanded Then ToggleExpand()
                If SourceRow Then TextShift = RichTextBox1.Top - TextBox1.Top Else TextShift = RichTextBox1.Top - ComboBox1.Top
                RichTextBox1.Top = RichTextBox1.Top - TextShift
                RichTextBox1.Height = RichTextBox1.Height + TextShift
            End If
        End If
        EvEditorMode = mode
        Label1.Visible = SourceRow
        ComboBox1.Visible = SourceRow
        Button1.Visible = Card
        Button2.Visible = Card
        Label2.Visible = Card
        TextBox1.Visible = Card
        Label3.Visible = Card
        Button6.Visible = Card
        ComboBox2.Visible = Card
        Button7.Visible = Card
    End Sub

    ''' <summary>
    ''' In classic view the first two items of the source list stand for a text block and a
    ''' section header: choosing one of them switches to mode 1, choosing a source back to a card.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        If ComboBox1.SelectedItem = RawTextItem Or ComboBox1.SelectedItem = HeaderItem Then
            SetMode(1, False)
        ElseIf EvEditorMode = 1 Then
            SetMode(0, False)
        End If
    End Sub

    ''' <summary>The slot of the source chosen in ComboBox1; 0 for none, a pseudo item or "(no source)".</summary>
    Private Function ChosenSlot() As Integer
        If ComboBox1.SelectedIndex = -1 Then Return 0
        If Strings.Left(ComboBox1.SelectedItem, 11) = "(no source)" Then Return 0
        Return CInt(Val(Strings.Right(ComboBox1.SelectedItem, 6)))
    End Function

    ''' <summary>
    ''' OK: writes the row {source slot, tag, body, category, quality, page, impact, summary}, or
    ''' {"TEXT" or "HEAD", "", body, "", ...}, appended for a new entry or over the current grid row.
    ''' A card that misses an evidence standard set in Options is refused, or with "Allow
    ''' violations, but flag the evidence" saved with FlagMark before its tag.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Row(7) As String
        Dim Missing As New List(Of String)
        Dim i As Integer
        For i = 0 To 7
            Row(i) = ""
        Next
        Row(2) = FormattedText()
        If ComboBox1.SelectedIndex <> -1 AndAlso ComboBox1.SelectedItem = HeaderItem Then
            Row(0) = "HEAD"
        ElseIf EvEditorMode = 1 Then
            Row(0) = "TEXT"
        Else
            i = ChosenSlot()
            ' A card with no source chosen gets the slot of "(no source)".
            For Each Item As String In ComboBox1.Items
                If i = 0 And Strings.Left(Item, 11) = "(no source)" Then i = CInt(Val(Strings.Right(Item, 6)))
            Next
            Row(0) = Trim(Str(i))
            Row(1) = TextBox1.Text
            If Strings.Left(Row(1), Len(FlagMark)) = FlagMark Then Row(1) = Mid(Row(1), Len(FlagMark) + 1)
            Row(3) = ComboBox3.Text
            Row(4) = ComboBox4.Text
            Row(5) = TextBox2.Text
            If ComboBox2.SelectedIndex > 0 Then Row(6) = ComboBox2.SelectedItem
            Row(7) = TextBox3.Text
            If FOptions.Standards_Source.Checked And ChosenSlot() = 0 Then Missing.Add("source")
            If FOptions.Standards_Tag.Checked And Trim(Row(1)) = "" Then Missing.Add("tag")
            If FOptions.Standards_Evidence.Checked And Trim(Row(2)) = "" Then Missing.Add("evidence")
            If FOptions.Standards_Impact.Checked And Row(6) = "" Then Missing.Add("impact")
            If FOptions.Standards_Category.Checked And Trim(Row(3)) = "" Then Missing.Add("category")
            If FOptions.Standards_PageNumber.Checked And Trim(Row(5)) = "" Then Missing.Add("page number")
            If FOptions.Standards_Summary.Checked And Trim(Row(7)) = "" Then Missing.Add("summary")
            If Missing.Count > 0 Then
                If Not FOptions.Standards_Flag.Checked Then
                    MsgBox("This card does not meet the evidence standards set in Options. Missing: " & String.Join(", ", Missing) & ".", MsgBoxStyle.Exclamation, "Evidence Editor")
                    Exit Sub
                End If
                Row(1) = FlagMark & Row(1)
            End If
        End If

        AddUndoPoint()
        FForm3.CloseCellBox()
        If EvidenceNewTrue Then
            Evidence.Rows.Add(Row)
            i = Evidence.Rows.Count - 1
        Else
            i = FForm3.DataGrid1.CurrentRowIndex
            Evidence.Rows(i).ItemArray = Row
        End If
        FileModified = True
        FForm3.UpdateEvidenceView(i, Evidence.Rows.Count - 1)
        CloseEditor()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        CloseEditor()
    End Sub

    ''' <summary>
    ''' Closing only hides the editor, as Cancel does, so the one instance lives on; it closes when
    ''' the program exits (FForm3.Exiting).
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        CloseEditor()
    End Sub

    ''' <summary>Gives the main window back its grid and list, which the Popup subs disabled, and hides the editor.</summary>
    Private Sub CloseEditor()
        FForm3.DataGrid1.Enabled = True
        FForm3.listView1.Enabled = True
        Me.Hide()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ToggleExpand()
    End Sub

    ''' <summary>
    ''' Item 0 of the impact list is "(new impact)": choosing it asks for a name, then adds and
    ''' selects it, or goes back to the previous choice when no name is given. Only the user's own
    ''' choices raise SelectionChangeCommitted.
    ''' </summary>
    Private Sub ComboBox2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectionChangeCommitted
        If ComboBox2.SelectedIndex = 0 Then
            Dim NewImpact As String = Trim(InputBox("Name of the new impact:", "New impact"))
            If NewImpact = "" Then
                ComboBox2.SelectedIndex = LastSelectedIndex
                Exit Sub
            End If
            If ComboBox2.FindStringExact(NewImpact) < 1 Then ComboBox2.Items.Add(NewImpact)
            ComboBox2.SelectedIndex = ComboBox2.FindStringExact(NewImpact)
        End If
        LastSelectedIndex = ComboBox2.SelectedIndex
    End Sub

    ''' <summary>Takes the impact off the card.</summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ComboBox2.SelectedIndex = -1
        LastSelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Opens the source editor on a new, empty source. SourceIndependentTrue is False: the editor
    ''' opened it, so the new source comes back into this form's source list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SourceEntryMode = "2"
        FForm2.RichTextBox1.Visible = False
        FForm2.TextBox1.Text = ""
        FForm2.TextBox2.Text = ""
        FForm2.TextBox4.Text = ""
        FForm2.TextBox5.Text = ""
        FForm2.TextBox6.Text = ""
        FForm2.TextBox7.Text = ""
        FForm2.RichTextBox1.Text = ""
        Form2_CheckedListBox1_UncheckAll()
        SourceNewTrue = True
        SourceIndependentTrue = False
        FForm2.Show()
    End Sub

    ''' <summary>Opens the source editor on the source chosen in ComboBox1, or on a new one when none is.</summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ChosenSlot() = 0 Then
            Button1_Click(sender, e)
            Exit Sub
        End If
        LoadForm2ForEdit()
        SourceNewTrue = False
        SourceIndependentTrue = False
        FForm2.Show()
    End Sub

    ''' <summary>
    ''' Fills Form2, without showing it, with the source chosen in ComboBox1: text fields 1, 2 and
    ''' 4-7, the citation text (shown for a plain-text source, type "1"), the entry mode, and a
    ''' check at each of its authors. Does nothing when no source is chosen.
    ''' </summary>
    Public Sub LoadForm2ForEdit()
        Dim Slot As Integer = ChosenSlot()
        Dim x As Integer
        If Slot = 0 Then Exit Sub
        FForm2.TextBox1.Text = Sources(1, Slot)
        FForm2.TextBox2.Text = Sources(2, Slot)
        FForm2.TextBox4.Text = Sources(4, Slot)
        FForm2.TextBox5.Text = Sources(5, Slot)
        FForm2.TextBox6.Text = Sources(6, Slot)
        FForm2.TextBox7.Text = Sources(7, Slot)
        FForm2.RichTextBox1.Text = Sources(8, Slot)
        SourceEntryMode = Sources(3, Slot)
        FForm2.RichTextBox1.Visible = (SourceEntryMode = "1")
        Form2_CheckedListBox1_UncheckAll()
        ' Field 9 lists the source's author slots, each ended by Chr(1), with or without the
        ' leading space of Str.
        For Each Author As String In Split(Sources(9, Slot), Chr(1))
            For x = 0 To FForm2.CheckedListBox1.Items.Count - 1
                If Trim(Author) <> "" AndAlso Val(Author) = Val(Strings.Right(FForm2.CheckedListBox1.Items(x), 6)) Then FForm2.CheckedListBox1.SetItemChecked(x, True)
            Next
        Next
    End Sub

    Public Sub Form2_CheckedListBox1_UncheckAll()
        Dim x As Integer
        For x = 0 To FForm2.CheckedListBox1.Items.Count - 1
            FForm2.CheckedListBox1.SetItemChecked(x, False)
        Next
    End Sub

    Private Sub ShotButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShotButton.Click
        TakeShot(True)
    End Sub

    Private Sub OCRButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OCRButton.Click
        TakeShot(False)
    End Sub

    ''' <summary>
    ''' Starts a capture of part of the screen: a picture, or its text through OCR. Shoot copies
    ''' the whole screen at once, so the editor hides first. When the OCR plugin is missing Shoot
    ''' says so and returns without a callback, and the editor comes back.
    ''' </summary>
    Private Sub TakeShot(ByVal JustScreenshot As Boolean)
        ShotIsImage = JustScreenshot
        Me.Hide()
        Application.DoEvents()
        FShotSelector.Shoot("Form1", JustScreenshot)
        If Not FShotSelector.Visible Then FinishScreenshot()
    End Sub

    ''' <summary>
    ''' Puts the capture at the caret: the recognised text, or the picture. A picture is kept as
    ''' the bytes of screenshot.png in a new Images slot, with its RTF fragment in ImagesWMF, and
    ''' goes into the body as its "&lt;imgN&gt;" placeholder.
    ''' </summary>
    Public Sub HandleScreenshot()
        Dim Shot As String
        Dim F As Integer
        If Not ShotIsImage Then
            RichTextBox1.SelectedText = Replace(FShotSelector.TextOutput, vbCr, "").Trim()
            Exit Sub
        End If
        F = FreeFile()
        FileOpen(F, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\screenshot.png", OpenMode.Binary)
        Shot = Space(CInt(LOF(F)))
        FileGet(F, Shot, , True)
        FileClose(F)
        ReDim Preserve Images(UBound(Images) + 1)
        ReDim Preserve ImagesWMF(UBound(ImagesWMF) + 1)
        Images(UBound(Images)) = Shot
        ImagesWMF(UBound(ImagesWMF)) = PictureFragment(Shot)
        RichTextBox1.SelectedText = "<img" & Trim(Str(UBound(Images))) & ">"
    End Sub

    ''' <summary>Brings the editor back after a capture, or after Esc in the capture window.</summary>
    Public Sub FinishScreenshot()
        Me.Show()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' The RTF fragment, "{\pict" to its "}", of a PNG image held one character per byte as in
    ''' Images. Form3 builds ImagesWMF with it too, since Mono's RichTextBox gives no fragment for a
    ''' pasted bitmap.
    ''' </summary>
    Public Function PictureFragment(ByVal ImageBytes As String) As String
        Dim Fragment As New StringBuilder("{\pict\pngblip ")
        For Each C As Char In ImageBytes
            Fragment.Append(Hex(Asc(C)).PadLeft(2, "0"c))
        Next
        Return Fragment.Append("}").ToString
    End Function

    ''' <summary>
    ''' Remove Breaks: each line break of the body becomes a space, and with "Cut double spaces on
    ''' Remove Breaks" (DoubleSpace) every run of spaces shrinks to one. Formatting is kept.
    ''' </summary>
    Private Sub BreaksButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BreaksButton.Click
        Dim Txt As String = RichTextBox1.Text
        Dim Styles() As Integer = ReadStyles(Txt)
        Dim Kept As New StringBuilder
        Dim KeptStyles As New List(Of Integer)
        Dim C As Char
        Dim T As Integer
        For T = 0 To Txt.Length - 1
            C = Txt(T)
            If C = vbLf Then C = " "c
            If Not (C = " "c And FOptions.DoubleSpace.Checked AndAlso Kept.Length > 0 AndAlso Kept(Kept.Length - 1) = " "c) Then
                Kept.Append(C)
                KeptStyles.Add(Styles(T))
            End If
        Next
        SetBody(Kept.ToString, KeptStyles.ToArray)
    End Sub

    Private Sub BoldButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoldButton.Click
        ToggleStyle(1)
    End Sub

    Private Sub ItalicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalicButton.Click
        ToggleStyle(2)
    End Sub

    Private Sub UnderlineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnderlineButton.Click
        ToggleStyle(4)
    End Sub

    ''' <summary>
    ''' Turns bold (1), italic (2) or underline (4) on for the selected text, or off when all of it
    ''' has it already.
    ''' </summary>
    Private Sub ToggleStyle(ByVal Bit As Integer)
        Dim Txt As String = RichTextBox1.Text
        Dim Styles() As Integer = ReadStyles(Txt)
        Dim Start As Integer = RichTextBox1.SelectionStart
        Dim Length As Integer = RichTextBox1.SelectionLength
        Dim AllOn As Boolean = True
        Dim T As Integer
        If Length = 0 Then Exit Sub
        For T = Start To Start + Length - 1
            If (Styles(T) And Bit) = 0 Then AllOn = False
        Next
        For T = Start To Start + Length - 1
            If AllOn Then Styles(T) = Styles(T) And Not Bit Else Styles(T) = Styles(T) Or Bit
        Next
        SetBody(Txt, Styles)
        RichTextBox1.Select(Start, Length)
        RichTextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Shows the body PopupEditEvidence put into RichTextBox1.Text with its formatting: each pair
    ''' of lower-case &lt;b&gt;, &lt;i&gt; or &lt;u&gt; tags with something between them becomes bold,
    ''' italic or underline. Every other tag, "&lt;imgN&gt;" too, stays text, so that FormattedText
    ''' gives the same body back.
    ''' </summary>
    Public Sub ConvertFormatting()
        Dim Body As String = RichTextBox1.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        Dim Txt As New StringBuilder
        Dim Styles As New List(Of Integer)
        Dim Cur As Integer = 0
        Dim P As Integer = 0
        Dim Bit As Integer
        Do While P < Body.Length
            Bit = TagBit(Body, P)
            If Bit > 0 AndAlso (Cur And Bit) = 0 AndAlso Body.IndexOf("</" & TagName(Bit) & ">", P + 3, StringComparison.Ordinal) > P + 3 Then
                Cur = Cur Or Bit
                P = P + 3
            ElseIf Bit < 0 AndAlso (Cur And -Bit) <> 0 Then
                Cur = Cur And Not -Bit
                P = P + 4
            Else
                Txt.Append(Body(P))
                Styles.Add(Cur)
                P = P + 1
            End If
        Loop
        SetBody(Txt.ToString, Styles.ToArray)
    End Sub

    ''' <summary>1, 2 or 4 for a &lt;b&gt;, &lt;i&gt; or &lt;u&gt; tag at position P of s, minus that for its closing tag, else 0.</summary>
    Private Function TagBit(ByVal s As String, ByVal P As Integer) As Integer
        For Each Bit As Integer In New Integer() {1, 2, 4}
            If String.CompareOrdinal(s, P, "<" & TagName(Bit) & ">", 0, 3) = 0 Then Return Bit
            If String.CompareOrdinal(s, P, "</" & TagName(Bit) & ">", 0, 4) = 0 Then Return -Bit
        Next
        Return 0
    End Function

    Private Function TagName(ByVal Bit As Integer) As String
        Select Case Bit
            Case 1 : Return "b"
            Case 2 : Return "i"
            Case Else : Return "u"
        End Select
    End Function

    ''' <summary>
    ''' The body as it is stored: the text of RichTextBox1 with &lt;b&gt;, &lt;i&gt; and &lt;u&gt; tags
    ''' around its styled runs.
    ''' </summary>
    Private Function FormattedText() As String
        Dim Txt As String = RichTextBox1.Text
        Return TaggedText(Txt, ReadStyles(Txt))
    End Function

    ''' <summary>
    ''' Txt with tags around the runs of each style (1 bold, 2 italic, 4 underline). A tag stays
    ''' open while the characters keep its style, tags open in the order b, i, u and close
    ''' innermost first: the inverse of ConvertFormatting.
    ''' </summary>
    Private Function TaggedText(ByVal Txt As String, ByVal Styles() As Integer) As String
        Dim Out As New StringBuilder
        Dim Open As New List(Of Integer)
        Dim T, Want, Keep, K As Integer
        For T = 0 To Txt.Length
            If T < Txt.Length Then Want = Styles(T) Else Want = 0
            Keep = 0
            Do While Keep < Open.Count AndAlso (Want And Open(Keep)) <> 0
                Keep = Keep + 1
            Loop
            For K = Open.Count - 1 To Keep Step -1
                Out.Append("</" & TagName(Open(K)) & ">")
                Open.RemoveAt(K)
            Next
            For Each Bit As Integer In New Integer() {1, 2, 4}
                If (Want And Bit) <> 0 And Not Open.Contains(Bit) Then
                    Out.Append("<" & TagName(Bit) & ">")
                    Open.Add(Bit)
                End If
            Next
            If T < Txt.Length Then Out.Append(Txt(T))
        Next
        Return Out.ToString
    End Function

    ''' <summary>
    ''' Writes Txt into RichTextBox1 as RTF with a style per character (1 bold, 2 italic,
    ''' 4 underline). Mono's RTF reader drops the style of a one-character run, so each character
    ''' that reads back otherwise is set once more through SelectionFont.
    ''' </summary>
    Private Sub SetBody(ByVal Txt As String, ByVal Styles() As Integer)
        Dim Rtf As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 " & RichTextBox1.Font.Name & ";}}\f0\fs" & CInt(RichTextBox1.Font.SizeInPoints * 2) & " ")
        Dim Cur As Integer = 0
        Dim T, Code As Integer
        Dim Shown() As Integer
        BreakStyles.Clear()
        For T = 0 To Txt.Length - 1
            If Txt(T) = vbLf Then
                BreakStyles.Add(Styles(T))
                Rtf.Append("\par ")
            Else
                If ((Styles(T) Xor Cur) And 1) <> 0 Then Rtf.Append(If((Styles(T) And 1) <> 0, "\b ", "\b0 "))
                If ((Styles(T) Xor Cur) And 2) <> 0 Then Rtf.Append(If((Styles(T) And 2) <> 0, "\i ", "\i0 "))
                If ((Styles(T) Xor Cur) And 4) <> 0 Then Rtf.Append(If((Styles(T) And 4) <> 0, "\ul ", "\ulnone "))
                Cur = Styles(T)
                Code = AscW(Txt(T))
                If Txt(T) = "\"c Or Txt(T) = "{"c Or Txt(T) = "}"c Then
                    Rtf.Append("\" & Txt(T))
                ElseIf Txt(T) = vbTab Then
                    Rtf.Append("\tab ")
                ElseIf Code > 127 Then
                    ' \u takes a signed 16-bit number and is followed by one stand-in character.
                    If Code > 32767 Then Code = Code - 65536
                    Rtf.Append("\u" & Code & "?")
                Else
                    Rtf.Append(Txt(T))
                End If
            End If
        Next
        ' Mono's RichTextBox drops its formatting when its handle is made (as the form first shows),
        ' so the handle is made first.
        Dim BodyHandle As IntPtr = RichTextBox1.Handle
        RichTextBox1.Rtf = Rtf.Append("}").ToString
        BreakStylesText = RichTextBox1.Text
        Shown = ReadStyles(BreakStylesText)
        For T = 0 To Math.Min(Txt.Length, BreakStylesText.Length) - 1
            If Txt(T) <> vbLf And Shown(T) <> Styles(T) Then
                RichTextBox1.Select(T, 1)
                RichTextBox1.SelectionFont = New Font(RichTextBox1.Font, CType(Styles(T), FontStyle))
            End If
        Next
        RichTextBox1.Select(0, 0)
    End Sub

    ''' <summary>
    ''' The style of each character of Txt, which is RichTextBox1.Text: 1 bold, 2 italic,
    ''' 4 underline, read from RichTextBox1.Rtf. The characters come from Txt, so the walk through
    ''' the RTF only counts what each token stands for. Mono writes a character above 255 as \' and
    ''' all of its hex digits, and in a run that also holds a backslash or a brace may double the
    ''' backslash of such a token or leave a backslash or brace bare; those are read as meant, but
    ''' for a bare backslash before a letter, which reads as a control word. A line break takes the
    ''' style SetBody gave it while the text is unchanged, otherwise the style shared by the
    ''' characters on both sides of it.
    ''' </summary>
    Private Function ReadStyles(ByVal Txt As String) As Integer()
        Dim Rtf As String = RichTextBox1.Rtf
        Dim Styles(Txt.Length - 1) As Integer
        Dim Outer As New Stack(Of Integer)
        Dim Cur, T, R, Skip, Fallback, Digits, Before, After, Break As Integer
        Dim Word, Param, Hx As String
        Dim Token As Match
        Dim C As Char
        Dim Counted, IsUnicode As Boolean
        Dim MonoText As Integer = Rtf.IndexOf(MonoHeader, StringComparison.Ordinal)
        ' After its header Mono writes no groups and leaves some braces of the text bare, so there
        ' every brace is a character.
        If MonoText >= 0 Then R = MonoText + MonoHeader.Length
        Fallback = 1
        Do While R < Rtf.Length And T < Txt.Length
            C = Rtf(R)
            Counted = False
            IsUnicode = False
            If (C = "{"c Or C = "}"c) And MonoText >= 0 Then
                R = R + 1
                Counted = True
            ElseIf C = "{"c Then
                ' Font and colour tables, pictures and the like hold no text of the body.
                Word = Regex.Match(Rtf.Substring(R + 1), "^\\(\*|[a-z]+)").Value
                If InStr(" \* \fonttbl \colortbl \stylesheet \info \pict \object \listtable \listoverridetable ", " " & Word & " ") > 0 Then
                    R = GroupEnd(Rtf, R)
                Else
                    Outer.Push(Cur)
                    R = R + 1
                End If
            ElseIf C = "}"c Then
                If Outer.Count > 0 Then Cur = Outer.Pop()
                R = R + 1
            ElseIf C = vbCr Or C = vbLf Then
                R = R + 1
            ElseIf C = "\"c And R + 1 < Rtf.Length Then
                Token = Regex.Match(Rtf.Substring(R, Math.Min(40, Rtf.Length - R)), "^\\([a-zA-Z]+)(-?[0-9]*) ?")
                If Token.Success Then
                    Word = Token.Groups(1).Value
                    Param = Token.Groups(2).Value
                    R = R + Token.Length
                    Select Case Word
                        Case "b" : If Param = "0" Then Cur = Cur And Not 1 Else Cur = Cur Or 1
                        Case "i" : If Param = "0" Then Cur = Cur And Not 2 Else Cur = Cur Or 2
                        Case "ul" : If Param = "0" Then Cur = Cur And Not 4 Else Cur = Cur Or 4
                        Case "ulnone" : Cur = Cur And Not 4
                        Case "plain" : Cur = 0
                        Case "uc" : Fallback = CInt(Val(Param))
                        Case "u"
                            Counted = True
                            IsUnicode = True
                        Case "par", "line", "tab", "emdash", "endash", "lquote", "rquote", "ldblquote", "rdblquote", "bullet"
                            Counted = True
                    End Select
                ElseIf Rtf(R + 1) = "'"c Then
                    Digits = 2
                    Hx = Hex(AscW(Txt(T)))
                    If AscW(Txt(T)) > 255 AndAlso String.Compare(Rtf, R + 2, Hx, 0, Hx.Length, StringComparison.OrdinalIgnoreCase) = 0 Then Digits = Hx.Length
                    R = R + 2 + Digits
                    Counted = True
                ElseIf Rtf(R + 1) = "\"c And R + 2 < Rtf.Length AndAlso Rtf(R + 2) = "'"c And Not (Txt(T) = "\"c And T + 1 < Txt.Length AndAlso Txt(T + 1) = "'"c) Then
                    ' Mono's doubled backslash of a \' token, or a bare backslash before one.
                    R = R + 1
                    Counted = (Txt(T) = "\"c)
                ElseIf MonoText >= 0 And Txt(T) = "\"c And InStr("\{}'", Rtf(R + 1)) = 0 Then
                    R = R + 1
                    Counted = True
                Else
                    Counted = (InStr("\{}~_", Rtf(R + 1)) > 0)
                    R = R + 2
                End If
            Else
                R = R + 1
                Counted = True
            End If
            If Counted Then
                If Skip > 0 Then
                    Skip = Skip - 1
                Else
                    Styles(T) = Cur
                    T = T + 1
                    If IsUnicode Then Skip = Fallback
                End If
            End If
        Loop

        Before = 0
        For T = 0 To Txt.Length - 1
            If Txt(T) <> vbLf Then
                Before = Styles(T)
            Else
                After = 0
                For R = T + 1 To Txt.Length - 1
                    If Txt(R) <> vbLf Then
                        After = Styles(R)
                        Exit For
                    End If
                Next
                If Txt = BreakStylesText And Break < BreakStyles.Count Then Styles(T) = BreakStyles(Break) Else Styles(T) = Before And After
                Break = Break + 1
            End If
        Next
        Return Styles
    End Function

    ''' <summary>The position just after the group that opens at position R of Rtf.</summary>
    Private Function GroupEnd(ByVal Rtf As String, ByVal R As Integer) As Integer
        Dim Depth As Integer = 0
        Do While R < Rtf.Length
            Select Case Rtf(R)
                Case "\"c : R = R + 1
                Case "{"c : Depth = Depth + 1
                Case "}"c
                    Depth = Depth - 1
                    If Depth = 0 Then Return R + 1
            End Select
            R = R + 1
        Loop
        Return R
    End Function

    ''' <summary>
    ''' The first stage of the export chain (export, print and bulk export) for card bodies, text
    ''' blocks and the brief information: a closing b, i or u tag right after a line break moves
    ''' before it, an opening one right before a break moves after it, and pairs left empty go, so
    ''' no style runs over a break or around nothing. All other text, tags and "&lt;imgN&gt;" stay.
    ''' </summary>
    Public Function BreakFormattingCleanup(ByVal s As String) As String
        Dim Before As String
        Do
            Before = s
            s = Regex.Replace(s, "(\r?\n)(</[biu]>)", "$2$1", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<[biu]>)(\r?\n)", "$2$1", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<([biu])></\1>", "", RegexOptions.IgnoreCase)
        Loop While s <> Before
        Return s
    End Function
End Class
