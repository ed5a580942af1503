''' <summary>The start path and the brief files: issue "Build, start and CI".</summary>
Public Class StartTests
    Public Sub New()
        TheProgram.Start()
    End Sub

    <Fact>
    Public Sub FirstStartCopiesTheShippedPreferencesAndTheWizardSetsTheHomeFolder()
        Dim Prefs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Milavio", "Milavio.ini")
        Assert.True(File.Exists(Prefs))
        Run(Sub()
                Assert.Equal(HomeFolder, FOptions.HomeFolder.Text)
                Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
                Assert.True(FOptions.EcoView.Checked)
                Assert.Equal("MMMM d, yyyy", FOptions.DefaultDateFmt.Text)
                Assert.Equal(2029D, FOptions.TopYear.Value)
                Assert.Equal("(base)", FOptions.NetSync_Folder.Text)
                Assert.Equal("Always", FOptions.UpdateCheckFrequency.Text)
                Assert.True(FOptions.DoubleSpace.Checked)
                ' The wizard's Finish saved the preferences: reading them again keeps the home folder.
                LoadPrefs()
                Assert.Equal(HomeFolder, FOptions.HomeFolder.Text)
            End Sub)
    End Sub
End Class
