Public Class Form8
    Public Sub UpdateList()
    End Sub
End Class
