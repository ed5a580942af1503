' STAND-IN for the browser engine behind System.Windows.Forms.WebBrowser, which loads no page
' under Mono here. It has only the members the program calls on Form2's WebBox, and does real
' HTTP GET and POST: the reply body becomes DocumentText ("" when the request fails), then
' ReadyState turns Complete and DocumentCompleted is raised on the thread that navigated (the UI
' thread), which works before any form has a window.
Imports System.Threading

Public Class WebBrowserStandIn
    Private Shared ReadOnly TitlePattern As New Text.RegularExpressions.Regex("<title[^>]*>(.*?)</title>", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
    Private Generation As Integer

    Public Property ReadyState As WebBrowserReadyState = WebBrowserReadyState.Uninitialized
    Public Property DocumentText As String = ""
    Public ReadOnly Property Document As HtmlDocumentStandIn
    Public Event DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)

    Public Sub New()
        Document = New HtmlDocumentStandIn(Me)
    End Sub

    ''' <summary>The text of the page's title element, "" when it has none.</summary>
    Public ReadOnly Property DocumentTitle As String
        Get
            Dim Found As Text.RegularExpressions.Match = TitlePattern.Match(DocumentText)
            Return If(Found.Success, Net.WebUtility.HtmlDecode(Found.Groups(1).Value.Trim()), "")
        End Get
    End Property

    Public Sub Navigate(ByVal url As String)
        Navigate(url, "", Nothing, "")
    End Sub

    ''' <summary>A GET, or a POST of postData with the given header lines when postData is set.</summary>
    Public Sub Navigate(ByVal url As String, ByVal targetFrameName As String, ByVal postData As Byte(), ByVal additionalHeaders As String)
        Dim Mine As Integer = Interlocked.Increment(Generation)
        Dim Caller As SynchronizationContext = SynchronizationContext.Current
        ReadyState = WebBrowserReadyState.Loading
        Dim Fetch As New Thread(Sub()
                                    Dim Body As String = Download(url, postData, additionalHeaders)
                                    Dim Finish As SendOrPostCallback = Sub(state) Complete(Mine, url, Body)
                                    If Caller Is Nothing Then Finish(Nothing) Else Caller.Post(Finish, Nothing)
                                End Sub)
        Fetch.IsBackground = True
        Fetch.Start()
    End Sub

    ''' <summary>Drops the pending load: its reply is neither kept nor reported.</summary>
    Public Sub [Stop]()
        Interlocked.Increment(Generation)
        If ReadyState = WebBrowserReadyState.Loading Then ReadyState = WebBrowserReadyState.Complete
    End Sub

    Private Sub Complete(ByVal mine As Integer, ByVal url As String, ByVal body As String)
        If mine <> Generation Then Return
        DocumentText = body
        ReadyState = WebBrowserReadyState.Complete
        RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(New Uri(url)))
    End Sub

    Private Shared Function Download(ByVal url As String, ByVal postData As Byte(), ByVal headers As String) As String
        Try
            Dim Request As Net.HttpWebRequest = CType(Net.WebRequest.Create(url), Net.HttpWebRequest)
            Request.Timeout = 30000
            For Each Line As String In If(headers, "").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Colon As Integer = Line.IndexOf(":"c)
                If Colon <= 0 Then Continue For
                Dim Name As String = Line.Substring(0, Colon).Trim(), Value As String = Line.Substring(Colon + 1).Trim()
                If String.Equals(Name, "Content-Type", StringComparison.OrdinalIgnoreCase) Then Request.ContentType = Value Else Request.Headers(Name) = Value
            Next
            If postData IsNot Nothing Then
                Request.Method = "POST"
                Request.ContentLength = postData.Length
                Using Upload As IO.Stream = Request.GetRequestStream()
                    Upload.Write(postData, 0, postData.Length)
                End Using
            End If
            Using Response As Net.WebResponse = Request.GetResponse(), Reader As New IO.StreamReader(Response.GetResponseStream(), Text.Encoding.UTF8)
                Return Reader.ReadToEnd()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class

''' <summary>The loaded document: Write replaces its text.</summary>
Public Class HtmlDocumentStandIn
    Private ReadOnly Owner As WebBrowserStandIn

    Friend Sub New(ByVal owner As WebBrowserStandIn)
        Me.Owner = owner
    End Sub

    Public Sub Write(ByVal text As String)
        Owner.DocumentText = text
    End Sub
End Class
