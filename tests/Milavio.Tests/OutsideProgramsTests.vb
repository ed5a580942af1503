''' <summary>
''' The programs the program reaches outside itself: issue "Outside programs: global hotkey, export
''' plugins, OCR, email, print". The export plugin and the OCR launcher are the build's
''' Plugins/TextExport.exe and Plugins/tesseract/tesseract.exe; OCR needs Debian's tesseract-ocr
''' and tesseract-ocr-eng, email python3-aiosmtpd, which the email test starts on 127.0.0.1:25.
''' </summary>
Public Class OutsideProgramsTests
    ''' <summary>
    ''' xUnit builds a new instance of this class for every test, so TheProgram.Start runs before
    ''' each of the three tests. Any repeat calls are handled inside Start.
    ''' </summary>
    Public Sub New()
        TheProgram.Start()
    End Sub

    ''' <summary>
    ''' Tag and Body are written into both the exported text and the emailed attachment, and are
    ''' then searched for there with Assert.Contains.
    ''' </summary>
    Private Const Tag As String = "Tax cuts grow the economy"
    Private Const Body As String = "Growth rose three percent after the cut."

    <Fact>
    Public Sub ExportWithThePlainTextPluginsFilterWritesTheCardsAsText()
        ' Only the .rtf name is given to the export. The plugin's output is read back from the
        ' same name with its extension changed to .txt.
        Dim Brief As String = Path.Combine(NewFolder("plugin-export"), "brief.rtf")
        Run(Sub()
                ' The first column is the card's source slot as a string, and each row fills all
                ' eight columns, as every Rows.Add in these tests does.
                Evidence.Rows.Add("1", Tag, Body, "", "", "", "", "")
                Evidence.Rows.Add("1", "Deficits follow", "The deficit doubled within two years.", "", "", "", "", "")
                ' The plugin's filter, as chosen in File > Export's save dialog.
                FForm3.SaveFileDialog2.FilterIndex = Array.IndexOf(PluginExes, "TextExport.exe")
                ' The filter index set just above is the plugin's position in PluginExes. The test
                ' therefore relies on that array following the save dialog's filter order.
                FForm3.Export_Main(Brief)
                ' Clearing the rows inside the same UI-thread call leaves the shared Evidence
                ' table empty for the next test.
                Evidence.Rows.Clear()
            End Sub)
        ' The file is read only after Run returns, so the .txt must already exist when Export_Main
        ' has returned.
        Dim Plain As String = File.ReadAllText(Path.ChangeExtension(Brief, ".txt"))
        Assert.Contains(Tag, Plain)
        Assert.Contains(Body, Plain)
        Assert.Contains("The deficit doubled within two years.", Plain)
        ' ChrW(27) is the escape character, which the shipped style's .fsx output contains. It
        ' must not reach the plain-text file.
        Assert.DoesNotContain(ChrW(27).ToString(), Plain)
    End Sub

    <Fact>
    Public Sub EmailDeliversTheBriefInThePluginFormatToTheLocalServer()
        Dim Box As String = Path.Combine(NewFolder("mail"), "box")
        ' aiosmtpd's Mailbox handler stores each message it receives as a file in a maildir at
        ' Box, so a delivered mail turns up in Box/new.
        Dim Server As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox " & Box) With {.UseShellExecute = False})
        Try
            ' Listening returns True once a TCP connect to port 25 succeeds. WaitFor polls it
            ' until then, within its limit of 20.
            WaitFor(Function() Listening(25), 20)
            Run(Sub()
                    ' The account fields are kept here and written back at the end with SavePrefs,
                    ' so the preferences file ends up holding the account it had before the test.
                    Dim Account() As String = {FEmail.EmailAddress.Text, FEmail.EmailPassword.Text, FEmail.EmailSMTP.Text}
                    ' A new, unnamed brief is attached as Untitled.
                    FileModified = False
                    FForm3.NewFile()
                    Evidence.Rows.Add("1", Tag, Body, "", "", "", "", "")
                    ' A first setup: File > Email opens on the Configuration tab, whose OK keeps the account.
                    FEmail.EmailAddress.Text = "" : FEmail.EmailPassword.Text = "" : FEmail.EmailSMTP.Text = ""
                    ' Modal runs the menu handler and passes the dialog it opens to the lambda.
                    ' Because the three fields were blanked first, the handler sees no account
                    ' yet.
                    OptionsTests.Modal(FEmail, Sub() FForm3.EmailToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                       Sub(d)
                                           FEmail.EmailAddress.Text = "coach@club.org"
                                           FEmail.EmailPassword.Text = "secret"
                                           FEmail.EmailSMTP.Text = "127.0.0.1"
                                           OptionsTests.Press(d, "OK")
                                       End Sub)
                    ' File > Email again opens on Send Email; a send keeps a password changed meanwhile.
                    OptionsTests.Modal(FEmail, Sub() FForm3.EmailToolStripMenuItemClick(Nothing, EventArgs.Empty),
                                       Sub(d)
                                           ' Index 0 is the Send Email tab. The account is filled
                                           ' in now, so the dialog opens there.
                                           Assert.Equal(0, FEmail.TabControl1.SelectedIndex)
                                           FEmail.EmailPassword.Text = "secret2"
                                           FEmail.SendTo.Text = "team@club.org"
                                           ' The chosen format gives the attachment its .txt
                                           ' extension, which is why the mail is later searched
                                           ' for Untitled.txt.
                                           FEmail.AttachmentFormat.SelectedItem = "Plain text (*.txt)"
                                           OptionsTests.Press(d, "OK")
                                       End Sub)
                    ' The password typed during the send is still in the field after OK.
                    Assert.Equal("secret2", FEmail.EmailPassword.Text)
                    Evidence.Rows.Clear()
                    FEmail.EmailAddress.Text = Account(0)
                    FEmail.EmailPassword.Text = Account(1)
                    FEmail.EmailSMTP.Text = Account(2)
                    ' Resetting the format to index 0 and then saving preferences stops the
                    ' plain-text choice from carrying over to later runs.
                    FEmail.AttachmentFormat.SelectedIndex = 0
                    FOptions.SavePrefs()
                End Sub)
            ' Delivery happens after the dialog closes, so the test waits until exactly one
            ' message file exists.
            WaitFor(Function() Directory.GetFiles(Path.Combine(Box, "new")).Length = 1, 20)
        Finally
            ' Kill sits in Finally so the server stops even if a wait or assert throws.
            ' WaitForExit returns only once the process is gone.
            Server.Kill()
            Server.WaitForExit()
        End Try
        ' CRLF is turned into LF so that the searches for a blank line only need to look for two
        ' vbLf characters.
        Dim Mail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(Box, "new"))(0)).Replace(vbCrLf, vbLf)
        Assert.Contains("To: team@club.org", Mail)
        ' The attachment: its headers name Untitled.txt, then a blank line and the file in base64.
        Dim Part As String = Mail.Substring(Mail.IndexOf("Untitled.txt"))
        ' Adding 2 skips both line feeds of the blank line, so Part now begins with the base64
        ' text.
        Part = Part.Substring(Part.IndexOf(vbLf & vbLf) + 2)
        ' Base64 uses no "-" characters, so the first "--" is the next MIME boundary and marks the
        ' end of the data. The line breaks are removed before decoding.
        Dim Attached As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(Part.Substring(0, Part.IndexOf("--")).Replace(vbLf, "")))
        Assert.Contains(Tag, Attached)
        Assert.Contains(Body, Attached)
    End Sub

    <Fact>
    Public Sub OcrTextPutsTheWordsInTheSelectedRectangleIntoTheCardsBody()
        ' The words are drawn at size 28 on a white sheet so that tesseract can read them from the
        ' screen.
        Const Words As String = "Quick brown fox jumps"
        Dim Sheet As Form = Nothing
        Dim Area As Rectangle = RunGet(Function()
                                           ' Manual start position is needed for Bounds to be
                                           ' honoured. The borderless sheet sits at screen point
                                           ' (20, 820) and is 900 by 160.
                                           Sheet = New Form With {.StartPosition = FormStartPosition.Manual, .FormBorderStyle = FormBorderStyle.None, .BackColor = Color.White, .Bounds = New Rectangle(20, 820, 900, 160)}
                                           Dim Label As New Label With {.Text = Words, .Font = New Font(FontFamily.GenericSansSerif, 28), .ForeColor = Color.Black, .AutoSize = True, .Location = New Point(40, 50)}
                                           Sheet.Controls.Add(Label)
                                           Sheet.Show()
                                           ' RectangleToScreen turns the label's client area into
                                           ' screen coordinates. These are the values later fed to
                                           ' the selector as mouse positions.
                                           Return Label.RectangleToScreen(Label.ClientRectangle)
                                       End Function)
        ' The pause gives the sheet time to paint before the overlay freezes the screen.
        Threading.Thread.Sleep(1000)
        ' A new card's editor, its OCR Text button: the overlay freezes the screen.
        Run(Sub()
                FForm3.ToolStrip_AddClick(Nothing, EventArgs.Empty)
                FForm1.OCRButton.PerformClick()
            End Sub)
        ' A second pause lets the overlay appear before the drag starts.
        Threading.Thread.Sleep(1000)
        ' The user drags a rectangle around the words.
        Dim CardBody As String = RunGet(Function()
                                            ' The drag starts 10 pixels above and to the left of
                                            ' the label and ends 10 pixels below and to the right.
                                            ' For example, a label at screen (60, 870) is dragged
                                            ' from (50, 860).
                                            FShotSelector.PictureBox1MouseDown(Nothing, New MouseEventArgs(MouseButtons.Left, 1, Area.Left - 10, Area.Top - 10, 0))
                                            FShotSelector.PictureBox1MouseMove(Nothing, New MouseEventArgs(MouseButtons.Left, 0, Area.Right + 10, Area.Bottom + 10, 0))
                                            FShotSelector.PictureBox1MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, Area.Right + 10, Area.Bottom + 10, 0))
                                            Sheet.Close()
                                            ' The card's text is read before Button5 is clicked,
                                            ' while the editor still shows what the OCR typed into
                                            ' it.
                                            Dim Typed As String = FForm1.RichTextBox1.Text
                                            FForm1.Button5.PerformClick()
                                            Return Typed
                                        End Function)
        ' Tesseract's trailing line breaks are left out.
        Assert.EndsWith(Words, CardBody)
    End Sub

    ''' <summary>
    ''' A refused connection raises SocketException, which means nothing is listening yet. Any other
    ''' exception propagates, and Using closes a successful probe connection at once.
    ''' </summary>
    Private Function Listening(ByVal Port As Integer) As Boolean
        Try
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function
End Class
