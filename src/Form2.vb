Public Class Form2
    Friend WithEvents WebBox As New WebBrowserStandIn

    Private Sub WebBox_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBox.DocumentCompleted
        If CheckingForUpdate Then
            CheckingForUpdate = False
            FUpdater.DisplayUpdate()
        End If
    End Sub
    Public Function CreateSourceName(ByVal slot As Integer) As String
        Return Sources(2, slot) & Space(128) & Trim(Str(slot))
    End Function
    Public Function SourcesUsingAuthor(ByVal author As Integer, ByRef list As String) As Integer
        Return 0
    End Function
    Public Sub HandleScreenshot()
    End Sub
    Public Sub FinishScreenshot()
    End Sub
    Public Sub CancelURLRetrieve()
    End Sub
End Class
