Public Class Print
    'This form implements the print functionality.
    'Printing is done by exporting a brief and then using the shell's PrintTo verb,
    'so whatever application is the default handler for the chosen file type prints it.

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub PrintFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Export_Main is driven through SaveFileDialog2's filter index, so the user's own choice
        ' is saved here and restored after the export.
        Dim TempFilter As Integer = FForm3.SaveFileDialog2.FilterIndex
        Dim LOutputFile As String

        ' Filter indices sit two above the combo index, so combo item 0 selects filter 2.
        FForm3.SaveFileDialog2.FilterIndex = FileFormat.SelectedIndex + 2

        'whether or not they specify a brief to export, we overwrite this temp one each time they go into the print menu
        LOutputFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\PrintDoc.brf"
        FForm3.Export_Main(LOutputFile)

        FForm3.SaveFileDialog2.FilterIndex = TempFilter


        ' The printed file takes its extension from PluginExtensions with the same offset of 2,
        ' not the .brf name passed to Export_Main.
        LOutputFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
            "\Milavio\PrintDoc" & PluginExtensions(FileFormat.SelectedIndex + 2)


        Dim psi As ProcessStartInfo
        Try

            psi = New ProcessStartInfo
            psi.UseShellExecute = True
            psi.Verb = "PrintTo"
            psi.WindowStyle = ProcessWindowStyle.Hidden
            ' The printer name is quoted because it can contain spaces. A missing selection throws
            ' here and ends in the message below.
            psi.Arguments = """" & PrinterList.SelectedItem.ToString & """"

            psi.FileName = LOutputFile
            System.Diagnostics.Process.Start(psi)?.Dispose()
        Catch
            MsgBox("Unable to print - no application can read this file. Try a different file type.", MsgBoxStyle.Exclamation, "Milavio")
        End Try

        Me.Hide()
    End Sub
End Class
