''' <summary>
''' The source editor: one source's fields (or its whole citation as text, entry mode "1") and the
''' brief's author list, whose checked items are that source's authors. The caller fills the fields
''' and sets SourceNewTrue and SourceIndependentTrue before Show; OK writes Sources. It also holds
''' WebBox, the web client that the page titles, the sync and the updater load pages with.
''' </summary>
Public Class Form2
    Friend WithEvents WebBox As New WebBrowserStandIn
    ' True while WebBox loads a page whose title goes into the name field.
    Private TitlePending As Boolean
    ' The text box the user was last in, which text read from the screen goes into.
    Private LastField As TextBox

    Private Sub WebBox_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBox.DocumentCompleted
        If CheckingForUpdate Then
            CheckingForUpdate = False
            FUpdater.DisplayUpdate()
        ElseIf TitlePending Then
            TitlePending = False
            If WebBox.DocumentTitle <> "" Then TextBox2.Text = WebBox.DocumentTitle
        End If
    End Sub

    ''' <summary>
    ''' The source's item for FForm1.ComboBox1: its display text, 128 spaces, then the slot. A
    ''' citation-text source shows its text ("(no source)" when empty); any other shows its name,
    ''' or failing that its publication, organization or URL.
    ''' </summary>
    Public Function CreateSourceName(ByVal slot As Integer) As String
        Dim Display As String
        If Sources(3, slot) = "1" Then
            Display = Sources(8, slot)
            If Display = "" Then Display = "(no source)"
        Else
            Display = Sources(2, slot)
            If Display = "" Then Display = Sources(6, slot)
            If Display = "" Then Display = Sources(5, slot)
            If Display = "" Then Display = Sources(1, slot)
            If Display = "" Then Display = "(untitled source)"
        End If
        Return Display & Space(128) & Trim(Str(slot))
    End Function

    ''' <summary>
    ''' Counts the sources whose author list (field 9) holds the author, and sets list to their
    ''' slots, each ended by Chr(1), after a leading Chr(1).
    ''' </summary>
    Public Function SourcesUsingAuthor(ByVal author As Integer, ByRef list As String) As Integer
        Dim Slot As Integer
        list = Chr(1)
        SourcesUsingAuthor = 0
        For Slot = 1 To UBound(Sources, 2)
            For Each Part As String In Split(Sources(9, Slot), Chr(1))
                If Trim(Part) <> "" AndAlso Val(Part) = author Then
                    SourcesUsingAuthor = SourcesUsingAuthor + 1
                    list = list & Trim(Str(Slot)) & Chr(1)
                    Exit For
                End If
            Next
        Next Slot
    End Function

    ''' <summary>
    ''' Puts the text read from the screen (FShotSelector.TextOutput) at the caret of the citation
    ''' text, or of the box the user was last in; a one-line box gets it as one line.
    ''' </summary>
    Public Sub HandleScreenshot()
        Dim Field As TextBoxBase = If(SourceEntryMode = "1", RichTextBox1, If(LastField, TextBox2))
        Dim Text As String = Replace(FShotSelector.TextOutput, vbCr, "").Trim()
        If Text = "" Then Exit Sub
        If Not Field.Multiline Then Text = Replace(Text, vbLf, " ")
        Field.SelectedText = Text
    End Sub

    Public Sub FinishScreenshot()
        Me.Show()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Drops a pending page title, before someone else loads a page in WebBox. A pending update
    ''' check is dropped too, so that the other page is not taken for the update reply.
    ''' </summary>
    Public Sub CancelURLRetrieve()
        If TitlePending Then
            TitlePending = False
            WebBox.Stop()
        End If
        CheckingForUpdate = False
    End Sub

    ''' <summary>Loads the page at the URL; its title then goes into the name field.</summary>
    Public Sub GetTitle()
        ' The update check's reply must not be replaced by the page.
        If TextBox1.Text = "" Or CheckingForUpdate Then Exit Sub
        TitlePending = True
        WebBox.Navigate(TextBox1.Text)
    End Sub

    Public Sub Button3Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetTitle()
    End Sub

    ''' <summary>With "Always get titles automatically", a URL entered for an unnamed source fetches its title.</summary>
    Public Sub TextBox1Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FOptions.TitleRetrieve.Checked And TextBox2.Text = "" Then GetTitle()
    End Sub

    Public Sub FieldEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LastField = sender
    End Sub

    ''' <summary>Hides the editor while the user picks the part of the screen to read.</summary>
    Public Sub Button4Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Application.DoEvents()
        FShotSelector.Shoot("Form2")
        ' Without the OCR plug-in Shoot returns at once and calls back nothing.
        If Not FShotSelector.Visible Then FinishScreenshot()
    End Sub

    ''' <summary>The entry mode comes from SourceEntryMode, which the caller sets before Show.</summary>
    Public Sub Form2VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.Visible Then
            CheckBox1.Checked = (SourceEntryMode = "1")
            ShowEntryMode()
        End If
    End Sub

    Public Sub CheckBox1CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowEntryMode()
    End Sub

    Private Sub ShowEntryMode()
        SourceEntryMode = If(CheckBox1.Checked, "1", "2")
        RichTextBox1.Visible = CheckBox1.Checked
        FieldPanel.Visible = Not CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' The "Require ..." source options that the fields and the checked authors do not meet, as
    ''' a comma list ("" when all are met). A citation given as text has no fields to check.
    ''' </summary>
    Private Function MissingFields() As String
        Dim Missing As String = ""
        Dim Slot As Integer
        If SourceEntryMode = "1" Then Return ""
        If FOptions.Standards_Source_Name.Checked And Trim(TextBox2.Text) = "" Then Missing &= ", name"
        If FOptions.Standards_Source_URL.Checked And Trim(TextBox1.Text) = "" Then Missing &= ", URL"
        If FOptions.Standards_Source_Date.Checked And Trim(TextBox4.Text) = "" Then Missing &= ", date"
        If FOptions.Standards_Source_Organization.Checked And Trim(TextBox5.Text) = "" Then Missing &= ", organization"
        If FOptions.Standards_Source_Publication.Checked And Trim(TextBox6.Text) = "" Then Missing &= ", publication"
        If FOptions.Standards_Source_Volume.Checked And Trim(TextBox7.Text) = "" Then Missing &= ", volume/issue"
        If FOptions.Standards_Source_Authors.Checked And CheckedListBox1.CheckedItems.Count = 0 Then Missing &= ", authors"
        For Each Item As Object In CheckedListBox1.CheckedItems
            Slot = Val(Strings.Right(Item, 6))
            If FOptions.Standards_Source_Credentials.Checked And Trim(Authors(2, Slot)) = "" Then Missing &= ", credentials of " & Authors(1, Slot)
            If FOptions.Standards_Source_CredentialURL.Checked And Trim(Authors(3, Slot)) = "" Then Missing &= ", credential URL of " & Authors(1, Slot)
        Next
        Return Mid(Missing, 3)
    End Function

    ''' <summary>
    ''' Field 9 for the checked authors: those the source already lists keep their citation
    ''' order, and newly checked ones follow in list order.
    ''' </summary>
    Private Function CheckedAuthors(ByVal Old As String) As String
        Dim Checked As String = Chr(1), List As String = Chr(1), Slot As String
        For Each Item As Object In CheckedListBox1.CheckedItems
            Checked = Checked & Trim(Str(Val(Strings.Right(Item, 6)))) & Chr(1)
        Next
        For Each Part As String In Split(Old & Checked, Chr(1))
            Slot = Trim(Str(Val(Part)))
            If Val(Slot) > 0 And InStr(Checked, Chr(1) & Slot & Chr(1)) > 0 And InStr(List, Chr(1) & Slot & Chr(1)) = 0 Then List = List & Slot & Chr(1)
        Next
        Return Mid(List, 2)
    End Function

    ''' <summary>
    ''' OK: writes the source into a new slot (SourceNewTrue) or into the one selected in the
    ''' evidence editor, and adds or replaces its item there; opened from the evidence editor, the
    ''' item is then selected for the card.
    ''' </summary>
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Slot, i As Integer
        Dim Missing As String = MissingFields()
        If Missing <> "" And Not FOptions.Standards_Flag.Checked Then
            MsgBox("This source still needs: " & Missing & ".", MsgBoxStyle.Exclamation, "Milavio")
            Exit Sub
        End If
        AddUndoPoint()
        If Not SourceNewTrue Then Slot = Val(Strings.Right(FForm1.ComboBox1.SelectedItem, 6))
        ' Slot 0 is never used: an edit with no source selected adds one.
        If Slot = 0 Then
            ReDim Preserve Sources(UBound(Sources, 1), UBound(Sources, 2) + 1)
            Slot = UBound(Sources, 2)
        End If
        Sources(1, Slot) = TextBox1.Text
        Sources(2, Slot) = TextBox2.Text
        Sources(3, Slot) = SourceEntryMode
        Sources(4, Slot) = TextBox4.Text
        Sources(5, Slot) = TextBox5.Text
        Sources(6, Slot) = TextBox6.Text
        Sources(7, Slot) = TextBox7.Text
        Sources(8, Slot) = RichTextBox1.Text
        Sources(9, Slot) = CheckedAuthors(Sources(9, Slot))
        For i = 0 To FForm1.ComboBox1.Items.Count - 1
            If Val(Strings.Right(FForm1.ComboBox1.Items(i), 6)) = Slot Then Exit For
        Next
        If i < FForm1.ComboBox1.Items.Count Then
            FForm1.ComboBox1.Items(i) = CreateSourceName(Slot)
        Else
            i = FForm1.ComboBox1.Items.Add(CreateSourceName(Slot))
        End If
        If Not SourceIndependentTrue Then FForm1.ComboBox1.SelectedIndex = i
        FileModified = True
        CloseEditor()
    End Sub

    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CloseEditor()
    End Sub

    Public Sub Form2FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If FForm3.Exiting = False Then
            e.Cancel = True
            CloseEditor()
        End If
    End Sub

    Private Sub CloseEditor()
        ' A title still loading is for this source only. (No update check is pending then.)
        If TitlePending Then CancelURLRetrieve()
        Me.Hide()
    End Sub

    ''' <summary>Shows the selected author in the three boxes below the list.</summary>
    Public Sub CheckedListBox1SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CheckedListBox1.SelectedIndex < 0 Then Exit Sub
        Dim Slot As Integer = Val(Strings.Right(CheckedListBox1.SelectedItem, 6))
        AuthorName.Text = Authors(1, Slot)
        AuthorCredentials.Text = Authors(2, Slot)
        AuthorCredURL.Text = Authors(3, Slot)
    End Sub

    ''' <summary>The author's list item: the name without "^" marks, 64 spaces, then Str(slot).</summary>
    Private Function AuthorItem(ByVal Slot As Integer) As String
        Return Replace(Authors(1, Slot), "^", "") & Space(64) & Str(Slot)
    End Function

    ''' <summary>Adds the author in the three boxes to the brief, checked for this source.</summary>
    Public Sub AuthorAddClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Trim(AuthorName.Text) = "" Then Exit Sub
        AddUndoPoint()
        ReDim Preserve Authors(UBound(Authors, 1), UBound(Authors, 2) + 1)
        Dim Slot As Integer = UBound(Authors, 2)
        Authors(1, Slot) = AuthorName.Text
        Authors(2, Slot) = AuthorCredentials.Text
        Authors(3, Slot) = AuthorCredURL.Text
        Dim i As Integer = CheckedListBox1.Items.Add(AuthorItem(Slot))
        CheckedListBox1.SetItemChecked(i, True)
        CheckedListBox1.SelectedIndex = i
        FileModified = True
    End Sub

    ''' <summary>Writes the three boxes into the selected author.</summary>
    Public Sub AuthorChangeClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = CheckedListBox1.SelectedIndex
        If i < 0 Or Trim(AuthorName.Text) = "" Then Exit Sub
        Dim Slot As Integer = Val(Strings.Right(CheckedListBox1.Items(i), 6))
        Dim WasChecked As Boolean = CheckedListBox1.GetItemChecked(i)
        AddUndoPoint()
        Authors(1, Slot) = AuthorName.Text
        Authors(2, Slot) = AuthorCredentials.Text
        Authors(3, Slot) = AuthorCredURL.Text
        CheckedListBox1.Items(i) = AuthorItem(Slot)
        CheckedListBox1.SetItemChecked(i, WasChecked)
        FileModified = True
    End Sub

    ''' <summary>Deletes the selected author, unless a source lists it.</summary>
    Public Sub AuthorDeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = CheckedListBox1.SelectedIndex
        Dim SourceList As String = ""
        If i < 0 Then Exit Sub
        Dim Slot As Integer = Val(Strings.Right(CheckedListBox1.Items(i), 6))
        Dim Count As Integer = SourcesUsingAuthor(Slot, SourceList)
        If Count > 0 Then
            MsgBox(Authors(1, Slot) & " is an author of " & Trim(Str(Count)) & " source(s), so it cannot be deleted.", MsgBoxStyle.Exclamation, "Milavio")
            Exit Sub
        End If
        AddUndoPoint()
        For f As Integer = 1 To UBound(Authors, 1)
            Authors(f, Slot) = ""
        Next
        CheckedListBox1.Items.RemoveAt(i)
        AuthorName.Text = ""
        AuthorCredentials.Text = ""
        AuthorCredURL.Text = ""
        FileModified = True
    End Sub
End Class
