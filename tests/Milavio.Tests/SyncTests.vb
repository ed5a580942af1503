''' <summary>
''' Synchronize (issue 6): Tools > Synchronize against the stand-in sync server (HTTP mode) or
''' Debian's pyftpdlib with the stand-in ftp.exe (FTP mode), each started here on a free loopback
''' port with its store in a new folder. Folder A is the home folder, synchronized as "(base)".
''' </summary>
Public Class SyncTests
    Implements IDisposable
    Private Server As Process
    Private ReadOnly Store, A, B As String

    Public Sub New()
        TheProgram.Start()
        Store = NewFolder("SyncStore")
        A = NewFolder("SyncA")
        B = NewFolder("SyncB")
        Run(Sub()
                FForm3.NewFile()
                FOptions.HomeFolder.Text = A
                FOptions.NetSync_Username.Text = "debater"
                FOptions.NetSync_Password.Text = "secret"
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Run(Sub()
                FForm3.NewFile()
                FOptions.HomeFolder.Text = HomeFolder
                FOptions.NetSync_Folder.Text = "(base)"
                FOptions.Netsync_Host.Text = ""
                FOptions.NetSync_Username.Text = ""
                FOptions.NetSync_Password.Text = ""
            End Sub)
    End Sub

    ''' <summary>Starts a server on a free loopback port and returns the port once it answers.</summary>
    Private Function Serve(ByVal program As String, ByVal args As String) As Integer
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        Server = Process.Start(New ProcessStartInfo(program, String.Format(args, Port, Store)) With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Return Port
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException(program & " did not start")
    End Function

    Private Sub ServeHttp()
        Dim Port As Integer = Serve("mono", """" & AppDomain.CurrentDomain.BaseDirectory & "SyncServer.exe"" {0} ""{1}"" debater:secret")
        Run(Sub() FOptions.Netsync_Host.Text = "http://127.0.0.1:" & Port)
    End Sub

    ''' <summary>Saves the open brief there; each save raises its revision.</summary>
    Private Sub SaveBrief(ByVal file As String, ByVal information As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Run(Sub()
                FileInformation = information
                FForm3.SaveFileDialog1.FileName = file
                FForm3.SaveFile()
            End Sub)
    End Sub

    ''' <summary>Tools > Synchronize with that folder ("(base)" for A); returns the dialog's text once done, closed with its Close button.</summary>
    Private Function Sync(ByVal folder As String) As String
        Run(Sub()
                FOptions.NetSync_Folder.Text = If(folder = A, "(base)", folder)
                FNetSync.progressBar1.Value = 0
            End Sub)
        Dim Dialog As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() Run(Sub() FForm3.SyncronizeToolStripMenuItemClick(Nothing, EventArgs.Empty), 120))
        WaitFor(Function() FNetSync.Visible AndAlso FNetSync.progressBar1.Value = 100, 60)
        Dim Text As String = RunGet(Function() CStr(Field(FNetSync, "textBox1").Text))
        Run(Sub() Field(FNetSync, "button1").PerformClick())
        Dialog.Wait()
        Return Text
    End Function

    <Fact>
    Public Sub NewBriefsGoUpNewerOnesComeDownAndDeletionsFollow()
        ServeHttp()
        SaveBrief(Path.Combine(A, "Topics", "a.brf"), New String("x"c, 300))
        SaveBrief(Path.Combine(A, "b.brf"), "")
        Assert.Contains("2 brief(s) uploaded, 0 downloaded", Sync(A))
        Assert.Contains("2 downloaded", Sync(B))
        Assert.Equal(File.ReadAllBytes(Path.Combine(A, "Topics", "a.brf")), File.ReadAllBytes(Path.Combine(B, "Topics", "a.brf")))
        Assert.Equal({B & "\Topics\a.brf", B & "\b.brf"}, File.ReadAllLines(Path.Combine(B, "Updated.txt")))
        ' A newer, shorter a.brf and a deleted b.brf in B reach A, over A's longer a.brf; B is
        ' named with "\", as Windows names folders.
        SaveBrief(Path.Combine(B, "Topics", "a.brf"), "")
        File.Delete(Path.Combine(B, "b.brf"))
        Assert.Contains("1 brief(s) uploaded, 0 downloaded", Sync(B.Replace("/", "\")))
        Assert.Contains("0 brief(s) uploaded, 1 downloaded", Sync(A))
        Assert.Equal(File.ReadAllBytes(Path.Combine(B, "Topics", "a.brf")), File.ReadAllBytes(Path.Combine(A, "Topics", "a.brf")))
        Assert.False(File.Exists(Path.Combine(A, "b.brf")))
        ' Tools > Updated Briefs lists it; a double click opens it.
        Run(Sub()
                FForm3.UpdatedBriefsToolStripMenuItemClick(Nothing, EventArgs.Empty)
                Assert.Equal({A & "\Topics\a.brf"}, FUpdated.listBox1.Items.Cast(Of String))
                FUpdated.listBox1.SelectedIndex = 0
                FUpdated.ListBox1DoubleClick(Nothing, EventArgs.Empty)
                Assert.Equal("a", BriefName)
                Assert.False(FUpdated.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AWrongPasswordEndsTheRunWithItsMessage()
        ServeHttp()
        Run(Sub() FOptions.NetSync_Password.Text = "wrong")
        SaveBrief(Path.Combine(A, "a.brf"), "")
        Assert.Contains("Error: Invalid username or password.", Sync(A))
        Assert.Empty(Directory.GetFileSystemEntries(Store))
        Assert.False(File.Exists(Path.Combine(A, "Briefs.lst")))
    End Sub

    <Fact>
    Public Sub FtpModeRunsTheScriptWithTheConsoleFtpClient()
        Environment.SetEnvironmentVariable("PATH", AppDomain.CurrentDomain.BaseDirectory & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim Port As Integer = Serve("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p {0} -w -d ""{1}"" -u debater -P secret")
        Run(Sub() FOptions.Netsync_Host.Text = "127.0.0.1:" & Port)
        SaveBrief(Path.Combine(A, "Topics", "a.brf"), "")
        Assert.Contains("1 brief(s) uploaded", Sync(A))
        Assert.Contains("1 downloaded", Sync(B))
        Assert.Equal(File.ReadAllBytes(Path.Combine(A, "Topics", "a.brf")), File.ReadAllBytes(Path.Combine(B, "Topics", "a.brf")))
    End Sub
End Class
