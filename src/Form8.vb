Public Class Form8
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Refills the list from Sources before each showing. Like the source combo, it skips empty
    ''' (deleted) slots and lists each source as CreateSourceName gives it, with its slot number
    ''' after the padding; the "(no source)" slot (type "1" with no citation) is not a source.
    ''' </summary>
    Public Sub UpdateList()
        Dim Slot As Integer
        listBox1.Items.Clear()
        For Slot = 1 To UBound(Sources, 2)
            If (Sources(2, Slot) <> "" Or Sources(3, Slot) <> "") And Not (Sources(3, Slot) = "1" And Sources(8, Slot) = "") Then
                listBox1.Items.Add(FForm2.CreateSourceName(Slot))
            End If
        Next
    End Sub
End Class
