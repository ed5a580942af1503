' Edits a set of template text boxes, letting the user splice entries picked from combo boxes and
' formatting tags in at the caret. Each combo handler inserts its selected item into one fixed
' text box, moves the caret past it and clears the combo. Each text box's Leave handler stores a
' numeric code in TFocused. Clicking a formatting button takes focus from the box first, so the
' button reads that code to find the box to edit. Each button keeps an on/off state in its Tag and
' BackColor: one click inserts an opening tag and the next inserts the matching closing tag.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Private ComboBox12 As System.Windows.Forms.ComboBox
    Friend TextBox17 As System.Windows.Forms.TextBox
    Friend MultipleParagraphs As System.Windows.Forms.TextBox
    Friend UnderlineEnd As System.Windows.Forms.TextBox
    Friend UnderlinePlain As System.Windows.Forms.TextBox
    Friend textBox16 As System.Windows.Forms.TextBox
    Friend textBox15 As System.Windows.Forms.TextBox
    Friend CharacterBox As System.Windows.Forms.TextBox
    Friend UnderlineStart As System.Windows.Forms.TextBox
    Friend ParagraphBox As System.Windows.Forms.TextBox
    Friend TextBox10 As System.Windows.Forms.TextBox
    Friend TextBox11 As System.Windows.Forms.TextBox
    Friend TextBox12 As System.Windows.Forms.TextBox
    Friend TextBox14 As System.Windows.Forms.TextBox
    Friend TextBox13 As System.Windows.Forms.TextBox
    Friend TextBox9 As System.Windows.Forms.TextBox
    Friend Strike1 As System.Windows.Forms.Button
    Friend Underline1 As System.Windows.Forms.Button
    Friend Italic1 As System.Windows.Forms.Button
    Friend Bold1 As System.Windows.Forms.Button
    Private ComboBox3 As System.Windows.Forms.ComboBox
    Private ComboBox2 As System.Windows.Forms.ComboBox
    Private ComboBox1 As System.Windows.Forms.ComboBox
    Friend TextBox3 As System.Windows.Forms.TextBox
    Friend TextBox2 As System.Windows.Forms.TextBox
    Friend TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Code of the text box that most recently lost focus, set by the Leave handlers below and read
    ''' by the formatting buttons. It starts at 0, which matches no branch in those buttons, so
    ''' before any box has been left they edit TextBox1.
    ''' </summary>
    Dim TFocused As Integer
    Dim Stylesheet(2, 0) As String
    Dim Charsheet(2, 0) As String

    'OTHER CODE*******************************************************************************************

    Public Sub New()
        ' The base form is constructed before InitializeComponent creates the controls declared
        ' above; the handlers below use those controls and need them to exist.
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the form instance and everything typed into its boxes remain
    ''' for the next time it is shown.
    ''' </summary>
    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub


    ''' <summary>
    ''' While FForm3.Exiting is true the close goes ahead normally. In every other case the close is
    ''' cancelled and the form only hidden, so user-initiated closes never dispose it.
    ''' </summary>
    Public Sub Form6_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub

    'COMBOBOXES******************************************************************************************
    Public Sub ComboBox1SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The caret position is saved first because assigning Text below resets the selection, and
        ' the saved value is needed to put the caret back.
        Dim s4 As Integer
        'Gets location of cursor and inserts variable at that location as well as repositioning cursor
        s4 = TextBox1.SelectionStart
        ' Splits the text at the caret and puts the selected item between the halves. For example,
        ' "Hello world" with the caret at 5 and item "ab" gives Left = "Hello" and Mid from 6 = "
        ' world", so the result is "Helloab world".
        TextBox1.Text = Strings.Left(TextBox1.Text, TextBox1.SelectionStart) + ComboBox1.SelectedItem + Mid$(TextBox1.Text, TextBox1.SelectionStart + 1)
        TextBox1.Focus()
        TextBox1.SelectionLength = 0
        ' Places the caret right after the inserted item. In the example that is 5 + 2 = 7, so
        ' further typing continues after the insertion.
        TextBox1.SelectionStart = s4 + Len(ComboBox1.SelectedItem)
        ' Clearing the selection leaves the combo empty, so the same entry can be picked again to
        ' insert it a second time.
        ComboBox1.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Same insertion as the ComboBox1 handler, but ComboBox2 feeds TextBox2.
    ''' </summary>
    Public Sub ComboBox2SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s5 As Integer
        'Gets location of cursor and inserts variable at that location as well as repositioning cursor
        s5 = TextBox2.SelectionStart
        TextBox2.Text = Strings.Left(TextBox2.Text, TextBox2.SelectionStart) + ComboBox2.SelectedItem + Mid$(TextBox2.Text, TextBox2.SelectionStart + 1)
        TextBox2.Focus()
        TextBox2.SelectionLength = 0
        TextBox2.SelectionStart = s5 + Len(ComboBox2.SelectedItem)
        ComboBox2.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Same insertion as the ComboBox1 handler, but ComboBox3 feeds TextBox3.
    ''' </summary>
    Public Sub ComboBox3SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s6 As Integer
        'Gets location of cursor and inserts variable at that location as well as repositioning cursor
        s6 = TextBox3.SelectionStart
        TextBox3.Text = Strings.Left(TextBox3.Text, TextBox3.SelectionStart) + ComboBox3.SelectedItem + Mid$(TextBox3.Text, TextBox3.SelectionStart + 1)
        TextBox3.Focus()
        TextBox3.SelectionLength = 0
        TextBox3.SelectionStart = s6 + Len(ComboBox3.SelectedItem)
        ComboBox3.SelectedIndex = -1
    End Sub


    ''' <summary>
    ''' Same insertion, with ComboBox12 feeding TextBox17. Its Leave code is 22, not 12.
    ''' </summary>
    Public Sub ComboBox12SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s6 As Integer
        'Gets location of cursor and inserts variable at that location as well as repositioning cursor
        s6 = TextBox17.SelectionStart
        TextBox17.Text = Strings.Left(TextBox17.Text, TextBox17.SelectionStart) + ComboBox12.SelectedItem + Mid$(TextBox17.Text, TextBox17.SelectionStart + 1)
        TextBox17.Focus()
        TextBox17.SelectionLength = 0
        TextBox17.SelectionStart = s6 + Len(ComboBox12.SelectedItem)
        ComboBox12.SelectedIndex = -1
    End Sub

    'Determines which box was last focused to know where to insert style start/stop code
    Public Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Leave fires when focus moves to a clicked formatting button, before that button's Click
        ' runs, so this code is already current when Bold1Click and the others read it.
        TFocused = 1
    End Sub
    Public Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 2
    End Sub
    Public Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 3
    End Sub
    Public Sub TextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Codes 4 through 8 make every formatting button exit without inserting anything.
        TFocused = 4
    End Sub
    Public Sub TextBox5_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 5
    End Sub
    Public Sub TextBox6_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 6
    End Sub
    Public Sub TextBox7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 7
    End Sub
    Public Sub TextBox8_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 8
    End Sub
    Public Sub TextBox9_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 9
    End Sub
    Public Sub TextBox10_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 10
    End Sub
    Public Sub TextBox11_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 11
    End Sub
    Public Sub TextBox12_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 12
    End Sub
    Public Sub TextBox13_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 13
    End Sub
    Public Sub TextBox14_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 14
    End Sub


    Public Sub ParagraphBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The focus code is stored before SaveParagraphStyle runs, so it is already updated
        ' whatever that call does.
        TFocused = 15
        SaveParagraphStyle()
    End Sub

    Public Sub TextBox16Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 16
    End Sub

    ''' <summary>
    ''' textBox15 uses code 17 and textBox16 uses 16. The formatting buttons use this same crossed
    ''' mapping, so changing one side means changing the other.
    ''' </summary>
    Public Sub TextBox15Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 17
    End Sub


    Public Sub CharacterBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Like ParagraphBoxLeave, records the code first and then calls SaveCharacterStyle.
        TFocused = 18
        SaveCharacterStyle()
    End Sub

    Public Sub UnderlineStartLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 19
    End Sub

    Public Sub UnderlineEndLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 20
    End Sub

    Public Sub UnderlinePlainLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 21
    End Sub

    Public Sub TextBox17Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 22
    End Sub

    Public Sub MultipleParagraphsLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 23
    End Sub

    'FORMATTING BUTTONS**********************************************************************************
    Public Sub Bold1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Works in two steps. It first turns TFocused into a target box, then inserts "<b>" or
        ' "</b>" at that box's caret depending on the button's toggle state.
        Dim i As Integer
        ' Defaults to TextBox1 so that codes matched by no branch below, such as the initial 0,
        ' still give a valid target.
        Dim ActiveText As Windows.Forms.TextBox = TextBox1

        If TFocused = 1 Then
            ActiveText = TextBox1
        End If
        If TFocused = 2 Then
            ActiveText = TextBox2
        End If
        If TFocused = 3 Then
            ActiveText = TextBox3
        End If
        ' Codes 4 through 8 leave the method here, so there is no tag, no colour change and no
        ' toggle flip.
        If TFocused >= 4 And TFocused < 9 Then
            Exit Sub
        End If
        If TFocused = 9 Then
            ActiveText = TextBox9
        End If
        If TFocused = 10 Then
            ActiveText = TextBox10
        End If
        If TFocused = 11 Then
            ActiveText = TextBox11
        End If
        If TFocused = 12 Then
            ActiveText = TextBox12
        End If
        If TFocused = 13 Then
            ActiveText = TextBox13
        End If
        If TFocused = 14 Then
            ActiveText = TextBox14
        End If
        If TFocused = 15 Then
            ActiveText = ParagraphBox
        End If
        If TFocused = 16 Then
            ActiveText = textBox16
        End If
        If TFocused = 17 Then
            ActiveText = textBox15
        End If
        If TFocused = 18 Then
            ActiveText = CharacterBox
        End If
        If TFocused = 19 Then
            ActiveText = UnderlineStart
        End If
        If TFocused = 20 Then
            ActiveText = UnderlineEnd
        End If
        If TFocused = 21 Then
            ActiveText = UnderlinePlain
        End If
        If TFocused = 22 Then
            ActiveText = TextBox17
        End If
        If TFocused = 23 Then
            ActiveText = MultipleParagraphs
        End If


        ' An empty or unset Tag counts as off. The state belongs to the button, not to a box, so
        ' an opening tag inserted in one box is closed by the next click even if that click edits
        ' a different box.
        If Bold1.Tag = "" Then
            ' The caret is saved before Text is reassigned, because the reassignment resets the
            ' selection.
            i = ActiveText.SelectionStart
            Bold1.BackColor = Color.Gray
            Bold1.Tag = "active"
            ' For "abc" with the caret at 1, this gives "a" + "<b>" + "bc" = "a<b>bc".
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "<b>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' Adds 3, the length of "<b>", so in the example the caret lands at 4, just inside the
            ' tag.
            ActiveText.SelectionStart = i + 3
        Else
            i = ActiveText.SelectionStart
            Bold1.ResetBackColor()
            Bold1.Tag = ""
            ' Continuing the example, typing "X" gives "a<b>Xbc" with the caret at 5. This click
            ' then gives "a<b>X" + "</b>" + "bc".
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "</b>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' Adds 4, the length of "</b>", so the caret moves to 9, after the closing tag.
            ActiveText.SelectionStart = i + 4
        End If
    End Sub

    ''' <summary>
    ''' Same box selection and toggle as Bold1Click, with "&lt;i&gt;" and "&lt;/i&gt;" and Italic1
    ''' holding its own independent state.
    ''' </summary>
    Public Sub Italic1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ActiveText As Windows.Forms.TextBox = TextBox1

        If TFocused = 1 Then
            ActiveText = TextBox1
        End If
        If TFocused = 2 Then
            ActiveText = TextBox2
        End If
        If TFocused = 3 Then
            ActiveText = TextBox3
        End If
        If TFocused >= 4 And TFocused < 9 Then
            Exit Sub
        End If
        If TFocused = 9 Then
            ActiveText = TextBox9
        End If
        If TFocused = 10 Then
            ActiveText = TextBox10
        End If
        If TFocused = 11 Then
            ActiveText = TextBox11
        End If
        If TFocused = 12 Then
            ActiveText = TextBox12
        End If
        If TFocused = 13 Then
            ActiveText = TextBox13
        End If
        If TFocused = 14 Then
            ActiveText = TextBox14
        End If
        If TFocused = 15 Then
            ActiveText = ParagraphBox
        End If
        If TFocused = 16 Then
            ActiveText = textBox16
        End If
        If TFocused = 17 Then
            ActiveText = textBox15
        End If
        If TFocused = 18 Then
            ActiveText = CharacterBox
        End If
        If TFocused = 19 Then
            ActiveText = UnderlineStart
        End If
        If TFocused = 20 Then
            ActiveText = UnderlineEnd
        End If
        If TFocused = 21 Then
            ActiveText = UnderlinePlain
        End If
        If TFocused = 22 Then
            ActiveText = TextBox17
        End If
        If TFocused = 23 Then
            ActiveText = MultipleParagraphs
        End If


        If Italic1.Tag = "" Then
            i = ActiveText.SelectionStart
            Italic1.BackColor = Color.Gray
            Italic1.Tag = "active"
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "<i>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' 3 is the length of "<i>".
            ActiveText.SelectionStart = i + 3
        Else
            i = ActiveText.SelectionStart
            Italic1.ResetBackColor()
            Italic1.Tag = ""
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "</i>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' 4 is the length of "</i>".
            ActiveText.SelectionStart = i + 4
        End If
    End Sub

    ''' <summary>
    ''' Same box selection and toggle as Bold1Click, with "&lt;u&gt;" and "&lt;/u&gt;" and
    ''' Underline1 holding its own state.
    ''' </summary>
    Public Sub Underline1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ActiveText As Windows.Forms.TextBox = TextBox1

        If TFocused = 1 Then
            ActiveText = TextBox1
        End If
        If TFocused = 2 Then
            ActiveText = TextBox2
        End If
        If TFocused = 3 Then
            ActiveText = TextBox3
        End If
        If TFocused >= 4 And TFocused < 9 Then
            Exit Sub
        End If
        If TFocused = 9 Then
            ActiveText = TextBox9
        End If
        If TFocused = 10 Then
            ActiveText = TextBox10
        End If
        If TFocused = 11 Then
            ActiveText = TextBox11
        End If
        If TFocused = 12 Then
            ActiveText = TextBox12
        End If
        If TFocused = 13 Then
            ActiveText = TextBox13
        End If
        If TFocused = 14 Then
            ActiveText = TextBox14
        End If
        If TFocused = 15 Then
            ActiveText = ParagraphBox
        End If
        If TFocused = 16 Then
            ActiveText = textBox16
        End If
        If TFocused = 17 Then
            ActiveText = textBox15
        End If
        If TFocused = 18 Then
            ActiveText = CharacterBox
        End If
        If TFocused = 19 Then
            ActiveText = UnderlineStart
        End If
        If TFocused = 20 Then
            ActiveText = UnderlineEnd
        End If
        If TFocused = 21 Then
            ActiveText = UnderlinePlain
        End If
        If TFocused = 22 Then
            ActiveText = TextBox17
        End If
        If TFocused = 23 Then
            ActiveText = MultipleParagraphs
        End If


        If Underline1.Tag = "" Then
            i = ActiveText.SelectionStart
            Underline1.BackColor = Color.Gray
            Underline1.Tag = "active"
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "<u>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ActiveText.SelectionStart = i + 3
        Else
            i = ActiveText.SelectionStart
            Underline1.ResetBackColor()
            Underline1.Tag = ""
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "</u>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' 4 is the length of "</u>".
            ActiveText.SelectionStart = i + 4
        End If
    End Sub

    ''' <summary>
    ''' Same box selection and toggle as Bold1Click, but the strike tags are longer, so the caret
    ''' offsets differ.
    ''' </summary>
    Public Sub Strike1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ActiveText As Windows.Forms.TextBox = TextBox1

        If TFocused = 1 Then
            ActiveText = TextBox1
        End If
        If TFocused = 2 Then
            ActiveText = TextBox2
        End If
        If TFocused = 3 Then
            ActiveText = TextBox3
        End If
        If TFocused >= 4 And TFocused < 9 Then
            Exit Sub
        End If
        If TFocused = 9 Then
            ActiveText = TextBox9
        End If
        If TFocused = 10 Then
            ActiveText = TextBox10
        End If
        If TFocused = 11 Then
            ActiveText = TextBox11
        End If
        If TFocused = 12 Then
            ActiveText = TextBox12
        End If
        If TFocused = 13 Then
            ActiveText = TextBox13
        End If
        If TFocused = 14 Then
            ActiveText = TextBox14
        End If
        If TFocused = 15 Then
            ActiveText = ParagraphBox
        End If
        If TFocused = 16 Then
            ActiveText = textBox16
        End If
        If TFocused = 17 Then
            ActiveText = textBox15
        End If
        If TFocused = 18 Then
            ActiveText = CharacterBox
        End If
        If TFocused = 19 Then
            ActiveText = UnderlineStart
        End If
        If TFocused = 20 Then
            ActiveText = UnderlineEnd
        End If
        If TFocused = 21 Then
            ActiveText = UnderlinePlain
        End If
        If TFocused = 22 Then
            ActiveText = TextBox17
        End If
        If TFocused = 23 Then
            ActiveText = MultipleParagraphs
        End If


        If Strike1.Tag = "" Then
            i = ActiveText.SelectionStart
            Strike1.BackColor = Color.Gray
            Strike1.Tag = "active"
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "<strike>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' 8 is the length of "<strike>". If the tag text changes, this offset must change with
            ' it, or the caret will land inside or beyond the tag.
            ActiveText.SelectionStart = i + 8
        Else
            i = ActiveText.SelectionStart
            Strike1.ResetBackColor()
            Strike1.Tag = ""
            ActiveText.Text = Strings.Left(ActiveText.Text, ActiveText.SelectionStart) + "</strike>" + Mid$(ActiveText.Text, ActiveText.SelectionStart + 1)
            ActiveText.Focus()
            ActiveText.SelectionLength = 0
            ' 9 is the length of "</strike>".
            ActiveText.SelectionStart = i + 9
        End If
    End Sub

End Class
