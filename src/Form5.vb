''' <summary>
''' Builds a plain-text statistics report in TextBox1 from the shared Evidence table, the Sources
''' and Authors arrays, and lists on FForm1 and FForm2. UpdateStats works in three passes: evidence
''' cards and their word counts, then distinct sources used against those available, then authors
''' whose sources appear in the evidence. Closing becomes hiding unless FForm3 reports the program
''' is exiting, so the same instance can be refreshed and shown again.
''' </summary>
Public Class Form5
    Sub New()
        InitializeComponent()
    End Sub
    Sub UpdateStats()

        Dim total_words As Integer
        Dim this_words As Integer
        Dim longest As Integer
        Dim shortest As Integer
        Dim total_cards As Integer
        Dim CrLf As String = Chr(13) + Chr(10)

        TextBox1.Text = "EVIDENCE" + CrLf

        'go through evidence
        total_words = 0
        this_words = 0
        longest = 0
        ' Starts at the largest 16-bit value so the first card lowers it; with no cards it is
        ' never printed, because total_words stays 0.
        shortest = 32767
        total_cards = 0
        Dim trackalpha As Integer
        Dim trackint As Integer

        For trackalpha = 0 To Evidence.Rows.Count - 1
            ' HEAD and TEXT rows are not cards; in every other row column 0 holds a source index.
            If Evidence.Rows(trackalpha)(0) = "HEAD" Or Evidence.Rows(trackalpha)(0) = "TEXT" Then Continue For
            'generate word count
            this_words = 1
            ' Each space or line feed adds one word, e.g. "a b" + LF + "c" gives 3. An empty card
            ' still counts as one.
            For trackint = 1 To Len(Evidence.Rows(trackalpha)(2))
                If InStr(" " + Chr(10), Mid(Evidence.Rows(trackalpha)(2), trackint, 1)) <> 0 Then this_words += 1
            Next
            total_words += this_words
            If this_words > longest Then longest = this_words
            If this_words < shortest Then shortest = this_words
            total_cards += 1
        Next

        TextBox1.Text &= "This brief has " & Trim(Str(total_cards)) & " evidence cards." & CrLf
        If total_words > 0 Then
            ' total_cards is above zero here, since each card adds at least one word. CInt rounds
            ' to even, e.g. 25 words over 2 cards gives 12.5, which becomes 12.
            TextBox1.Text &= "The average card is " & Trim(CStr(CInt(total_words / total_cards))) & " words long. "
            TextBox1.Text &= "The shortest card is " & Trim(CStr(shortest)) & " words, while the longest is " & Trim(CStr(longest)) & " words." & CrLf
        End If
        TextBox1.Text &= CrLf


        '--------------------

        TextBox1.Text &= "SOURCES" + CrLf

        'go through sources
        Dim sourcelimit As Integer
        sourcelimit = FForm1.ComboBox1.Items.Count - 1
        If FOptions.EcoView.Checked = False Then sourcelimit = sourcelimit - 2 'remove eco project sources from count
        Dim sourcesusing As Integer = 0
        ' Each entry is wrapped in Chr(1), so searching for Chr(1) plus index plus Chr(1) matches
        ' whole indexes only, e.g. 1 never matches inside 12.
        Dim totalevidenceusinglist As String = Chr(1)

        For trackalpha = 0 To Evidence.Rows.Count - 1
            If Evidence.Rows(trackalpha)(0) <> "TEXT" And Evidence.Rows(trackalpha)(0) <> "HEAD" Then
                ' Sources whose field 3 is "1" while field 8 is empty are left out; any other
                ' source index is counted once.
                If InStr(totalevidenceusinglist, Chr(1) + Evidence.Rows(trackalpha)(0) + Chr(1)) = 0 And Not (Sources(3, Val(Evidence.Rows(trackalpha)(0))) = "1" And Sources(8, Val(Evidence.Rows(trackalpha)(0))) = "") Then
                    sourcesusing += 1
                    totalevidenceusinglist = totalevidenceusinglist + Evidence.Rows(trackalpha)(0) + Chr(1)
                End If
            End If
        Next
        ' The "all" wording appears only when both counts are exactly equal.
        TextBox1.Text &= "This brief has " & Trim(Str(sourcelimit)) & " available sources "
        If sourcesusing = 0 Then
            TextBox1.Text &= "(none of which are used)." & CrLf
        ElseIf sourcelimit = sourcesusing Then
            TextBox1.Text &= "(all of which are used)." & CrLf
        Else
            TextBox1.Text &= "(" & Trim(Str(sourcesusing)) & " of which are used)." & CrLf
        End If
        TextBox1.Text &= CrLf
        '--------------------

        TextBox1.Text &= "AUTHORS" + CrLf

        'go through authors
        Dim authorlimit As Integer
        Dim authorsused As Integer
        Dim evidenceusinglist As String
        Dim AuthorUsed As Boolean

        ' The total comes from the list box, while the loop below checks every column of Authors.
        authorlimit = FForm2.CheckedListBox1.Items.Count
        authorsused = 0

        For trackint = 0 To UBound(Authors, 2)
            evidenceusinglist = ""
            AuthorUsed = False
            ' The returned list is searched for Chr(1)-wrapped source indexes, so it must use that
            ' same format.
            FForm2.SourcesUsingAuthor(trackint, evidenceusinglist)
            For trackalpha = 0 To Evidence.Rows.Count - 1
                ' One matching row marks the author used; the loop still checks the remaining
                ' rows.
                If InStr(evidenceusinglist, Chr(1) & Trim(Evidence.Rows(trackalpha)(0)) & Chr(1)) <> 0 Then AuthorUsed = True
            Next
            If AuthorUsed Then authorsused = authorsused + 1
        Next

        TextBox1.Text &= "This brief has " & Trim(Str(authorlimit)) & " available authors "
        If authorsused = 0 Then
            TextBox1.Text &= "(none of which are used)." & CrLf
        ElseIf authorlimit = authorsused Then
            TextBox1.Text &= "(all of which are used)." & CrLf
        Else
            TextBox1.Text &= "(" & Trim(Str(authorsused)) & " of which are used)." & CrLf
        End If

    End Sub
    Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()

    End Sub

    Private Sub Form5_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close and hiding instead keeps this form instance alive for reuse, until
        ' the program exits.
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.Hide()


    End Sub
End Class
