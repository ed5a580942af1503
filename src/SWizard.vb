''' <summary>
''' A three-page setup wizard: Next (Button2) steps through the pages, and on the last page it
''' copies the entered values into FOptions, calls FOptions.SavePrefs and FForm3.PopulateBriefTree,
''' then hides. Back (Button3) steps the other way, and PageOn holds the current page for both
''' buttons. LoadUp fills the fields from FOptions and returns to page 1, so it belongs before each
''' showing.
''' </summary>
Public Class SWizard
    ''' <summary>
    ''' Holds the visible page, from 1 to 3; each button press moves it by exactly one and swaps the
    ''' matching page panels.
    ''' </summary>
    Private PageOn as integer = 1
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub Button1Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Hide
    End Sub
    Public Sub SWizardFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Closing is cancelled and the form only hidden, so the same instance and its entered
        ' values survive for the next showing. At the program's exit it closes.
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        me.Hide
    End Sub
    Public Sub Button4Click(ByVal sender As Object, ByVal e As EventArgs)
        ' If the dialog is cancelled, the folder text stays as it was.
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            HomeFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
    Public Sub Button2Click(ByVal sender As Object, ByVal e As EventArgs)
        Select Case PageOn
            Case 1
                Page2.Visible = True
                Page1.Visible = False
                Button3.Enabled=True
                PageOn = PageOn + 1
            Case 2
                Page3.Visible = True
                Page2.Visible = False
                Button2.Text = "Finish"
                PageOn = PageOn + 1
            ' PageOn is not raised here, so after Finish the wizard stays on page 3 until LoadUp
            ' rewinds it.
            Case 3
                ' The values are copied in before SavePrefs, so the saved preferences include this
                ' wizard's entries.
                FOptions.HomeFolder.Text = HomeFolder.Text
                FOptions.Personal_Club.Text = Personal_Club.Text
                FOptions.Personal_Name.Text = Personal_Name.Text
                FOptions.Personal_Region.text=Personal_Region.text
                FOptions.Updates.Checked = Updates.checked
                FOptions.SavePrefs 
                FForm3.PopulateBriefTree
                me.Hide
        End Select
    End Sub
    Public Sub Button3Click(ByVal sender As Object, ByVal e As EventArgs)
        ' On page 1 no case matches and Back does nothing, which is where the loop in LoadUp
        ' stops.
        Select Case PageOn
            Case 2
                Page1.Visible = True
                Page2.Visible = False
                Button3.Enabled=False
                PageOn = PageOn - 1
            Case 3
                Page2.Visible = True
                Page3.Visible = False
                Button2.Text = "Next >"
                PageOn = PageOn - 1
        End Select
    End Sub
    Public Sub LoadUp
        HomeFolder.Text = FOptions.HomeFolder.Text      
        Personal_Club.Text = FOptions.Personal_Club.Text
        Personal_Name.Text = FOptions.Personal_Name.Text
        Personal_Region.Text = FOptions.Personal_Region.Text
        Updates.Checked = FOptions.Updates.Checked
        ' A wizard finished before is still on its last page: back to the first.
        Do While PageOn > 1 : Button3Click(Nothing, EventArgs.Empty) : Loop
    End Sub
End Class
