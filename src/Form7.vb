Public Class Form7
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' PopupBriefData fills the fields from the brief before showing this dialog, so OK only
    ''' writes them back. Cancel has no handler: the next PopupBriefData refills the fields.
    ''' </summary>
    Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileAuthor = Data_Author.Text
        FileClub = Data_Club.Text
        FileRegion = Data_Region.Text
        FileInformation = Data_About.Text
        FileModified = True
        Me.Hide()
    End Sub
End Class
