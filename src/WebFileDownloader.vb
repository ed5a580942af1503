''' <summary>
''' Downloads one file over HTTP to a given path, telling its size first, then the bytes received
''' so far, then that it is complete. The download runs on the caller's thread, reading in chunks,
''' so every event is raised on the UI thread; a failure raises FileDownloadFailed and then
''' FileDownloadComplete as well, since the updater waits for that alone.
''' </summary>
Public Class WebFileDownloader
    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As Exception)

    Public Sub DownloadFileWithProgress(ByVal URL As String, ByVal Location As String)
        Try
            Using Response As System.Net.WebResponse = System.Net.WebRequest.Create(URL).GetResponse()
                RaiseEvent FileDownloadSizeObtained(Response.ContentLength)
                Using Source As IO.Stream = Response.GetResponseStream(), Target As New IO.FileStream(Location, IO.FileMode.Create)
                    Dim Buffer(8191) As Byte
                    Dim Received As Long = 0
                    Dim Count As Integer = Source.Read(Buffer, 0, Buffer.Length)
                    Do While Count > 0
                        Target.Write(Buffer, 0, Count)
                        Received += Count
                        RaiseEvent AmountDownloadedChanged(Received)
                        Count = Source.Read(Buffer, 0, Buffer.Length)
                    Loop
                End Using
            End Using
        Catch ex As Exception
            RaiseEvent FileDownloadFailed(ex)
        End Try
        RaiseEvent FileDownloadComplete()
    End Sub

    ''' <summary>A byte count as text: bytes, KB, MB or GB with two decimals.</summary>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        If Size < 1024 Then Return Size & " bytes"
        If Size < 1024 ^ 2 Then Return Format(Size / 1024, "0.00") & " KB"
        If Size < 1024 ^ 3 Then Return Format(Size / 1024 ^ 2, "0.00") & " MB"
        Return Format(Size / 1024 ^ 3, "0.00") & " GB"
    End Function
End Class
