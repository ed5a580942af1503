' STAND-IN for the Windows console ftp client (ftp.exe), which NetSync runs in FTP mode as
'     ftp.exe -s:SCRIPT HOST[:PORT]
' The script's first two lines are the user name and password; then one command a line with at
' most one argument, quotes stripped: binary, cd, lcd, mkdir, put, get. Remote names take "\" or
' "/"; get saves under the lcd folder with the bare file name. It builds as ftp.exe: put its
' folder on PATH. Errors are printed and the script goes on, as ftp.exe does.
Imports System.IO
Imports System.Net

Public Module FtpClient
    Private Host As String
    Private Login As NetworkCredential

    Public Sub Main(ByVal args As String())
        Dim Script As String = ""
        For Each Arg As String In args
            If Arg.StartsWith("-s:") Then
                Script = Arg.Substring(3).Trim(""""c)
            ElseIf Not Arg.StartsWith("-") Then
                Host = Arg
            End If
        Next
        Dim Lines As String() = File.ReadAllLines(LocalPath(Script))
        Login = New NetworkCredential(Lines(0), Lines(1))
        Dim Cwd As String = "/"
        Dim Lcd As String = Environment.CurrentDirectory
        For Each Line As String In Lines.Skip(2)
            Dim Command As String = (Line & " ").Substring(0, (Line & " ").IndexOf(" "c)).ToLowerInvariant()
            Dim Arg As String = Line.Substring(Math.Min(Line.Length, Command.Length + 1)).Trim().Trim(""""c)
            Try
                Select Case Command
                    Case "cd"
                        Cwd = RemotePath(Cwd, Arg)
                    Case "lcd"
                        Lcd = LocalPath(Arg)
                    Case "mkdir"
                        Send(WebRequestMethods.Ftp.MakeDirectory, RemotePath(Cwd, Arg), Nothing)
                    Case "put"
                        Dim Local As String = LocalPath(Arg)
                        If Not Path.IsPathRooted(Local) Then Local = Path.Combine(Lcd, Local)
                        Send(WebRequestMethods.Ftp.UploadFile, RemotePath(Cwd, Path.GetFileName(Local)), File.ReadAllBytes(Local))
                    Case "get"
                        Dim Remote As String = RemotePath(Cwd, Arg)
                        Dim Data As Byte() = Send(WebRequestMethods.Ftp.DownloadFile, Remote, Nothing)
                        File.WriteAllBytes(Path.Combine(Lcd, Remote.Substring(Remote.LastIndexOf("/"c) + 1)), Data)
                    Case "binary", "quit", "bye", ""
                    Case Else
                        Console.WriteLine("Invalid command.")
                End Select
            Catch ex As Exception
                Console.WriteLine(Line & ": " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>Sends one request and returns the reply's bytes.</summary>
    Private Function Send(ByVal Method As String, ByVal Remote As String, ByVal Upload As Byte()) As Byte()
        Dim Request As FtpWebRequest = CType(WebRequest.Create("ftp://" & Host & Uri.EscapeUriString(Remote)), FtpWebRequest)
        Request.Method = Method
        Request.Credentials = Login
        Request.UseBinary = True
        If Upload IsNot Nothing Then
            Using Stream As Stream = Request.GetRequestStream()
                Stream.Write(Upload, 0, Upload.Length)
            End Using
        End If
        Using Response As WebResponse = Request.GetResponse(), Reply As New MemoryStream()
            Response.GetResponseStream().CopyTo(Reply)
            Return Reply.ToArray()
        End Using
    End Function

    ''' <summary>An absolute remote path: Arg taken from Cwd, with "/" for "\" and no doubled "/".</summary>
    Private Function RemotePath(ByVal Cwd As String, ByVal Arg As String) As String
        Arg = Arg.Replace("\"c, "/"c)
        If Not Arg.StartsWith("/") Then Arg = Cwd & "/" & Arg
        Do While Arg.Contains("//")
            Arg = Arg.Replace("//", "/")
        Loop
        Return Arg
    End Function

    ''' <summary>A local path with this system's separator for the "\" of the script.</summary>
    Private Function LocalPath(ByVal Arg As String) As String
        Return Arg.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Module
