Partial Public Class Updater
	''' <summary>
	''' Used by the wait loop in DownloadUpdate to pause between message pumps.
	''' </summary>
	Private Shared ReadOnly Sleep As Action(Of Integer) = AddressOf System.Threading.Thread.Sleep
	Dim UpdateText as string
	Dim OVersion as single
	Dim CRLF as string = vbcrlf
	''' <summary>
	''' These two flags are set by the downloader event handlers and polled by DownloadUpdate while
	''' each file downloads.
	''' </summary>
	Dim DownloadInProgress As Boolean = False
	Dim DownloadFailed As Boolean = False
	
	''' <summary>
	''' CurrentFileSize, TotalDownloaded and TotalSize together give the overall progress across all
	''' files.
	''' </summary>
	Dim CurrentFileSize As Long = 0
	Dim TotalDownloaded As Long = 0
	Dim TotalSize As Long = 0
	Private WithEvents _Downloader As WebFileDownloader 
	
	Public Sub New()
		InitializeComponent
		
	End Sub
	
	Sub UpdaterFormClosing(sender As Object, e As FormClosingEventArgs) 
		' The form can only really close while FForm3 is exiting; otherwise CloseForm hides it.
		If FForm3.Exiting Then Exit Sub
		e.cancel = True
	End Sub
	
	Public sub CheckForUpdate
		FForm2.CancelURLRetrieve
		CheckingForUpdate = True
		' Only starts the request. DisplayUpdate later reads the response from the same web box's
		' document text.
		FForm2.webbox.navigate("http://updates.example/milavio/update/update.php?v=" & trim(str(FSVersion)))
	End sub
	
	Public sub DisplayUpdate
		updatetext = FForm2.webbox.documenttext
		If updatetext = "" Then Exit sub
		' The response is expected to hold the version in its first five characters, then notes up
		' to the "--- FILES ---" marker, then the file list. For example, "1.25 Fixes--- FILES
		' ---..." gives Val("1.25 ") = 1.25.
		overSion = Val(Mid(updatetext,1,5))
		FForm2.webbox.document.write("")
		
		If overSion > FSVersion then
			' The text runs from character 6 up to the marker, so InStr(marker) - 6 is its length.
			Label1.text = Mid(updatetext,6,inStr(updatetext,"--- FILES ---")-6)
			Button1.text = "No"
			button2.text = "Yes"
			LastUpdated = Now.toOADate
			FOptions.SavePrefs
			FForm3.LaunchUpdater
		End If
	End sub
	
	
	Public Sub DownloadUpdate
		Dim CurFiles as string
		dim CurFile As string = ""
		Dim totaldownloads as integer = 0
		
		' Adding 13 skips the marker itself, leaving only the file list.
		CurFiles = Mid(UpdateText, instr(UpdateText,"--- FILES ---")+13)
		
		textbox1.text = "Downloading Milavio v" & Format(OVersion,"0.0#") & CRLF & CRLF
		
		TotalDownloaded = 0
		DownloadFailed = False
		
		' Lines split on LF with CR dropped. A line starting "size" sets the byte total. Other
		' lines are relative paths with "$" for folder separators. A line is handled only when its
		' LF is reached.
		For i = 1 to len(CurFiles)
			If Mid(CurFiles,i,1) = chr(10) Then
				curFile = trim(CurFile)
				
				If CurFile <> "" Then
					If mid(curFile,1,4) = "size" Then
						TotalSize = Val(Mid(CurFile,5))
					Else
						textbox1.appendText(replace(CurFile,"$","\"))
						application.doevents
						DownloadInProgress = True
						_Downloader = New WebFileDownloader
						_Downloader.DownloadFileWithProgress("http://updates.example/milavio/update/" & curfile,Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\update_" & CurFile)
						
						' Pumps messages and sleeps 25 ms until FileDownloadComplete clears the
						' flag, so events and the progress bar keep updating.
						Do While DownloadInProgress
							application.DoEvents()
							Sleep(25)
						Loop
						' A file that did not come whole ends the update before anything is installed.
						If DownloadFailed Then
							textbox1.appendtext(" unsuccessful." & CRLF & CRLF & "Milavio could not download the update - click Close to exit.")
							ScrollToEnd
							button1.enabled = True
							button1.focus()
							Exit Sub
						End If
						textbox1.appendtext(" finished." & crlf)
						' The running total lets the next file's progress start where this one
						' ended.
						TotalDownloaded += CurrentFileSize
						totaldownloads += 1
					End If
				End If
				CurFile = ""
			Else
				If Mid(CurFiles,i,1) <> chr(13) Then
					CurFile += Mid(CurFiles,i,1)
				End If
			End If
		Next
		
		ProgressBar1.value = 100
		
		Textbox1.text += CRLF & trim(str(totaldownloads)) & " file(s) downloaded, installing..."
		scrolltoEnd
		
		Try
			CurFile = ""
			
			' Second pass over the same list: each downloaded "update_" file is copied into
			' LaunchDir, then deleted. This pass is reached only when every download succeeded.
			For i = 1 to len(CurFiles)
				If Mid(CurFiles,i,1) = chr(10) Then
					curFile = trim(CurFile)
					
					If CurFile <> "" and mid(curFile,1,4) <> "size" Then
						Dim realfilename as string = Replace(curFile,"$","\")
						' The folder part is everything up to the last "\"; for example, "a$b.dll"
						' becomes "a\". A file with no folder has InStrRev = 0, which gives an
						' empty folder part.
						If dir(LaunchDir & "\" & Mid(realfilename,1,InStrRev(realfilename,"\"))) = "" Then
							Mkdir(LaunchDir & "\" & Mid(realfilename,1,InStrRev(realfilename,"\")))
						End If
						If curFile = "Milavio.exe" Then
							' The existing executable is renamed to ".previous" before the new one
							' is copied into its place.
							Rename(LaunchDir & "\Milavio.exe",LaunchDir & "\Milavio.exe.previous")
						End If
						Filecopy(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\update_" & CurFile,LaunchDir & "\" & realfilename)
						Kill(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\update_" & CurFile)
					End If
					CurFile = ""
				Else
					If Mid(CurFiles,i,1) <> chr(13) Then
						CurFile += Mid(CurFiles,i,1)
					End If
				End If
			Next
		Catch ex as exception
			textbox1.text = textbox1.text & " unsuccessful." & CRLF & CRLF & "Milavio encountered an error copying files to the installation folder. Try running Milavio as an administrator - click Close to exit."
			ScrollToEnd
			button1.enabled = True
			button1.focus()
			Exit Sub
		End Try
		
		
		textbox1.text = textbox1.text & " success." & CRLF & CRLF & "You must restart Milavio to finish the update and load the updated files. Click Close to exit Milavio, and then launch it again."
		ScrollToEnd
		button1.enabled = True
		button1.focus()
	End Sub
	
	Private Sub _Downloader_FileDownloadSizeObtained(iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
		'Show the file size and remember it for progress tracking.
		textbox1.appendText(" (" & WebFileDownloader.FormatFileSize(iFileSize) & ") ... ")
		CurrentFileSize = iFileSize
	End Sub
	
	Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
		'Operation complete.
		DownloadInProgress = False
	End Sub
	
	Private Sub _Downloader_FileDownloadFailed(ex As Exception) Handles _Downloader.FileDownloadFailed
		DownloadFailed = True
	End Sub
		
	Private Sub _Downloader_AmountDownloadedChanged(iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
		'Get amount downloaded and update progress bar.
		Dim percent As integer = Int((TotalDownloaded + iNewProgress) / totalsize * 100)
		If percent > 100 then percent = 100
		ProgressBar1.Value = percent
		application.doevents
	End Sub
	
	Sub Button2Click(sender As Object, e As EventArgs)
		' With Remember checked, answering Yes turns on AutoUpdate, so future loads skip this
		' prompt.
		If Remember.Checked = True Then
			FOptions.AutoUpdate.Checked = True
			FOptions.SavePrefs
		End If
		LaunchDownload
	End Sub
	
	Sub LaunchDownload
		button2.visible = False
		Remember.visible = False
		label1.visible = False
		button1.text = "Close"
		' Close stays disabled until DownloadUpdate reports success or failure.
		button1.enabled = False
		DownloadUpdate
	End Sub
	
	Sub Button1Click(sender As Object, e As EventArgs)
		CloseForm
	End Sub
	
	Sub CloseForm
		'deal with remember box, downloads, installs, etc.
		If button1.text = "No" Then
			If Remember.Checked = True Then
				FOptions.Updates.Checked = False
				FOptions.SavePrefs
			End If
			
			FUpdater.hide
		Else
			UpdateKillApp = True
			FUpdater.Hide
		End If
	End Sub
	
	Sub scrollToEnd
		' Moves the caret to the end so the newest status line is visible.
		textbox1.selectionstart = textbox1.text.length
		textbox1.scrolltocaret
		textbox1.focus
	End Sub
	
	Sub UpdaterLoad(sender As Object, e As EventArgs)
		' With AutoUpdate on, the download starts as soon as the form loads, without waiting for
		' Yes.
		If FOptions.AutoUpdate.checked = True Then
			LaunchDownload
		End If
	End Sub
End Class
