Public Partial Class Message
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub
	
	Public Sub MessageFormClosing ( ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs )
		' Cancelling keeps this instance alive: a close before the program's exit only hides it, so
		' it can be shown again.
		If FForm3.Exiting Then Exit Sub
		e.Cancel = True
		Me.Hide()
	End Sub
	
	Public Sub ShowMessage ( ByVal MToShow As String )
		' Only "Tesseract" is matched; any other value changes nothing.
		Select Case MToShow
			Case "Tesseract"
				MessageTesseract.Visible = True
		End Select
	End Sub
	
	Public Sub Button1Click( ByVal Sender As Object, ByVal E As EventArgs)
		Me.Hide()
	End Sub
      
	Public Sub LinkLabel1LinkClicked( ByVal Sender As Object, ByVal E As LinkLabelLinkClickedEventArgs )
	    ' Set the link as visited
	    linkLabel1.LinkVisited = True

	    ' Call the Process.Start method to open the default browser
	    ' with a URL
	    System.Diagnostics.Process.Start("http://www.plugins.example/milavio/resources.html")
	    Me.Hide()
	End Sub
End Class
