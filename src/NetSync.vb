' Synchronizes a local folder of .BRF briefs with a server, either through the console ftp client
' or, for http and https hosts, through form posts made by a browser control. Sync drives each
' run: it reads the listing kept after the last sync into BriefListing2, fetches the server's
' listing into BriefListing, marks local deletions, queues uploads while rebuilding the tree,
' queues downloads, then sends the queue together with the merged listing. Column i of both
' listings is treated as the same entry, so both arrays are padded to equal length before any pass
' uses them. A revision of -1 marks a deleted brief.
Imports System.IO
Imports System.Windows.Forms



Public Partial Class NetSync
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by the wait loops in HTTPScript to pause 25 ms between DoEvents calls while a page
    ''' loads.
    ''' </summary>
    Private Shared ReadOnly Sleep As Action(Of Integer) = AddressOf System.Threading.Thread.Sleep

    ''' <summary>
    ''' Sync resets both counters on every run; HTTPScript divides its 50 progress points by their
    ''' sum.
    ''' </summary>
    Private DownloadsNum As Integer = 0
    Private UploadsNum As Integer = 0
    Private CRLF As String = ControlChars.CrLf
    ''' <summary>
    ''' An ftp-style command script built up by PopulateTreeView (uploads) and CompileDownloads
    ''' (downloads), then sent in one Transfer ahead of the listing upload.
    ''' </summary>
    Private Queue As String = ""
    ''' <summary>
    ''' A 2 x n array with the path relative to the synced folder (starting with "\") in row 0 and
    ''' the revision as text in row 1. It holds the server's listing, is updated during the run, and
    ''' is written back to the server.
    ''' </summary>
    Public BriefListing(1, 0) As String
    ''' <summary>
    ''' Same layout as BriefListing. Column i is read as the same brief as BriefListing's column i.
    ''' </summary>
    Public BriefListing2(1, 0) As String
    ''' <summary>
    ''' Full local paths of downloaded briefs, one per line; appended to Updated.txt after a
    ''' successful run.
    ''' </summary>
    Private UpdatedList As String = ""
    Private HTTPMode As Boolean
    ''' <summary>
    ''' Only HTTPScript sets this, on a login or connection failure; Sync then skips every later
    ''' step.
    ''' </summary>
    Private TransferError As Boolean = False
    ' The listing's file name: on the server, in the AppData folder, and in the synced folder as
    ' kept after a sync.
    Private Const ListingName As String = "Briefs.lst"
    
    Public Sub New()
        InitializeComponent()
    End Sub
    
    ''' <summary>
    ''' The root node's text is empty, so with the default "\" separator a child's FullPath comes
    ''' out like "\a\x.BRF". That is the same form as listing entries. Rebuilding the tree also
    ''' queues uploads as a side effect.
    ''' </summary>
    Public Sub PopulateTree()
        treeView1.Nodes.Clear()
        
        Dim newNode As TreeNode
        Dim dir As String = String.Empty
        dir = FOptions.NetSync_Folder.Text
        newNode = treeView1.Nodes.Add("")
        newNode.Tag = dir
        PopulateTreeView(dir, treeView1.Nodes(0))
        newNode.Expand()
    End Sub

    ''' <summary>
    ''' Walks folders depth-first, subfolders before files. For each .BRF it compares the local
    ''' revision with the server's (ORevision) and the last-sync one (ORevision2) to decide whether
    ''' to queue an upload.
    ''' </summary>
    Private Sub PopulateTreeView(ByVal dir As String, ByVal parentNode As TreeNode)
        Dim folder As String = String.Empty
        
        Try
            Dim folders() As String = Directory.GetDirectories(dir)
            If (folders.Length <> 0) Then
                Dim childNode As TreeNode = Nothing
                Dim fstr As String = String.Empty
                For Each folder In folders
                    fstr = Path.GetFileName(folder)
                    childNode = parentNode.Nodes.Add(fstr)
                    childNode.Tag = "folder"
                    PopulateTreeView(folder, childNode)
                Next folder
            End If
            
            Dim files() As String = GetFilesAnyCase(dir, "*.BRF")
            If (files.Length <> 0) Then
                Dim childNode As TreeNode = Nothing
                For Each file As String In files
                    childNode = parentNode.Nodes.Add(Path.GetFileName(file))
                    childNode.Tag = "file"
                    ' Folder text plus FullPath gives the absolute path, e.g. "C:\B" + "\a\x.BRF".
                    Dim Revision As Integer = GetFileRevisions(FOptions.NetSync_Folder.Text + childNode.FullPath)
                    Dim ORevision As Integer = 0
                    Dim ORevision2 As Integer = 0
                    Dim i As Integer = 0
                    For i = 0 To UBound(BriefListing, 2)
                        If UCase(BriefListing(0, i)) = UCase(childNode.FullPath) Then
                            ORevision = CInt(Val(BriefListing(1, i)))
                            ORevision2 = CInt(Val(BriefListing2(1, i)))
                            Exit For
                        End If
                    Next
                    ' Example: local 5, server 3 means upload. A server value of -1 blocks the
                    ' upload unless the last-sync listing also marks the path deleted.
                    If (Revision > ORevision And (Not (ORevision = -1))) Or BriefListing2_Deleted(childNode.FullPath) Then
                        ' If the server revision dropped below the last-sync one (server 3, kept
                        ' 4), the file is not uploaded. CompileDownloads then fetches the server
                        ' copy instead.
                        If (ORevision < ORevision2) And Not (ORevision = -1) Then Continue For
                        UploadsNum += 1
                        ' Strips "\" and the file name, so "\a\x.BRF" gives "\a". A top-level
                        ' "\x.BRF" gives "", which becomes "\".
                        Dim LocalDir As String = Mid(childNode.FullPath, 1, Len(childNode.FullPath) - Len(childNode.Text) - 1)
                        If LocalDir = "" Then LocalDir = "\"
                        ' MkDirFull emits one mkdir per level, so every parent exists on the
                        ' server before cd and put.
                        Queue = Queue & MkDirFull(LocalDir)
                        Queue = Queue & "cd """ & LocalDir & """" & CRLF
                        Queue = Queue & "put """ & FOptions.NetSync_Folder.Text & childNode.FullPath & """" & CRLF
                        ' Both arrays grow together so their columns stay aligned. The new
                        ' BriefListing2 column is left empty.
                        If (i > UBound(BriefListing, 2)) Then
                            ReDim Preserve BriefListing(1, UBound(BriefListing, 2) + 1)
                            ' For a top-level file this yields "" & "\" & name, i.e. "\x.BRF",
                            ' matching FullPath.
                            BriefListing(0, i) = Mid(childNode.FullPath, 1, Len(childNode.FullPath) - Len(childNode.Text) - 1) & "\" & childNode.Text
                            ReDim Preserve BriefListing2(1, UBound(BriefListing2, 2) + 1)
                        End If
                        ' Recording the uploaded revision lets the listing sent at the end of Sync
                        ' show the new state.
                        BriefListing(1, i) = Trim(Str(Revision))
                    End If
                Next file
            End If
        Catch
            ' Any exception ends the scan of this folder only; the message is appended and Sync
            ' carries on.
            textBox1.Text = textBox1.Text & CRLF & "An error has occurred while scanning the local folder. Do you have permission to access it?" & CRLF
        End Try
    End Sub
    ''' <summary>
    ''' Builds mkdir commands for each prefix ending before a "\". For "\a\b" the padded string is
    ''' "\a\b\": the loop starts at 2, skipping the leading "\", and finds "\" at 3 and 6, giving
    ''' mkdir "\a" then mkdir "\a\b".
    ''' </summary>
    Public Function MkDirFull(ByVal DirString As String) As String
        DirString = DirString & "\"
        Dim TempString As String
        Dim I As Integer = 1
        TempString = ""
        For I = 2 To Len(DirString)
            If Mid(DirString, I, 1) = "\" Then
                TempString = TempString & "mkdir """ & Mid(DirString, 1, I - 1) & """" & CRLF
            End If
        Next
        Return TempString
    End Function
    
    Public Sub Button1Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Hide()
    End Sub
    
    Public Sub NetSyncFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Closing is cancelled and the form hidden, so the same instance can be shown again. A modal
        ' dialog's closing only hides it, and Mono raises Shown (which syncs) again only after a
        ' closing that is not cancelled. At the program's exit it closes.
        If Me.Modal Or FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub
    
    ''' <summary>
    ''' Every showing of the form starts a full sync run.
    ''' </summary>
    Public Sub NetSyncShown(ByVal sender As Object, ByVal e As EventArgs)
        Sync()
    End Sub
    
    ''' <summary>
    ''' The order matters: the listing is fetched first, deletions are marked before the tree scan,
    ''' and uploads and downloads are queued before the merged listing is written and sent. Local
    ''' deletions and the listing copy happen only if no transfer failed.
    ''' </summary>
    Public Sub Sync()
        ' Holds SYNCCMD.TMP and the working copy of the server listing; Transfer always lcds here
        ' first.
        Dim AppDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio"
        Dim SetFolder As String = FOptions.NetSync_Folder.Text
        Dim I As Integer
        Dim F As Integer
        DownloadsNum = 0
        UploadsNum = 0
        Queue = ""
        UpdatedList = ""
        TransferError = False
        textBox1.Text = "Synchronizing with " & FOptions.Netsync_Host.Text & "..." & CRLF
        progressBar1.Value = 0
        ' Both buttons stay disabled until the run ends, whether it succeeds or fails.
        button1.Enabled = False
        button2.Enabled = False
        ' The run works in the folder itself; "(base)" is put back at the end.
        FOptions.NetSync_Folder.Text = SyncFolder()
        ' A case-insensitive prefix test picks HTTP posting over the ftp client.
        HTTPMode = LCase(FOptions.Netsync_Host.Text).StartsWith("http://") Or LCase(FOptions.Netsync_Host.Text).StartsWith("https://")
        ' BriefListing2 is the listing kept after the previous sync; BriefListing is the server's.
        ReadListing(FOptions.NetSync_Folder.Text & "\" & ListingName, BriefListing2)
        ' Deleting the old copy first means a failed get leaves no stale file. ReadListing then
        ' yields an empty listing.
        If Dir$(AppDataFolder & "\" & ListingName) <> "" Then Kill(AppDataFolder & "\" & ListingName)
        Transfer("get """ & ListingName & """" & CRLF)
        If Not TransferError Then
            ReadListing(AppDataFolder & "\" & ListingName, BriefListing)
            ' Padding both arrays to the larger column count lets the index-matched passes below
            ' read either array at any i.
            If UBound(BriefListing, 2) < UBound(BriefListing2, 2) Then ReDim Preserve BriefListing(1, UBound(BriefListing2, 2))
            If UBound(BriefListing2, 2) < UBound(BriefListing, 2) Then ReDim Preserve BriefListing2(1, UBound(BriefListing, 2))
            progressBar1.Value = 25
            ' Marks locally deleted briefs as -1 in the server listing. PopulateTree then skips
            ' them, CompileDownloads skips -1 entries, and DoDeletes acts on them.
            ScanDeletes()
            PopulateTree()
            CompileDownloads()
            F = FreeFile()
            ' Writes the merged listing as "path TAB revision" lines, the format ReadListing
            ' parses.
            FileOpen(F, AppDataFolder & "\" & ListingName, OpenMode.Output)
            For I = 0 To UBound(BriefListing, 2)
                PrintLine(F, BriefListing(0, I) & vbTab & BriefListing(1, I))
            Next
            FileClose(F)
            ' The queue runs first; cd "/" then resets the remote folder so the listing lands at
            ' the root.
            Transfer(Queue & "lcd """ & AppDataFolder & """" & CRLF & "cd ""/""" & CRLF & "put """ & ListingName & """" & CRLF)
        End If
        If Not TransferError Then
            DoDeletes()
            ' The copy becomes BriefListing2 on the next run.
            FileCopy(AppDataFolder & "\" & ListingName, FOptions.NetSync_Folder.Text & "\" & ListingName)
            F = FreeFile()
            FileOpen(F, FOptions.NetSync_Folder.Text & "\Updated.txt", OpenMode.Append)
            FileSystem.Print(F, UpdatedList)
            FileClose(F)
            ' TrueSFileCount counts named entries whose revision is not -1.
            textBox1.Text = textBox1.Text & CRLF & "Done: " & UploadsNum & " brief(s) uploaded, " & DownloadsNum & " downloaded, " & TrueSFileCount() & " on the server." & CRLF
        End If
        ' SYNCCMD.TMP holds the password.
        If Dir$(AppDataFolder & "\SYNCCMD.TMP") <> "" Then Kill(AppDataFolder & "\SYNCCMD.TMP")
        ' Puts back the user's setting, e.g. "(base)", which was swapped for the real folder
        ' during the run.
        FOptions.NetSync_Folder.Text = SetFolder
        progressBar1.Value = 100
        button1.Enabled = True
        button2.Enabled = True
    End Sub

    ''' <summary>
    ''' The synchronized folder, where "(base)" stands for the home folder.
    ''' </summary>
    Public Function SyncFolder() As String
        If FOptions.NetSync_Folder.Text = "(base)" Then Return FOptions.HomeFolder.Text
        Return FOptions.NetSync_Folder.Text
    End Function

    ''' <summary>
    ''' Fills Listing from a listing file, one "path TAB revision" line per column; a missing
    ''' file gives an empty listing.
    ''' </summary>
    Private Sub ReadListing(ByVal FileName As String, ByRef Listing(,) As String)
        Dim F As Integer
        Dim Line As String
        ' (1, -1) gives zero columns, so UBound(Listing, 2) is -1 and loops over it run zero
        ' times. A line without a tab keeps the whole line as the path and "" as the revision;
        ' "\a\x.BRF" TAB "7" splits into "\a\x.BRF" and "7".
        ReDim Listing(1, -1)
        If Dir$(FileName) = "" Then Exit Sub
        F = FreeFile()
        FileOpen(F, FileName, OpenMode.Input)
        Do While Not EOF(F)
            Line = LineInput(F)
            ReDim Preserve Listing(1, UBound(Listing, 2) + 1)
            Listing(0, UBound(Listing, 2)) = Mid(Line, 1, InStr(Line & vbTab, vbTab) - 1)
            Listing(1, UBound(Listing, 2)) = Mid(Line, InStr(Line & vbTab, vbTab) + 1)
        Loop
        FileClose(F)
    End Sub

    ''' <summary>
    ''' Writes SYNCCMD.TMP (user name, password, then the commands) and runs it: HTTPScript in
    ''' HTTP mode, otherwise the console ftp client with it as its -s: script.
    ''' </summary>
    Private Sub Transfer(ByVal Script As String)
        Dim AppDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio"
        Dim F As Integer = FreeFile()
        FileOpen(F, AppDataFolder & "\SYNCCMD.TMP", OpenMode.Output)
        ' In ftp mode the first two script lines answer the client's user and password prompts.
        ' HTTPScript reads the same two lines, and its command switch has no case for "binary", so
        ' that line has no effect in HTTP mode.
        FileSystem.Print(F, FOptions.NetSync_Username.Text & CRLF & FOptions.NetSync_Password.Text & CRLF & "binary" & CRLF & "lcd """ & AppDataFolder & """" & CRLF & Script)
        FileClose(F)
        If HTTPMode Then
            HTTPScript()
        Else
            ' Wait = True blocks until the ftp client exits, so the fetched listing exists before
            ' Sync reads it.
            Shell("ftp.exe -s:""" & AppDataFolder & "\SYNCCMD.TMP"" " & FOptions.Netsync_Host.Text, AppWinStyle.Hide, True)
        End If
    End Sub

    ''' <summary>
    ''' Reads the brief header in binary mode: three characters that must be "FSB", a Single, a
    ''' Double, an Integer length, then that many characters. The revision is CVI of the first four.
    ''' A missing file or a different header gives 0.
    ''' </summary>
    Public Function GetFileRevisions(ByVal Filename As String) As Integer
        If Dir$(Filename) = "" Then
            Return 0
        End If
        Dim I As Integer = FreeFile()
        Dim Line As String
        Dim BriefVersion As Single
        Dim FileDate As Double = 0
        Dim StringData As String = ""
        Dim BriefLength As Integer
        Dim Revisions As Integer = 0
        BriefVersion = 0
        BriefLength = 0
        FileDate = 0
        
        FileOpen(I, Filename, OpenMode.Binary)
        Line = "   "
        ' In binary mode FileGet reads as many characters as the string already holds, which is
        ' why Line is preset to three spaces and StringData to BriefLength spaces.
        FileGet(I, Line)
        If Line = "FSB" Then
            FileGet(I, BriefVersion)
            FileGet(I, FileDate)
            FileGet(I, BriefLength)
            StringData = Space(BriefLength)
            FileGet(I, StringData)
            If Len(StringData) >= 4 Then
                Revisions = CVI(Mid(StringData, 1, 4))
            End If
        End If
        FileClose(I)
        Return Revisions
    End Function
    
    ''' <summary>
    ''' Queues a download when the server revision exceeds the local one (server 6, local 5) or is
    ''' below the last-sync one (server 3, kept 4). Entries marked -1, empty ones and those
    ''' resolving outside the folder are skipped.
    ''' </summary>
    Public Sub CompileDownloads()
        Dim I As Integer = 0
        Dim Revision As Integer
        Dim ORevision As Integer
        Dim ORevision2 As Integer
        Dim Path As String
        For I = 0 To UBound(BriefListing, 2)
            If BriefListing(0, I) <> "" AndAlso IsInsideSyncFolder(BriefListing(0, I)) Then
                Revision = GetFileRevisions(FOptions.NetSync_Folder.Text + BriefListing(0, I))
                ORevision = CInt(Val(BriefListing(1, I)))
                ORevision2 = 0
                If I <= UBound(BriefListing2, 2) Then ORevision2 = CInt(Val(BriefListing2(1, I)))
                If (Val(BriefListing(1, I)) = -1.0#) Then Continue For
                If (ORevision > Revision) Or (ORevision < ORevision2) Then
                    
                    ' Creates the missing parent folder, one level only. For a top-level "\x.BRF",
                    ' InStrRev is 1 and the Mid gives "", so the check is on the folder itself.
                    If Dir$(FOptions.NetSync_Folder.Text & "\" & Mid(BriefListing(0, I), 1, InStrRev(BriefListing(0, I), "\") - 1), FileAttribute.Directory) = "" Then MkDir(FOptions.NetSync_Folder.Text & Mid(BriefListing(0, I), 1, InStrRev(BriefListing(0, I), "\") - 1))
                    Path = FOptions.NetSync_Folder.Text & Mid(BriefListing(0, I), 1, InStrRev(BriefListing(0, I), "\") - 1)
                    If "" = Path Then Path = "\"
                    ' lcd into the parent first: both the ftp client and HTTPScript's get save
                    ' into the current local folder.
                    Queue = Queue & "lcd """ & Path & """" & CRLF
                    Queue = Queue & "get """ & BriefListing(0, I) & """" & CRLF
                    UpdatedList = UpdatedList & FOptions.NetSync_Folder.Text & BriefListing(0, I) & CRLF
                    DownloadsNum += 1
                End If
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Removes local files whose server revision is -1, so a deletion made elsewhere reaches this
    ''' folder after a successful transfer.
    ''' </summary>
    Public Sub DoDeletes()
        Dim I As Integer = 0
        Dim Revision As Integer
        Dim ORevision2 As Integer
        Dim ORevision1 As Integer
        For I = 0 To UBound(BriefListing, 2)
            If BriefListing(0, I) <> "" AndAlso IsInsideSyncFolder(BriefListing(0, I)) Then
                Revision = GetFileRevisions(FOptions.NetSync_Folder.Text & BriefListing(0, I))
                ORevision1 = CInt(Val(BriefListing(1, I)))
                ORevision2 = 0
                If I <= UBound(BriefListing2, 2) Then ORevision2 = CInt(Val(BriefListing2(1, I)))
                If (ORevision1 = -1) Then
                    If Dir$(FOptions.NetSync_Folder.Text & BriefListing(0, I), FileAttribute.Normal) <> "" Then
                        Kill(FOptions.NetSync_Folder.Text & BriefListing(0, I))
                    End If
                End If
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Both paths are normalized before comparing. With base "C:\B", "\a\x.BRF" resolves to
    ''' "C:\B\a\x.BRF" and passes, while "\..\x" resolves to "C:\x" and fails. The base itself fails
    ''' the length test, and paths that throw count as outside.
    ''' </summary>
    Private Function IsInsideSyncFolder(ByVal Entry As String) As Boolean
        Dim BaseDir As String = FOptions.NetSync_Folder.Text
        Try
            Dim FullBase As String = System.IO.Path.GetFullPath(BaseDir & "\")
            If Not FullBase.EndsWith(System.IO.Path.DirectorySeparatorChar) Then FullBase = FullBase & System.IO.Path.DirectorySeparatorChar
            Dim FullTarget As String = System.IO.Path.GetFullPath(BaseDir & Entry)
            Return FullTarget.Length > FullBase.Length AndAlso FullTarget.StartsWith(FullBase, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function
    
    ''' <summary>
    ''' A brief in the last-sync listing that is not already -1 but is missing on disk is marked -1
    ''' in the server listing at the same index.
    ''' </summary>
    Public Sub ScanDeletes()
        Dim I As Integer = 0
        For I = 0 To UBound(BriefListing2, 2)
            If BriefListing2(0, I) <> "" And Val(BriefListing2(1, I)) <> -1.0# Then
                If Dir$(FOptions.NetSync_Folder.Text & BriefListing2(0, I), FileAttribute.Normal) = "" Then
                    BriefListing(1, I) = "-1"
                End If
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Unlike PopulateTreeView's search, the comparison is case-sensitive. With no match the
    ''' function returns the Boolean default, False.
    ''' </summary>
    Public Function BriefListing2_Deleted(ByVal TmpStr As String) As Boolean
        Dim I As Integer = 0
        For I = 0 To UBound(BriefListing2, 2)
            If BriefListing2(0, I) = TmpStr And Val(BriefListing2(1, I)) = -1.0# Then
                Return True
            End If
        Next
    End Function
    
    Public Function TrueSFileCount() As Integer
        Dim T As Integer = 0
        Dim I As Integer = 0
        For I = 0 To UBound(BriefListing, 2)
            If BriefListing(0, I) <> "" And Val(BriefListing(1, I)) <> -1.0# Then
                T = T + 1
            End If
        Next
        Return T
    End Function
    
    Public Sub Button2Click(ByVal sender As Object, ByVal e As EventArgs)
        FUpdated.UpdateList()
        FUpdated.Show()
        Me.Hide()
    End Sub
    
    ''' <summary>
    ''' Interprets SYNCCMD.TMP as if it were the ftp client. The first two lines are user and
    ''' password; each later line splits into a command word and an argument with one surrounding
    ''' pair of quotes removed. cd sets the remote prefix, lcd the local folder, and get and put
    ''' post to the server; other words such as mkdir are ignored.
    ''' </summary>
    Public Sub HTTPScript()
        Dim User As String = ""
        Dim Pass As String = ""
        Dim Dir As String
        Dim Line As String
        Dim Command As String
        Dim File As String
        Dim HTTPHome As String
        Dim AppDataFolder As String
        Dim HTTPCwd As String
        AppDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio"
        Dir = AppDataFolder
        HTTPCwd = "/"
        Dim PostData As String
        Dim Result As String
        Dim FileData As String
        ' File numbers 2 and 3 are fixed, so they are closed first in case a previous run left
        ' them open.
        FileClose(2)
        FileOpen(2, AppDataFolder & "\SYNCCMD.TMP", OpenMode.Input)
        User = LineInput(2)
        Pass = LineInput(2)
        Do While Not EOF(2)
            Line = LineInput(2)
            ' put "C:\B\x.BRF" gives Command "put" and File C:\B\x.BRF.
            Command = Mid(Line, 1, InStr(Line & " ", " ") - 1)
            If InStr(Line, " ") <> 0 Then
                File = Mid(Line, InStr(Line, " ") + 1)
                If (Mid(File, 1, 1) = """") Then
                    File = Mid(File, 2, Len(File) - 2)
                End If
            Else
                File = ""
            End If
            Select Case Command
                Case "cd"
                    HTTPCwd = File & "/"
                    ' cd "/" gives "//", collapsed here to "/".
                    If HTTPCwd = "//" Then HTTPCwd = "/"
                Case "lcd"
                    Dir = File
                Case "get"
                    PostData = "user=" & System.Web.HttpUtility.UrlEncode(User) & "&pass=" & System.Web.HttpUtility.UrlEncode(Pass) & "&file=" & System.Web.HttpUtility.UrlEncode(File)
                    FForm2.CancelURLRetrieve()
                    FForm2.WebBox.Navigate(FOptions.Netsync_Host.Text + "/download.php", "", StrToByte(PostData), "Content-Type: application/x-www-form-urlencoded" & CRLF)
                    ' Pumps messages until the browser control finishes the post; the reply is
                    ' read from DocumentText.
                    Do While FForm2.WebBox.ReadyState <> WebBrowserReadyState.Complete
                        Application.DoEvents()
                        Sleep(25)
                    Loop
                    ' An empty reply is a connection error and aborts the rest of the script, as
                    ' do login errors.
                    If FForm2.WebBox.DocumentText <> "" Then
                        Select Case FForm2.WebBox.DocumentText
                            Case "userEOF", "pwdEOF"
                                textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Invalid username or password." & CRLF
                                TransferError = True
                                FileClose(2)
                                Exit Sub
                            Case "fnameEOF"
                                textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Attempted to download a brief with an unacceptable filename. (Skipped.)" & CRLF
                            Case Else
                                FileClose(3)
                                ' Binary mode does not truncate, so an older, longer file is deleted first.
                                IO.File.Delete(Dir & "\" & Path.GetFileName(File))
                                FileOpen(3, Dir & "\" & Path.GetFileName(File), OpenMode.Binary)
                                ' The last three characters of the reply are dropped before hex
                                ' decoding. StringIsFixedLength = True writes the raw characters
                                ' with no length prefix.
                                FilePut(3, Hex2Bin(Mid(FForm2.WebBox.DocumentText, 1, Len(FForm2.WebBox.DocumentText) - 3)), , True)
                                FileClose(3)
                        End Select
                    Else
                        textBox1.Text = textBox1.Text & CRLF & CRLF & "Connection error." & CRLF
                        TransferError = True
                        FileClose(2)
                        Exit Sub
                    End If
                    ' Each transfer adds 50 \ total, so four transfers add 12 each. Integer
                    ' division leaves the remainder for the final jump to 100.
                    If (UploadsNum + DownloadsNum) > 0 Then
                        progressBar1.Increment(50 \ (UploadsNum + DownloadsNum))
                    End If
                Case "put"
                    ' Paths without "/" or "\" are taken as relative to the current lcd folder.
                    If InStr(File, "/") = 0 And InStr(File, "\") = 0 Then
                        File = Dir & "\" & File
                    End If
                    FileClose(3)
                    FileOpen(3, File, OpenMode.Binary)
                    ' Reads the whole file into a string as long as the file; it is sent
                    ' hex-encoded by Bin2Hex.
                    FileData = Space(CInt(LOF(3)))
                    FileGet(3, FileData)
                    FileClose(3)
                    PostData = "user=" & System.Web.HttpUtility.UrlEncode(User) & "&pass=" & System.Web.HttpUtility.UrlEncode(Pass) & "&file=" & System.Web.HttpUtility.UrlEncode(HTTPCwd + Path.GetFileName(File)) & "&data=" & Bin2Hex(FileData)
                    FForm2.CancelURLRetrieve()
                    FForm2.WebBox.Navigate(FOptions.Netsync_Host.Text + "/upload.php", "", StrToByte(PostData), "Content-Type: application/x-www-form-urlencoded" & CRLF)
                    Do While FForm2.WebBox.ReadyState <> WebBrowserReadyState.Complete
                        Application.DoEvents()
                        Sleep(25)
                    Loop
                    ' Replies other than the listed error codes fall through as success.
                    Select Case FForm2.WebBox.DocumentText
                        Case "userEOF", "pwdEOF"
                            textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Invalid username or password." & CRLF
                            TransferError = True
                            FileClose(2)
                            Exit Sub
                        Case "fnameEOF"
                            textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Attempted to upload a brief with an unacceptable filename. (Skipped.)" & CRLF
                        Case "badbrfEOF"
                            textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Attempted to upload a corrupted file. (Skipped.)" & CRLF
                        Case "sizeEOF"
                            textBox1.Text = textBox1.Text & CRLF & CRLF & "Error: Attempted to upload a file that was too large. (Skipped.)" & CRLF
                        Case ""
                            textBox1.Text = textBox1.Text & CRLF & CRLF & "Connection error." & CRLF
                            TransferError = True
                            FileClose(2)
                            Exit Sub
                    End Select
                    If (UploadsNum + DownloadsNum) > 0 Then
                        progressBar1.Increment(50 \ (UploadsNum + DownloadsNum))
                    End If
            End Select
        Loop
        FileClose(2)
    End Sub
    
    ''' <summary>
    ''' Decodes pairs of hex digits: "4142" gives "AB". An odd final digit is parsed on its own.
    ''' </summary>
    Public Function Hex2Bin(ByVal StringIn As String) As String
        StringIn = Trim(LCase(StringIn))
        Dim scount As Integer
        Dim RetString As String = ""
        For scount = 1 To Len(StringIn) Step 2
            RetString = RetString & Chr(Int("&H" & Mid(StringIn, scount, 2)))
        Next
        Return RetString
    End Function
    ''' <summary>
    ''' Encodes each character as its hex code, so "AB" gives "4142".
    ''' </summary>
    Public Function Bin2Hex(ByVal StringIn As String) As String
        StringIn = Trim(StringIn)
        Dim scount As Integer
        Dim TmpStr As String
        Dim RetString As String = ""
        
        ' 2 hex digits per byte, NO byte separator!
        For scount = 1 To Len(StringIn)
            TmpStr = Hex$(Asc(Mid$(StringIn, scount, 1)))
            ' Single-digit codes are padded, so Chr(10) gives "0A" and every byte takes exactly
            ' two digits.
            If Len(TmpStr) = 1 Then TmpStr = "0" & TmpStr
            
            RetString = RetString & TmpStr
        Next scount
        
        Return RetString
    
    End Function
End Class
