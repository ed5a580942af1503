' Converts angle-bracket markup in a string into a compact control-code form, and lets the user
' insert snippets from a combo box into a text box. ReparseStyleData first swaps each fixed tag
' for Chr(27) (opening or standalone) or Chr(28) (closing) plus a short code. It then repeatedly
' asks GetFormattingCode for the first remaining tag of each parameterised kind and splices in an
' encoded form until none is left. Option Compare Text makes the Replace calls and the tag-name
' InStr case-insensitive, so "<b>" and "<B>" convert alike. The combo handler works only on
' TextBox9 and ComboBox4 and shares no state with the parser.
Option Compare Text

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the snippets offered for insertion; the handler below splices its selected item into
    ''' TextBox9 at the caret.
    ''' </summary>
    Private ComboBox4 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Returns the converted string. Each fixed Find string includes its closing "&gt;", so
    ''' "&lt;I&gt;" cannot consume "&lt;I1&gt;" or "&lt;INDENT 5&gt;", and "&lt;LI&gt;" cannot
    ''' consume "&lt;LINE&gt;".
    ''' </summary>
    Function ReparseStyleData(ByVal StyleToParse As String) As String
        'Begin conversions (ie. <B> ? ^VFB format]
        StyleToParse = Replace(StyleToParse, "<B>", Chr(27) + "FB")
        StyleToParse = Replace(StyleToParse, "</B>", Chr(28) + "FB")
        StyleToParse = Replace(StyleToParse, "<I>", Chr(27) + "FI")
        StyleToParse = Replace(StyleToParse, "</I>", Chr(28) + "FI")
        StyleToParse = Replace(StyleToParse, "<U>", Chr(27) + "FU")
        StyleToParse = Replace(StyleToParse, "</U>", Chr(28) + "FU")
        StyleToParse = Replace(StyleToParse, "<JLEFT>", Chr(27) + "JL")
        StyleToParse = Replace(StyleToParse, "</JLEFT>", Chr(28) + "JL")
        StyleToParse = Replace(StyleToParse, "<JRIGHT>", Chr(27) + "JR")
        StyleToParse = Replace(StyleToParse, "</JRIGHT>", Chr(28) + "JR")
        StyleToParse = Replace(StyleToParse, "<JCENTER>", Chr(27) + "JC")
        StyleToParse = Replace(StyleToParse, "</JCENTER>", Chr(28) + "JC")
        StyleToParse = Replace(StyleToParse, "<STRIKE>", Chr(27) + "FS")
        StyleToParse = Replace(StyleToParse, "</STRIKE>", Chr(28) + "FS")
        StyleToParse = Replace(StyleToParse, "<SUPER>", Chr(27) + "Fa")
        StyleToParse = Replace(StyleToParse, "</SUPER>", Chr(28) + "Fa")
        StyleToParse = Replace(StyleToParse, "<SUB>", Chr(27) + "Fb")
        StyleToParse = Replace(StyleToParse, "</SUB>", Chr(28) + "Fb")
        StyleToParse = Replace(StyleToParse, "<URL>", Chr(27) + "HY")
        StyleToParse = Replace(StyleToParse, "</URL>", Chr(28) + "HY")
        StyleToParse = Replace(StyleToParse, "<UL>", Chr(27) + "LU")
        StyleToParse = Replace(StyleToParse, "</UL>", Chr(28) + "LU")
        StyleToParse = Replace(StyleToParse, "<OL>", Chr(27) + "LO")
        StyleToParse = Replace(StyleToParse, "</OL>", Chr(28) + "LO")
        StyleToParse = Replace(StyleToParse, "<LI>", Chr(27) + "LI")
        StyleToParse = Replace(StyleToParse, "</LI>", Chr(28) + "LI")
        StyleToParse = Replace(StyleToParse, "<BOX>", Chr(27) + "FO")
        StyleToParse = Replace(StyleToParse, "</BOX>", Chr(28) + "FO")
        StyleToParse = Replace(StyleToParse, "<SHADOW>", Chr(27) + "FD")
        StyleToParse = Replace(StyleToParse, "</SHADOW>", Chr(28) + "FD")
        StyleToParse = Replace(StyleToParse, "<LOCK>", Chr(27) + "ME")
        StyleToParse = Replace(StyleToParse, "</LOCK>", Chr(28) + "ME")
        StyleToParse = Replace(StyleToParse, "<KEEP>", Chr(27) + "MP")
        StyleToParse = Replace(StyleToParse, "</KEEP>", Chr(28) + "MP")
        ' Break, page-number, leader, tab and line tags stand alone, so only the Chr(27) form
        ' exists for them.
        StyleToParse = Replace(StyleToParse, "<BREAK>", Chr(27) + "BR")
        StyleToParse = Replace(StyleToParse, "<HALFBREAK>", Chr(27) + "BH")
        StyleToParse = Replace(StyleToParse, "<PAGEBREAK>", Chr(27) + "BP")
        StyleToParse = Replace(StyleToParse, "<PAGENUM>", Chr(27) + "IP")
        StyleToParse = Replace(StyleToParse, "<PAGECOUNT>", Chr(27) + "IC")
        StyleToParse = Replace(StyleToParse, "<LEADER>", Chr(27) + "IL")
        StyleToParse = Replace(StyleToParse, "<RTAB>", Chr(27) + "IT")
        StyleToParse = Replace(StyleToParse, "<MTAB>", Chr(27) + "IM")
        StyleToParse = Replace(StyleToParse, "<TAB>", Chr(27) + "IQ")
        StyleToParse = Replace(StyleToParse, "<LINE>", Chr(27) + "IB")
        StyleToParse = Replace(StyleToParse, "<I1>", Chr(27) + "I1")
        StyleToParse = Replace(StyleToParse, "</I1>", Chr(28) + "I1")
        StyleToParse = Replace(StyleToParse, "<I2>", Chr(27) + "I2")
        StyleToParse = Replace(StyleToParse, "</I2>", Chr(28) + "I2")
        StyleToParse = Replace(StyleToParse, "<I3>", Chr(27) + "I3")
        StyleToParse = Replace(StyleToParse, "</I3>", Chr(28) + "I3")
        StyleToParse = Replace(StyleToParse, "<I4>", Chr(27) + "I4")
        StyleToParse = Replace(StyleToParse, "</I4>", Chr(28) + "I4")
        StyleToParse = Replace(StyleToParse, "<I5>", Chr(27) + "I5")
        StyleToParse = Replace(StyleToParse, "</I5>", Chr(28) + "I5")
        StyleToParse = Replace(StyleToParse, "<I6>", Chr(27) + "I6")
        StyleToParse = Replace(StyleToParse, "</I6>", Chr(28) + "I6")
        StyleToParse = Replace(StyleToParse, "<I7>", Chr(27) + "I7")
        StyleToParse = Replace(StyleToParse, "</I7>", Chr(28) + "I7")
        StyleToParse = Replace(StyleToParse, "<I8>", Chr(27) + "I8")
        StyleToParse = Replace(StyleToParse, "</I8>", Chr(28) + "I8")
        StyleToParse = Replace(StyleToParse, "<I9>", Chr(27) + "I9")
        StyleToParse = Replace(StyleToParse, "</I9>", Chr(28) + "I9")
        StyleToParse = Replace(StyleToParse, "<S1>", Chr(27) + "S1")
        StyleToParse = Replace(StyleToParse, "</S1>", Chr(28) + "S1")
        StyleToParse = Replace(StyleToParse, "<S2>", Chr(27) + "S2")
        StyleToParse = Replace(StyleToParse, "</S2>", Chr(28) + "S2")
        StyleToParse = Replace(StyleToParse, "<S3>", Chr(27) + "S3")
        StyleToParse = Replace(StyleToParse, "</S3>", Chr(28) + "S3")
        StyleToParse = Replace(StyleToParse, "<S4>", Chr(27) + "S4")
        StyleToParse = Replace(StyleToParse, "</S4>", Chr(28) + "S4")
        StyleToParse = Replace(StyleToParse, "<S5>", Chr(27) + "S5")
        StyleToParse = Replace(StyleToParse, "</S5>", Chr(28) + "S5")
        StyleToParse = Replace(StyleToParse, "<S6>", Chr(27) + "S6")
        StyleToParse = Replace(StyleToParse, "</S6>", Chr(28) + "S6")

        ' BC is the 1-based tag position from GetFormattingCode, with 0 meaning none is left;
        ' CodeString receives the full tag text up to its ">".
        Dim BC As Integer
        Dim CodeString As String = ""

        'Set indents
        BC = GetFormattingCode(StyleToParse, "<INDENT", CodeString)
        ' Each loop re-searches from the start after every splice, and the splice removes the tag,
        ' so the loop ends when no occurrence followed by a ">" remains. Numeric tags read three
        ' characters right after the name; Val skips a leading space and stops at ">", and the
        ' number is stored as one character offset by 29.
        Do While BC
            ' Example: "<INDENT 5>" gives Mid(CodeString, 8, 3) = " 5>" and Val = 5, so the tag
            ' becomes Chr(27) + "P" + Chr(34). The tail resumes at BC + Len(CodeString), just
            ' after the ">". The number must fit the three-character window, separator included.
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "P" + Chr(Val(Mid(CodeString, 8, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<INDENT", CodeString)
        Loop
        'Clear indents
        BC = GetFormattingCode(StyleToParse, "</INDENT", CodeString)
        Do While BC
            ' The closing form uses the same letter with Chr(28); its window starts one position
            ' later because of the "/".
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "P" + Chr(Val(Mid(CodeString, 9, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</INDENT", CodeString)
        Loop
        'Set font sizes
        BC = GetFormattingCode(StyleToParse, "<SIZE", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "T" + Chr(Val(Mid(CodeString, 6, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<SIZE", CodeString)
        Loop
        'Clear font sizes
        BC = GetFormattingCode(StyleToParse, "</SIZE", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "T" + Chr(Val(Mid(CodeString, 7, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</SIZE", CodeString)
        Loop
        'Margins
        BC = GetFormattingCode(StyleToParse, "<MARGINTOP", CodeString)
        Do While BC
            ' Margin tags have no closing form. "<MARGINTOP 3>" reads " 3>" from position 11 and
            ' becomes Chr(27) + "t" + Chr(32).
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "t" + Chr(Val(Mid(CodeString, 11, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<MARGINTOP", CodeString)
        Loop
        'Set margin bottoms
        BC = GetFormattingCode(StyleToParse, "<MARGINBOTTOM", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "b" + Chr(Val(Mid(CodeString, 14, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<MARGINBOTTOM", CodeString)
        Loop
        'Spacing
        BC = GetFormattingCode(StyleToParse, "<SPACING", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "s" + Chr(Val(Mid(CodeString, 9, 3)) + 29) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<SPACING", CodeString)
        Loop
        'Foreground colors
        BC = GetFormattingCode(StyleToParse, "<COLOR", CodeString)
        ' Text-valued tags keep their argument. It starts two characters after the name, skipping
        ' one separator, and ends before ">". It is preceded by one character holding its length
        ' plus 29.
        Do While BC
            ' Example: "<COLOR red>" has length 11, so Mid(CodeString, 8, 3) = "red" and the
            ' result is Chr(27) + "CF" + Chr(32) + "red". A tag with nothing after the name, such
            ' as "<COLOR>", gives Mid a length of -1, which raises an exception.
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "CF" + Chr(Len(Mid(CodeString, 8, Len(CodeString) - 8)) + 29) + Mid(CodeString, 8, Len(CodeString) - 8) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<COLOR", CodeString)
        Loop
        'Clear foreground colors
        BC = GetFormattingCode(StyleToParse, "</COLOR", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "CF" + Chr(Len(Mid(CodeString, 9, Len(CodeString) - 9)) + 29) + Mid(CodeString, 9, Len(CodeString) - 9) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</COLOR", CodeString)
        Loop
        'Background colors
        BC = GetFormattingCode(StyleToParse, "<BCOLOR", CodeString)
        ' "<COLOR" never matches inside "<BCOLOR" or "<BLOCKBCOLOR", because the character after
        ' "<" differs, so each colour kind is found only by its own loop.
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "CB" + Chr(Len(Mid(CodeString, 9, Len(CodeString) - 9)) + 29) + Mid(CodeString, 9, Len(CodeString) - 9) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<BCOLOR", CodeString)
        Loop
        'Clear background colors
        BC = GetFormattingCode(StyleToParse, "</BCOLOR", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "CB" + Chr(Len(Mid(CodeString, 10, Len(CodeString) - 10)) + 29) + Mid(CodeString, 10, Len(CodeString) - 10) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</BCOLOR", CodeString)
        Loop
        'Block background colors
        BC = GetFormattingCode(StyleToParse, "<BLOCKBCOLOR", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "CP" + Chr(Len(Mid(CodeString, 14, Len(CodeString) - 14)) + 29) + Mid(CodeString, 14, Len(CodeString) - 14) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<BLOCKBCOLOR", CodeString)
        Loop
        'Clear block background colors
        BC = GetFormattingCode(StyleToParse, "</BLOCKBCOLOR", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "CP" + Chr(Len(Mid(CodeString, 15, Len(CodeString) - 15)) + 29) + Mid(CodeString, 15, Len(CodeString) - 15) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</BLOCKBCOLOR", CodeString)
        Loop
        'Fonts
        BC = GetFormattingCode(StyleToParse, "<FONT", CodeString)
        Do While BC
            ' Example: "<FONT Arial>" (length 12) yields Mid(CodeString, 7, 5) = "Arial", giving
            ' Chr(27) + "FT" + Chr(34) + "Arial".
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "FT" + Chr(Len(Mid(CodeString, 7, Len(CodeString) - 7)) + 29) + Mid(CodeString, 7, Len(CodeString) - 7) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<FONT", CodeString)
        Loop
        'Clear fonts
        BC = GetFormattingCode(StyleToParse, "</FONT", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(28) + "FT" + Chr(Len(Mid(CodeString, 8, Len(CodeString) - 8)) + 29) + Mid(CodeString, 8, Len(CodeString) - 8) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "</FONT", CodeString)
        Loop
        'Set styles
        BC = GetFormattingCode(StyleToParse, "<STYLE", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "ST" + Chr(Len(Mid(CodeString, 8, Len(CodeString) - 8)) + 29) + Mid(CodeString, 8, Len(CodeString) - 8) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<STYLE", CodeString)
        Loop
        ' Named styles have no closing tags. "<CHARSTYLE" and "<STYLE" cannot match each other,
        ' since neither name with its "<" appears inside the other.
        BC = GetFormattingCode(StyleToParse, "<CHARSTYLE", CodeString)
        Do While BC
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "SC" + Chr(Len(Mid(CodeString, 12, Len(CodeString) - 12)) + 29) + Mid(CodeString, 12, Len(CodeString) - 12) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<CHARSTYLE", CodeString)
        Loop
        'Unicode
        BC = GetFormattingCode(StyleToParse, "<UNICODE", CodeString)
        Do While BC
            ' The code point is everything after position 8, read by Val (which stops at ">") and
            ' passed through CInt to MKI. Unlike the text tags, no length character precedes MKI's
            ' result.
            StyleToParse = Mid(StyleToParse, 1, BC - 1) + Chr(27) + "UN" + MKI(CInt(Val(Mid(CodeString, 9)))) + Mid(StyleToParse, BC + Len(CodeString))
            BC = GetFormattingCode(StyleToParse, "<UNICODE", CodeString)
        Loop
        ' Unknown tags, and parameterised tags with no ">" after them, come back unchanged.
        Return (StyleToParse)
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first match of Search, or 0 when there is none or no
    ''' "&gt;" follows it. TextOut then receives the whole tag from that position through the first
    ''' "&gt;" after it, or "" when there is no match. TextIn is not changed.
    ''' </summary>
    Function GetFormattingCode(ByRef TextIn As String, ByVal Search As String, ByRef TextOut As String) As Integer
        ' This InStr follows Option Compare Text, so Search "<SIZE" also finds "<size".
        GetFormattingCode = InStr(TextIn, Search)
        ' Example: TextIn "ab<SIZE 12>cd" with Search "<SIZE" gives 3. The first ">" from position
        ' 3 is at 11, so TextOut is Mid(TextIn, 3, 9) = "<SIZE 12>".
        If GetFormattingCode <> 0 AndAlso InStr(GetFormattingCode, TextIn, ">", CompareMethod.Binary) = 0 Then GetFormattingCode = 0
        If GetFormattingCode = 0 Then
            TextOut = ""
        Else
            ' The ">" search is binary and starts at the match; a name with no ">" after it is
            ' plain text, not a tag.
            TextOut = Mid(TextIn, GetFormattingCode, InStr(GetFormattingCode, TextIn, ">", CompareMethod.Binary) - GetFormattingCode + 1)
        End If
    End Function

    ''' <summary>
    ''' Inserts the chosen item at TextBox9's caret, leaving any selected text in place, and puts
    ''' the caret just after the inserted text.
    ''' </summary>
    Public Sub ComboBox4SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim BC As Integer
        ' The caret is saved first because assigning Text resets the selection to the start.
        BC = TextBox9.SelectionStart
        ' Left keeps the text before the caret and Mid from SelectionStart + 1 keeps the rest;
        ' with the caret at 0 the item is prepended.
        TextBox9.Text = Microsoft.VisualBasic.Left(TextBox9.Text, TextBox9.SelectionStart) + ComboBox4.SelectedItem + Mid(TextBox9.Text, TextBox9.SelectionStart + 1)
        TextBox9.Focus()
        ' The length is cleared first, so the next line places a bare caret rather than a
        ' selection.
        TextBox9.SelectionLength = 0
        ' Example: a caret at 4 and the item "<B>" leave the caret at 7, just after the inserted
        ' text.
        TextBox9.SelectionStart = BC + Len(ComboBox4.SelectedItem)
        ' Resetting to -1 lets a later choice of the same item count as a change again and raise
        ' SelectedIndexChanged.
        ComboBox4.SelectedIndex = -1
    End Sub

End Class
