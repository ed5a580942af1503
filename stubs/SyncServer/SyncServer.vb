' STAND-IN for the online brief database that NetSync synchronizes with in HTTP mode (its
' download.php and upload.php). It serves on loopback and keeps the files in a folder:
'     mono SyncServer.exe PORT FOLDER USER:PASSWORD [USER:PASSWORD ...]
' Options' host is then http://127.0.0.1:PORT. It prints "Listening" once it takes requests.
Imports System.IO
Imports System.Net
Imports System.Text

Public Module SyncServer
    ' A larger upload is refused with "sizeEOF".
    Private Const SizeLimit As Integer = 8 * 1024 * 1024
    Private Folder As String
    Private ReadOnly Passwords As New Dictionary(Of String, String)

    Public Sub Main(ByVal args As String())
        Folder = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Folder)
        For Each Account As String In args.Skip(2)
            Passwords(Account.Substring(0, Account.IndexOf(":"c))) = Account.Substring(Account.IndexOf(":"c) + 1)
        Next
        Dim Listener As New HttpListener()
        Listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        Listener.Start()
        Console.WriteLine("Listening")
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim Reply As String
            Try
                Reply = Answer(Context.Request)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
                Reply = ""
            End Try
            Dim Body As Byte() = Encoding.ASCII.GetBytes(If(Reply, ""))
            If Reply Is Nothing Then Context.Response.StatusCode = 404
            Context.Response.ContentType = "text/plain"
            Context.Response.OutputStream.Write(Body, 0, Body.Length)
            Context.Response.Close()
        Loop
    End Sub

    ''' <summary>The reply text for a request; Nothing for a page that does not exist.</summary>
    Private Function Answer(ByVal Request As HttpListenerRequest) As String
        Dim Page As String = Request.Url.AbsolutePath.ToLowerInvariant()
        If Request.HttpMethod <> "POST" Or (Page <> "/download.php" And Page <> "/upload.php") Then Return Nothing
        Dim Form As Specialized.NameValueCollection
        Using Reader As New StreamReader(Request.InputStream, Encoding.UTF8)
            Form = Web.HttpUtility.ParseQueryString(Reader.ReadToEnd(), Encoding.UTF8)
        End Using
        If Not Passwords.ContainsKey(If(Form("user"), "")) Then Return "userEOF"
        If Passwords(Form("user")) <> Form("pass") Then Return "pwdEOF"
        Dim Name As String = StoredPath(If(Form("file"), ""))
        If Name Is Nothing Then Return "fnameEOF"
        If Page = "/download.php" Then
            If Not File.Exists(Name) Then Return "EOF"
            Return BitConverter.ToString(File.ReadAllBytes(Name)).Replace("-", "") & "EOF"
        End If
        Dim Data As String = If(Form("data"), "")
        If Data.Length \ 2 > SizeLimit Then Return "sizeEOF"
        Dim Bytes(Data.Length \ 2 - 1) As Byte
        For I As Integer = 0 To Bytes.Length - 1
            Bytes(I) = Convert.ToByte(Data.Substring(I * 2, 2), 16)
        Next
        If Name.EndsWith(".brf", StringComparison.OrdinalIgnoreCase) And Encoding.ASCII.GetString(Bytes, 0, Math.Min(3, Bytes.Length)) <> "FSB" Then Return "badbrfEOF"
        Directory.CreateDirectory(Path.GetDirectoryName(Name))
        File.WriteAllBytes(Name, Bytes)
        Return "OKEOF"
    End Function

    ''' <summary>
    ''' The file in the folder for a client's name ("\Topics\a.BRF", "\Topics/a.BRF",
    ''' "/Briefs.lst"), taking each part that exists in any letter case; Nothing for an empty
    ''' name or one with "..".
    ''' </summary>
    Private Function StoredPath(ByVal Name As String) As String
        Dim Parts As String() = Name.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        If Parts.Length = 0 OrElse Parts.Contains("..") Then Return Nothing
        Dim Found As String = Folder
        For Each Part As String In Parts
            Dim Existing As String = Nothing
            If Directory.Exists(Found) Then Existing = Directory.GetFileSystemEntries(Found).FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), Part, StringComparison.OrdinalIgnoreCase))
            Found = If(Existing, Path.Combine(Found, Part))
        Next
        Return Found
    End Function
End Module
