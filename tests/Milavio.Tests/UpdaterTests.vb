''' <summary>
''' Update check and install (issue 7), through Updater's own code against the stand-in update
''' server on port 80: the code's URL names updates.example, which /etc/hosts maps to 127.0.0.1
''' (the line is added when missing; the tests run as root). The server offers 1.50, the
''' program's own version, so a program started elsewhere on this machine meanwhile is offered
''' nothing; the install test plays an older client.
''' </summary>
Public Class UpdaterTests
    Implements IDisposable
    Private ReadOnly Server As Process
    Private ReadOnly Installed As String

    Public Sub New()
        TheProgram.Start()
        Installed = RunGet(Function() LaunchDir) & "/Styles/Test.style"
        If Not File.ReadAllText("/etc/hosts").Contains(" updates.example") Then File.AppendAllText("/etc/hosts", vbLf & "127.0.0.1 updates.example" & vbLf)
        ' The file offered is a copy of the shipped style, harmless in the program's folder.
        Dim Offer As String = NewFolder("UpdateOffer")
        Directory.CreateDirectory(Path.Combine(Offer, "Styles"))
        File.Copy(Path.Combine(Path.GetDirectoryName(Installed), "Plain.style"), Path.Combine(Offer, "Styles", "Test.style"))
        Server = Process.Start(New ProcessStartInfo("mono", """" & AppDomain.CurrentDomain.BaseDirectory & "UpdateServer.exe"" """ & Offer & """ 1.50") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.StartsWith("Update server on", Server.StandardOutput.ReadLine())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        File.Delete(Installed)
        Run(Sub()
                FSVersion = 1.5
                For Each Shown As Control In FUpdater.Controls
                    Shown.Visible = True
                Next
            End Sub)
    End Sub

    ''' <summary>Plays an older client: the update check shows the offer.</summary>
    Private Shared Sub OfferTheUpdate()
        Run(Sub()
                FSVersion = 1.4
                FUpdater.CheckForUpdate()
            End Sub)
        WaitFor(Function() FUpdater.Visible, 30)
    End Sub

    <Fact>
    Public Sub YesInstallsTheNewerVersionsFilesAndCloseAsksForTheShutdown()
        OfferTheUpdate()
        Run(Sub() FUpdater.Button2Click(Nothing, EventArgs.Empty))
        Assert.Equal(File.ReadAllBytes(Path.Combine(HomeFolder, "UpdateOffer", "Styles", "Test.style")), File.ReadAllBytes(Installed))
        Run(Sub()
                Assert.Equal(100, Field(FUpdater, "ProgressBar1").Value)
                Assert.Contains("(" & New FileInfo(Installed).Length & " bytes) ...  finished." & vbCrLf & vbCrLf & "1 file(s) downloaded, installing... success.", Field(FUpdater, "textBox1").Text)
                FUpdater.Button1Click(Nothing, EventArgs.Empty)
                Assert.True(UpdateKillApp)
                ' The shared test program keeps running: LaunchUpdater finds UpdateKillApp off.
                UpdateKillApp = False
            End Sub)
        WaitFor(Function() Not FUpdater.Visible And FForm3.Enabled, 10)
    End Sub

    <Fact>
    Public Sub ACurrentVersionShowsNothing()
        Run(Sub() FUpdater.CheckForUpdate())
        Dim Request As Task(Of String) = Server.StandardOutput.ReadLineAsync()
        Assert.True(Request.Wait(30000))
        Assert.Equal("GET /milavio/update/update.php?v=1.5", Request.Result)
        WaitFor(Function() Not CheckingForUpdate, 30)
        Assert.False(RunGet(Function() FUpdater.Visible))
    End Sub

    <Fact>
    Public Sub ADownloadThatFailsInstallsNothingAndSaysSo()
        OfferTheUpdate()
        File.Delete(Path.Combine(HomeFolder, "UpdateOffer", "Styles", "Test.style"))
        Run(Sub() FUpdater.Button2Click(Nothing, EventArgs.Empty))
        Assert.False(File.Exists(Installed))
        Run(Sub()
                Assert.EndsWith(" unsuccessful." & vbCrLf & vbCrLf & "Milavio could not download the update - click Close to exit.", Field(FUpdater, "textBox1").Text)
                FUpdater.Button1Click(Nothing, EventArgs.Empty)
                UpdateKillApp = False
            End Sub)
        WaitFor(Function() Not FUpdater.Visible And FForm3.Enabled, 10)
    End Sub
End Class
