' STAND-IN for the program's update server (http://updates.example/milavio/update/), which can't
' be had here. Map updates.example to 127.0.0.1 in /etc/hosts and run, as root for port 80:
'     mono UpdateServer.exe FOLDER VERSION [PORT]
' update.php?v=<client version> answers, when VERSION is newer than the client's, with VERSION in
' characters 1-5, a prompt, "--- FILES ---" and LF-ended lines: "size <total bytes>" and each file
' under FOLDER by its relative path with "$" for the separator; otherwise with an empty reply.
' Any other name under /milavio/update/ is such a file, sent with its Content-Length.
Imports System.Globalization
Imports System.Net

Public Module UpdateServer
    Private Const Root As String = "/milavio/update/"

    Public Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: UpdateServer.exe FOLDER VERSION [PORT]")
            Return 2
        End If
        Dim Folder As String = Path.GetFullPath(args(0))
        Dim Offered As Double = Double.Parse(args(1), CultureInfo.InvariantCulture)
        Dim Port As Integer = If(args.Length > 2, Integer.Parse(args(2)), 80)
        Dim Listener As New HttpListener()
        ' Requests are matched by their Host name, and Mono binds a named host to the address it
        ' resolves to (127.0.0.1 through /etc/hosts); "*" would bind every address.
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Prefixes.Add("http://updates.example:" & Port & "/")
        Try
            Listener.Start()
        Catch ex As Exception
            Console.Error.WriteLine("Cannot listen on 127.0.0.1:" & Port & " (updates.example mapped to 127.0.0.1 in /etc/hosts? port free?): " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("Update server on 127.0.0.1:" & Port & ", offering " & args(1) & " from " & Folder)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Try
                Answer(Context, Folder, args(1), Offered)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            Context.Response.Close()
        Loop
    End Function

    Private Sub Answer(ByVal context As HttpListenerContext, ByVal folder As String, ByVal version As String, ByVal offered As Double)
        Dim Name As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath)
        Console.WriteLine(context.Request.HttpMethod & " " & context.Request.Url.PathAndQuery)
        Dim Body As Byte() = Nothing
        If Name = Root & "update.php" Then
            Dim Client As Double
            Double.TryParse(If(context.Request.QueryString("v"), ""), NumberStyles.Float, CultureInfo.InvariantCulture, Client)
            Body = New Byte() {}
            If offered > Client Then
                Dim Files As String() = Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                Dim Reply As String = version.PadRight(5) & "Version " & version & " is out. Download it now?" & vbCrLf & "--- FILES ---" & vbLf &
                    "size " & Files.Sum(Function(f) New FileInfo(f).Length) & vbLf
                For Each f As String In Files
                    Reply &= f.Substring(folder.Length + 1).Replace(Path.DirectorySeparatorChar, "$"c) & vbLf
                Next
                Body = Text.Encoding.UTF8.GetBytes(Reply)
            End If
        ElseIf Name.StartsWith(Root) AndAlso Not Name.Contains("..") Then
            Dim Local As String = Path.Combine(folder, Name.Substring(Root.Length).Replace("$"c, Path.DirectorySeparatorChar))
            If File.Exists(Local) Then Body = File.ReadAllBytes(Local)
        End If
        If Body Is Nothing Then
            context.Response.StatusCode = 404
            Return
        End If
        context.Response.ContentType = "application/octet-stream"
        context.Response.ContentLength64 = Body.Length
        context.Response.OutputStream.Write(Body, 0, Body.Length)
    End Sub
End Module
