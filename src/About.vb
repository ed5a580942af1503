Public Class About
    Sub New()
        InitializeComponent()
    End Sub
    Sub AboutLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' FAbout is built before Main sets FSVersion and FSStatus, so they are read here.
        Label2.Text = Trim("Version " & Format(FSVersion, "0.0#") & " " & FSStatus)
    End Sub
End Class
