''' <summary>
''' Keeps email account settings and sends the open document as a mail attachment. The Old fields
''' hold the last accepted address, password and SMTP server. The close and cancel paths copy them
''' back into the text boxes, and the accept path copies the boxes into them after saving
''' preferences. To send, the document is saved or exported to a temporary file under the
''' application data folder, and the main form's file state is put back. The file is then attached,
''' sent through SmtpClient and deleted. Leaving the address box fills an empty server box from
''' SMTPOptions.
''' </summary>
Public Class Email
    ''' <summary>
    ''' As declared, rows run 0 to 2 and there is one column, index 0, so the lookup loop checks a
    ''' single provider entry.
    ''' </summary>
    Public SMTPOptions(2, 0) As String
    Public OldEmailAddress As String = ""
    Public OldEmailPassword As String = ""
    Public OldEmailSMTP As String = ""
    Sub EmailFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Closing is cancelled and the form only hidden, so the instance can be shown again;
        ' unsaved account edits are reverted to the Old values first. At the program's exit it closes.
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True
        Me.EmailAddress.Text = Me.OldEmailAddress
        Me.EmailPassword.Text = Me.OldEmailPassword
        Me.EmailSMTP.Text = Me.OldEmailSMTP
        Me.Hide()
    End Sub

    Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Acts as cancel: the boxes revert to the last accepted values and the form is hidden
        ' without saving.
        Me.EmailAddress.Text = Me.OldEmailAddress
        Me.EmailPassword.Text = Me.OldEmailPassword
        Me.EmailSMTP.Text = Me.OldEmailSMTP
        Me.Hide()
    End Sub

    Sub EmailAddressLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each SMTPOptions column is a known provider: row 0 its mail domain, row 1 its SMTP server.
        If Me.EmailSMTP.Text <> "" Or InStr(Me.EmailAddress.Text, "@") = 0 Then Exit Sub
        Dim Domain As String = LCase(Mid(Me.EmailAddress.Text, InStrRev(Me.EmailAddress.Text, "@") + 1))
        For i As Integer = 0 To UBound(SMTPOptions, 2)
            ' Both sides are lowercased, and entries with an empty domain are skipped, so they
            ' never match.
            If SMTPOptions(0, i) <> "" And LCase(SMTPOptions(0, i)) = Domain Then
                Me.EmailSMTP.Text = SMTPOptions(1, i)
                ' The first matching column wins.
                Exit Sub
            End If
        Next
    End Sub

    Public Function ValidateEmail(ByVal Address As String) As Boolean
        Dim RegexObj As New System.Text.RegularExpressions.Regex("^([a-zA-Z0-9_\-\.]+)@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,3})$")
        If Address = "" Then
            Return False
        Else
            If RegexObj.IsMatch(Address) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    
    Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strFileWord, OldFileName, OldBriefName As String
        Dim WasFileModified, OldHadBeenSaved As Boolean
        ' In settings mode (recipient box disabled or tab 1 selected), the button only validates
        ' and saves the account; nothing is sent.
        If Me.SendTo.Enabled = False Or Me.TabControl1.SelectedIndex = 1 Then
            If Me.ValidateEmail(Me.EmailAddress.Text) = True And Me.EmailPassword.Text <> "" And Me.EmailSMTP.Text <> "" Then
                FOptions.SavePrefs()
                Me.OldEmailAddress = Me.EmailAddress.Text
                Me.OldEmailPassword = Me.EmailPassword.Text
                Me.OldEmailSMTP = Me.EmailSMTP.Text
                Me.Hide()
                Exit Sub
            Else
                MsgBox("Please enter a valid email address, password, and SMTP server.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                Exit Sub
            End If
        End If
        If Me.ValidateEmail(Me.EmailAddress.Text) = True And Me.EmailPassword.Text <> "" And Me.EmailSMTP.Text <> "" Then
            If Me.SendTo.Text <> "" Then
                ' The main form's file name, modified and saved flags, document name, title and
                ' XDF are recorded here and restored after the temporary save.
                OldFileName = FForm3.SaveFileDialog1.FileName
                WasFileModified = FileModified
                OldHadBeenSaved = FileBeenSaved
                OldBriefName = BriefName
                ' An unnamed document is written as "Untitled" plus the chosen extension.
                If BriefName = "" Then
                    BriefName = "Untitled"
                End If
                Dim OldTitle, OldXDF As String
                OldTitle = FForm3.Text
                OldXDF = XDF
                ' Indexes 0 to 2 save the native formats; any higher index exports through a
                ' plugin format.
                Select Case Me.AttachmentFormat.SelectedIndex
                    Case 0
                        strFileWord = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\" & BriefName & ".brf"
                        FForm3.SaveFileDialog1.FileName = strFileWord
                        FForm3.SaveFile()
                    Case 1
                        strFileWord = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\" & BriefName & ".xBrief"
                        FForm3.SaveFileDialog1.FileName = strFileWord
                        FForm3.SaveFile()
                    Case 2
                        strFileWord = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\" & BriefName & ".obf"
                        FForm3.SaveFileDialog1.FileName = strFileWord
                        FForm3.SaveFile()
                    Case Else
                        Dim OldFilter As Integer
                        OldFilter = FForm3.SaveFileDialog2.FilterIndex
                        ' The plugin filter index is the list index minus one; for example, list
                        ' index 3 selects filter 2 and PluginExtensions(2).
                        FForm3.SaveFileDialog2.FilterIndex = Me.AttachmentFormat.SelectedIndex - 1
                        strFileWord = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Milavio\" & BriefName & ".brf"
                        FForm3.Export_Main(strFileWord)
                        FForm3.SaveFileDialog2.FilterIndex = OldFilter
                        ' The last four characters (".brf") are replaced with the plugin's
                        ' extension, giving the actual exported file's path.
                        strFileWord = Mid(strFileWord, 1, Len(strFileWord) - 4) & PluginExtensions(Me.AttachmentFormat.SelectedIndex - 1)
                End Select
                FForm3.SaveFileDialog1.FileName = OldFileName
                FileModified = WasFileModified
                FileBeenSaved = OldHadBeenSaved
                BriefName = OldBriefName
                FForm3.Text = OldTitle
                XDF = OldXDF
                ' Opens the file that was just written, before the Try block.
                Dim emailAttachment As New System.Net.Mail.Attachment(strFileWord)
                Try
                    Dim SmtpMail As New System.Net.Mail.SmtpClient
                    Dim MainMsg As New System.Net.Mail.MailMessage
                    SmtpMail.Credentials = New System.Net.NetworkCredential(Me.EmailAddress.Text, Me.EmailPassword.Text)
                    SmtpMail.Host = Me.EmailSMTP.Text
                    MainMsg.From = New System.Net.Mail.MailAddress(Me.EmailAddress.Text)
                    MainMsg.To.Add(Replace(Replace(Me.SendTo.Text, ";", ","), " ", ""))
                    MainMsg.Subject = Me.Subject.Text
                    MainMsg.Body = Me.Body.Text
                    MainMsg.Attachments.Add(emailAttachment)
                    SmtpMail.Send(MainMsg)
                    ' Disposed before the deletion further down, so the attachment releases the
                    ' file first.
                    emailAttachment.Dispose()
                Catch ex As Exception
                    ' Errors are classified by searching the exception text; any unmatched error
                    ' shows the full exception text.
                    If InStr(ex.ToString, "The SMTP server requires a secure connection or the client was not authenticated") Then
                        MsgBox("Could not send email - invalid account information or connection.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                    ElseIf InStr(ex.ToString, "The remote name could not be resolved") Then
                        MsgBox("Could not send email - the SMTP server doesn't seem to exist.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                    ElseIf InStr(ex.ToString, "Cannot connect to SMTP server") Then
                        MsgBox("Could not send email - the SMTP server is invalid or didn't respond.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                    ElseIf InStr(ex.ToString, "The specified string is not in the form") Then
                        MsgBox("Recipient email address(es) are not valid. (Tip: You can specify more than one recipient by separating the addresses with commas.)", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                    Else
                        MsgBox(ex.ToString)
                    End If
                    ' On failure the temporary file is released and deleted, and the form stays
                    ' open with the settings not committed.
                    emailAttachment.Dispose()
                    Kill(strFileWord)
                    Exit Sub
                End Try
                ' On success the temporary file is removed as well.
                Kill(strFileWord)
            Else
                MsgBox("Please specify at least one recipient email address.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
                Exit Sub
            End If
        Else
            MsgBox("Account settings are not correct. Please enter a valid email address, password, and SMTP server on the Configuration tab.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Milavio")
            Exit Sub
        End If
        ' Only a successful send reaches here; the account values are then saved and become the
        ' new Old values.
        FOptions.SavePrefs()
        Me.OldEmailAddress = Me.EmailAddress.Text
        Me.OldEmailPassword = Me.EmailPassword.Text
        Me.OldEmailSMTP = Me.EmailSMTP.Text
        Me.Hide()
    End Sub
End Class
