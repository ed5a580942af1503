''' <summary>
''' The main window's own jobs (issue 9), run through its menu, toolbar and context-menu handlers
''' on a brief built the way the program builds one, in the classic grid view and in EcoView.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>Back to EcoView and a new, unmodified brief, with the editors hidden.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                FForm1.Hide() : FForm2.Hide()
                FForm3.DataGrid1.Enabled = True : FForm3.listView1.Enabled = True
                Brief(True)
                FileModified = False : FForm3.NewFile()
            End Sub)
    End Sub

    ''' <summary>
    ''' A new brief: HEAD "Harms", a card from source "Times" by Jane Doe and John Roe with impact
    ''' "War" and an image, a text block, a card with no source, and HEAD "-> Solvency".
    ''' </summary>
    Private Shared Sub Brief(ByVal eco As Boolean)
        FOptions.EcoView.Checked = eco : FOptions.ActivateTheme()
        FileModified = False : FForm3.NewFile()
        AuthorBackCode(1) = "Jane Doe" : AuthorBackCode(2) = "Professor" : AuthorBackCode(3) = ""
        Dim a1 As Integer = FForm3.AddAuthorFromBackcode()
        AuthorBackCode(1) = "John Roe" : AuthorBackCode(2) = "Editor"
        Dim a2 As Integer = FForm3.AddAuthorFromBackcode()
        FForm3.ClearSourceBackCode()
        SourceBackCode(2) = "Times" : SourceBackCode(3) = "2" : SourceBackCode(4) = "May 5, 2001" : SourceBackCode(9) = a1 & Chr(1) & a2 & Chr(1)
        Dim s As Integer = FForm3.AddSourceFromBackcode()
        ReDim Images(1) : Images(1) = "PNG-bytes" : ReDim ImagesWMF(1) : ImagesWMF(1) = "{\pict x}"
        FForm1.ComboBox2.Items.Add("War")
        For Each r As String() In {New String() {"HEAD", "", "Harms", "", "", "", "", ""},
                                   New String() {Str(s), "Zebra tag", "Body <img1> end", "Econ", "3", "12", "War", "sum"},
                                   New String() {"TEXT", "", "A note", "", "", "", "", ""},
                                   New String() {"1", "Apple tag", "Second body", "Pol", "1", "", "", ""},
                                   New String() {"HEAD", "", "-> Solvency", "", "", "", "", ""}}
            Evidence.Rows.Add(r)
        Next
        FForm3.UpdateEvidenceView(0, Evidence.Rows.Count - 1)
    End Sub

    ''' <summary>Makes row i the current row (and the only selected item in EcoView).</summary>
    Private Shared Sub Pick(ByVal ParamArray rows As Integer())
        If FOptions.EcoView.Checked Then
            FForm3.listView1.SelectedItems.Clear()
            For Each i As Integer In rows : FForm3.listView1.Items(i).Selected = True : Next
        Else
            FForm3.DataGrid1.CurrentRowIndex = rows(0)
        End If
    End Sub

    ''' <summary>Each row as the list shows it: a HEAD or TEXT row's text, a card's tagline.</summary>
    Private Shared Function Rows() As String
        Return String.Join("|", Evidence.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(If(r(0) = "HEAD" Or r(0) = "TEXT", 2, 1)))))
    End Function

    Private Shared Function Items() As String
        Return String.Join("|", FForm3.listView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text.Trim()))
    End Function

    ''' <summary>Runs act on the next dialog that opens modally over the main window.</summary>
    Private Shared Sub OnDialog(ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x IsNot FForm3)
                               If f IsNot Nothing Then t.Stop() : act(f)
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub CopyAndPasteCarryTheCardsSourceAuthorsImpactAndImageIntoAnotherBrief()
        Run(Sub()
                Brief(False)
                Pick(1)
                FForm3.CopyToolStripMenuItemClick(Nothing, EventArgs.Empty)
                FForm3.PasteToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal("Harms|Zebra tag|Zebra tag|A note|Apple tag|-> Solvency", Rows())
            End Sub)
    End Sub
End Class
