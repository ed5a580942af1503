Public Class Form7
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' PopupBriefData fills the fields from the brief before showing this dialog, so OK only
    ''' writes them back, and its DialogResult closes the dialog (under Mono, Hide on a modal
    ''' dialog leaves the main window disabled). Cancel has no handler: the next PopupBriefData
    ''' refills the fields.
    ''' </summary>
    Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileAuthor = Data_Author.Text
        FileClub = Data_Club.Text
        FileRegion = Data_Region.Text
        FileInformation = Data_About.Text
        FileModified = True
    End Sub
End Class
