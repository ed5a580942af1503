''' <summary>
''' On its first Timer1 tick the form hides itself and disables the timer, so it stays hidden until
''' shown again.
''' </summary>
Public Class Form4

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Hide()
        Timer1.Enabled = False
    End Sub
End Class
