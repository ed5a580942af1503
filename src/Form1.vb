Public Class Form1
    Public LastSelectedIndex As Integer = -1
    Public ReadOnly Property Expanded As Boolean
        Get
            Return GroupBox1.Visible
        End Get
    End Property
    Public Sub SetMode(ByVal mode As Integer, ByVal flag As Boolean)
        EvEditorMode = mode
    End Sub
    Public Sub ConvertFormatting()
    End Sub
    Public Function BreakFormattingCleanup(ByVal s As String) As String
        Return s
    End Function
    Public Sub ToggleExpand()
        GroupBox1.Visible = Not GroupBox1.Visible
    End Sub
    Public Sub LoadForm2ForEdit()
    End Sub
    Public Sub Form2_CheckedListBox1_UncheckAll()
    End Sub
    Public Sub HandleScreenshot()
    End Sub
    Public Sub FinishScreenshot()
    End Sub
End Class
