''' <summary>
''' Searches the loaded evidence table and the Sources and Authors arrays for the text in ComboBox1,
''' lists every field that contains it in SearchResults, and opens a chosen hit in the form that
''' edits it. DoSearch writes each hit as readable text followed by 128 spaces and a code made of a
''' table letter (E, S or A), a field digit and the row index. OpenSelected reads back only the
''' letter and the index from the item's last ten characters and hands off to FForm3 or FForm2,
''' hiding this dialog first. A search starts from Button1 or from Enter in the combo box, which
''' also adds the query to its drop-down list. A hit opens on a double-click or on Enter in the
''' results list.
''' </summary>
Public Class Find
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the query history and the last results
    ''' survive until the dialog is shown again. At the program's exit it closes.
    ''' </summary>
    Public Sub Find_Hide(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Only hides the dialog, so the query list and the current results are still there when it is
    ''' shown again.
    ''' </summary>
    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Searches the current combo box text without adding it to the drop-down list, unlike pressing
    ''' Enter in the combo box.
    ''' </summary>
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DoSearch()
    End Sub

    ''' <summary>
    ''' Clears the old hits, then scans Evidence rows, then Sources columns, then Authors columns,
    ''' so hits always appear grouped in that order. One row can add several lines, one for each
    ''' field that matches.
    ''' </summary>
    Public Sub DoSearch()
        Dim s, t As String
        s = ComboBox1.Text
        t = BriefName
        SearchResults.Items.Clear()
        StatusLabel.Text = "Searching " & t & "..."

        ' Name shown in quotes for a source hit; chosen per source by its column 3 flag, not by
        ' the field that matched.
        Dim SourceForCreditLine As String
        Dim X As Integer
        Dim tempstring As String

        ' Both branches add the same lines with the same codes. This one compares exactly, and the
        ' other upper-cases both sides first.
        If MatchCase.Checked = True Then
            For X = 0 To Evidence.Rows.Count - 1

                ' Example: a tagline match in row 5 gives the text, 128 spaces and then "E1 5",
                ' because Str adds a leading space for a non-negative number. The padding keeps
                ' only spaces and the code in the last ten characters that OpenSelected reads.
                If InStr(Evidence.Rows(X).Item(1), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Tagline of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E1" + Str(X))
                ' Column 2 hits are labelled by the row kind in column 0: TEXT and HEAD rows quote
                ' the matching column 2 text, and any other row quotes its column 1 tagline.
                If InStr(Evidence.Rows(X).Item(2), s) <> 0 Then
                    tempstring = Evidence.Rows(X).Item(0).ToString
                    If tempstring = "TEXT" Then
                        SearchResults.Items.Add(t + " (Evidence) - Text block " + Chr(34) + Evidence.Rows(X).Item(2) + Chr(34) + Space(128) + "E2" + Str(X))
                    Else
                        If tempstring = "HEAD" Then
                            SearchResults.Items.Add(t + " (Evidence) - Section header " + Chr(34) + Evidence.Rows(X).Item(2) + Chr(34) + Space(128) + "E2" + Str(X))
                        Else
                            SearchResults.Items.Add(t + " (Evidence) - Evidence " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E2" + Str(X))
                        End If
                    End If
                End If
                If InStr(Evidence.Rows(X).Item(3), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Category of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E3" + Str(X))
                If InStr(Evidence.Rows(X).Item(4), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Quality of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E4" + Str(X))
                If InStr(Evidence.Rows(X).Item(5), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Page number of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E5" + Str(X))
                If InStr(Evidence.Rows(X).Item(6), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Impact of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E6" + Str(X))
                If InStr(Evidence.Rows(X).Item(7), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Summary of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E7" + Str(X))

            Next X

            ' Loops over the second dimension, so each X is one source and the first index picks
            ' the field. Column 0 is never searched, and column 3 only picks the label.
            For X = 0 To UBound(Sources, 2)

                ' When column 3 holds "1", the label comes from column 8; otherwise it comes from
                ' column 2.
                If Sources(3, X) = "1" Then
                    SourceForCreditLine = Sources(8, X)
                Else
                    SourceForCreditLine = Sources(2, X)
                End If
                If InStr(Sources(1, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - URL of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S1" & Str(X))
                If InStr(Sources(2, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Source " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S2" & Str(X))
                If InStr(Sources(4, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Date of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S4" & Str(X))
                If InStr(Sources(5, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Organization of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S5" & Str(X))
                If InStr(Sources(6, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Publication of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S6" & Str(X))
                If InStr(Sources(7, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Volume/ID of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S7" & Str(X))
                If InStr(Sources(8, X), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Source " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S8" & Str(X))

            Next X

            ' Author hits are always labelled with the author's column 1 value, whichever of
            ' columns 1 to 3 matched.
            For X = 0 To UBound(Authors, 2)

                If InStr(Authors(1, X), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Author " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A1" & Str(X))
                If InStr(Authors(2, X), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Credentials of " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A2" & Str(X))
                If InStr(Authors(3, X), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Credential URL pf " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A3" & Str(X))

            Next X
        Else
            ' The query is upper-cased once here; each field is upper-cased as it is tested, so
            ' "abc" finds "ABC" and "Abc".
            s = UCase(s)
            For X = 0 To Evidence.Rows.Count - 1

                If InStr(UCase(Evidence.Rows(X).Item(1)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Tagline of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E1" + Str(X))
                If InStr(UCase(Evidence.Rows(X).Item(2)), s) <> 0 Then
                    tempstring = Evidence.Rows(X).Item(0).ToString
                    If tempstring = "TEXT" Then
                        SearchResults.Items.Add(t + " (Evidence) - Text block " + Chr(34) + Evidence.Rows(X).Item(2) + Chr(34) + Space(128) + "E2" + Str(X))
                    Else
                        If tempstring = "HEAD" Then
                            SearchResults.Items.Add(t + " (Evidence) - Section header " + Chr(34) + Evidence.Rows(X).Item(2) + Chr(34) + Space(128) + "E2" + Str(X))
                        Else
                            SearchResults.Items.Add(t + " (Evidence) - Evidence " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E2" + Str(X))
                        End If
                    End If
                End If
                If InStr(UCase(Evidence.Rows(X).Item(3)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Category of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E3" + Str(X))
                If InStr(UCase(Evidence.Rows(X).Item(4)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Quality of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E4" + Str(X))
                If InStr(UCase(Evidence.Rows(X).Item(5)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Page number of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E5" + Str(X))
                If InStr(UCase(Evidence.Rows(X).Item(6)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Impact of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E6" + Str(X))
                If InStr(UCase(Evidence.Rows(X).Item(7)), s) <> 0 Then SearchResults.Items.Add(t + " (Evidence) - Summary of " + Chr(34) + Evidence.Rows(X).Item(1) + Chr(34) + Space(128) + "E7" + Str(X))

            Next X

            For X = 0 To UBound(Sources, 2)

                If Sources(3, X) = "1" Then
                    SourceForCreditLine = Sources(8, X)
                Else
                    SourceForCreditLine = Sources(2, X)
                End If
                If InStr(UCase(Sources(1, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - URL of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S1" & Str(X))
                If InStr(UCase(Sources(2, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Source " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S2" & Str(X))
                If InStr(UCase(Sources(4, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Date of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S4" & Str(X))
                If InStr(UCase(Sources(5, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Organization of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S5" & Str(X))
                If InStr(UCase(Sources(6, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Publication of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S6" & Str(X))
                If InStr(UCase(Sources(7, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Volume/ID of " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S7" & Str(X))
                If InStr(UCase(Sources(8, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Sources) - Source " & Chr(34) & SourceForCreditLine & Chr(34) & Space(128) & "S8" & Str(X))

            Next X

            For X = 0 To UBound(Authors, 2)

                If InStr(UCase(Authors(1, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Author " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A1" & Str(X))
                If InStr(UCase(Authors(2, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Credentials of " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A2" & Str(X))
                If InStr(UCase(Authors(3, X)), s) <> 0 Then SearchResults.Items.Add(t & " (Authors) - Credential URL pf " & Chr(34) & Authors(1, X) & Chr(34) & Space(128) & "A3" & Str(X))

            Next X
        End If
        ' Set only after all three scans finish.
        StatusLabel.Text = "Finished."
        'Checks the case match status, populates list with matches to key string.

    End Sub

    Public Sub SearchResultsDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OpenSelected()
    End Sub
    ''' <summary>
    ''' Opens the selected hit in its editor form, going by the code at the end of the item text;
    ''' nothing happens when no item is selected.
    ''' </summary>
    Public Sub OpenSelected()
        If SearchResults.SelectedIndex = -1 Then Exit Sub

        Dim x, z As Integer
        Dim HitCode As String
        ' Example: an item ending in 128 spaces and "E7 12" gives a ten-character tail of five
        ' spaces plus "E7 12", which trims to "E7 12". The code fits while the row index has at
        ' most seven digits.
        HitCode = Trim(Strings.Right(SearchResults.SelectedItem, 10))

        ' The first character names the table; the second (the field digit) is skipped, so every
        ' hit on the same row opens the same record.
        Select Case Mid(HitCode, 1, 1)
            Case "E"
                ' Mid from position 3 gives " 12" in the example, and Val reads it as 12.
                z = Val(Mid(HitCode, 3))
                ' The same index is used as the grid row and, in the branch below, as the list
                ' view item index.
                FForm3.DataGrid1.CurrentRowIndex = z
                Me.Hide()

                ' EcoView chooses the list view editor; otherwise the grid's current row, set just
                ' above, is edited through PopupEditEvidence.
                If FOptions.EcoView.Checked = True Then
                    FForm3.listView1.SelectedItems.Clear()
                    FForm3.listView1.Items(z).Selected = True
                    FForm3.EditSelectedListItem()
                Else
                    FForm3.PopupEditEvidence()

                End If
            Case "S"

                ' Each FForm1 combo box item is taken to end in a six-character number. The loop
                ' selects the first item whose number equals the hit's source index, before
                ' LoadForm2ForEdit runs.
                For x = 0 To FForm1.ComboBox1.Items.Count - 1
                    If Val(Strings.Right(FForm1.ComboBox1.Items.Item(x), 6)) = Val(Mid(HitCode, 3)) Then
                        FForm1.ComboBox1.SelectedIndex = x
                        Exit For
                    End If
                Next x

                FForm1.LoadForm2ForEdit()
                ' Both flags are set before FForm2 is shown; this case sets SourceNewTrue to
                ' False, and the author case sets it to True.
                SourceNewTrue = False
                SourceIndependentTrue = True
                Me.Hide()
                FForm2.Show()
            Case "A"
                ' Resets FForm2's fields and hides its rich text box before selecting the author,
                ' so nothing from an earlier entry is left in the form.
                SourceEntryMode = "2"
                FForm2.RichTextBox1.Visible = False
                FForm2.TextBox1.Text = ""
                FForm2.TextBox2.Text = ""
                FForm2.TextBox4.Text = ""
                FForm2.TextBox5.Text = ""
                FForm2.TextBox6.Text = ""
                FForm2.TextBox7.Text = ""
                FForm2.RichTextBox1.Text = ""
                ' Unchecks every author first, so only the author from the hit is checked when the
                ' form appears.
                FForm1.Form2_CheckedListBox1_UncheckAll()

                For x = 0 To FForm2.CheckedListBox1.Items.Count - 1
                    ' Matches the author the same way sources are matched above, by the number in
                    ' the last six characters of each item.
                    If Val(Strings.Right(FForm2.CheckedListBox1.Items.Item(x), 6)) = Val(Mid(HitCode, 3)) Then
                        FForm2.CheckedListBox1.SelectedIndex = x
                        FForm2.CheckedListBox1.SetItemChecked(x, True)
                        Exit For
                    End If
                Next x
                SourceNewTrue = True
                SourceIndependentTrue = True
                Me.Hide()
                FForm2.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Enter adds the current text to the drop-down list and then searches; the text is added again
    ''' each time, even if the list already holds it.
    ''' </summary>
    Public Sub ComboBox1KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ComboBox1.Items.Add(ComboBox1.Text)
            Me.DoSearch()
        End If
    End Sub

    Public Sub SearchResultsKeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'If user presses enter
        If e.KeyCode = Keys.Enter Then
            'Open the selected item
            Me.OpenSelected()
        End If
    End Sub

End Class
