''' <summary>
''' Holds the preferences dialog and pushes its settings out to the rest of the program. Saving goes
''' in a fixed order: SavePrefs writes every control value to one binary file, then applies grid
''' colours, shortcut keys and date parsing, and calls ActivateTheme. ActivateTheme sets theme
''' images and rebuilds layouts on several other forms. Picking an entry in StyleList copies that
''' column of the shared StyleData array into global style strings. The edit and new buttons fill
''' the style editor form, using ParseStyleForEdit to turn the stored escape codes into tag text.
''' Closing the window is intercepted so the form only hides, and LoadPrefs reverts any unsaved
''' edits.
''' </summary>
Public Class Options
    ''' <summary>
    ''' Compared with the home folder text when OK is clicked. The brief tree is rebuilt only when
    ''' the saved folder differs from this value.
    ''' </summary>
    Public OldHomeFolderText As String

    ''' <summary>
    ''' Cancel path: LoadPrefs puts the saved values back into the controls, so anything changed
    ''' since the last save is dropped before the form hides.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        LoadPrefs()
        Me.Hide()
    End Sub

    Private Sub Options_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' When the program is shutting down, the close goes ahead normally, so the form can be
        ' disposed with the rest of the application.
        If FForm3.Exiting Then Exit Sub
        e.Cancel = True 'this stops the form from closing and disposing itself
        LoadPrefs() ' this reverts the user interface to the saved preferences
        Me.Hide()
    End Sub

    Public Sub StyleList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleList.SelectedIndexChanged
        ' While the shared DontActivateStyle flag is True, selection changes leave the global
        ' style strings as they are.
        If DontActivateStyle = True Then Exit Sub
        ActivateStyle()
    End Sub
    Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The text box changes only when the user confirms the dialog, so cancelling keeps the old
        ' path.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then HomeFolder.Text = FolderBrowserDialog1.SelectedPath
    End Sub
    Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' OK path: save and apply everything first, then decide whether the tree needs rebuilding.
        SavePrefs()
        ' This runs after SavePrefs, so an empty box has already become "(unset)" and is compared
        ' in that form.
        If HomeFolder.Text <> OldHomeFolderText Then
            FForm3.PopulateBriefTree()
        End If
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Writes every preference to the binary file at PrefLocation, then applies the UI-facing ones
    ''' at once. The sequence of FilePut calls is the file layout itself. Inserting, removing or
    ''' reordering a field shifts every later field, so any code that reads this file must change in
    ''' step.
    ''' </summary>
    Public Sub SavePrefs()
        ' Empty boxes get placeholder text. The control itself is changed, so the placeholder also
        ' appears in the dialog after saving.
        If NetSync_Folder.Text = "" Then
            NetSync_Folder.Text = "(base)"
        End If
        If HomeFolder.Text = "" Then
            HomeFolder.Text = "(unset)"
        End If
        ' Binary mode writes over an existing file without truncating it. Deleting the old file
        ' first means no bytes from a longer earlier save are left after the new end.
        If Dir(PrefLocation) <> "" Then
            Kill(PrefLocation)
        End If
        ' Releases file number 1 in case it is still open, because FileOpen on a number that is
        ' already in use raises an error.
        FileClose(1)
        FileOpen(1, PrefLocation, OpenMode.Binary)
        ' The program version goes first, ahead of every preference, so a reader can check it
        ' before parsing the rest.
        FilePut(1, FSVersion)
        ' Each variable-length string is stored as its length followed by its characters, so a
        ' reader knows how many characters to take.
        FilePut(1, Len(HomeFolder.Text))
        ' The fixed-length flag changes the bytes FilePut writes for a string. The home folder and
        ' style name pass True, while the later strings pass False, and a reader has to use the
        ' same flag for each field.
        FilePut(1, HomeFolder.Text, , True)
        FilePut(1, Standards_Flag.Checked)
        FilePut(1, Standards_Source_CredentialURL.Checked)
        FilePut(1, Standards_Source_Credentials.Checked)
        FilePut(1, Standards_Source_Authors.Checked)
        FilePut(1, Standards_Source_Volume.Checked)
        FilePut(1, Standards_Source_Publication.Checked)
        FilePut(1, Standards_Source_Organization.Checked)
        FilePut(1, Standards_Source_Date.Checked)
        FilePut(1, Standards_Source_URL.Checked)
        FilePut(1, Standards_Source_Name.Checked)
        FilePut(1, Standards_Category.Checked)
        FilePut(1, Standards_Impact.Checked)
        FilePut(1, Standards_Tag.Checked)
        FilePut(1, Standards_Evidence.Checked)
        FilePut(1, Standards_Source.Checked)
        FilePut(1, Standards_PageNumber.Checked)
        Dim SelectedStyle As String
        ' The style is saved by its displayed name, not by its index, so reordering the style list
        ' does not change which style is restored.
        SelectedStyle = StyleList.SelectedItem
        FilePut(1, Len(SelectedStyle))
        FilePut(1, SelectedStyle, , True)
        ' Each background colour is stored as three separate red, green and blue components. The
        ' alpha channel is not saved.
        FilePut(1, BG_Color1.BackColor.R)
        FilePut(1, BG_Color1.BackColor.G)
        FilePut(1, BG_Color1.BackColor.B)
        FilePut(1, BG_Color2.BackColor.R)
        FilePut(1, BG_Color2.BackColor.G)
        FilePut(1, BG_Color2.BackColor.B)
        FilePut(1, Autosave.Checked)
        FilePut(1, WarnVersion.Checked)
        FilePut(1, Evidence_AutoExpand.Checked)
        FilePut(1, Standards_Summary.Checked)
        FilePut(1, TopYear.Value)
        ' SelectedIndex is saved as a number and will be -1 if no date order is selected.
        FilePut(1, DateOrder.SelectedIndex)
        FilePut(1, Len(DefaultDateFmt.Text))
        ' From here on every string passes False as the fixed-length flag, unlike the two strings
        ' written above.
        FilePut(1, DefaultDateFmt.Text, , False)
        FilePut(1, UseTheme.Checked)
        FilePut(1, Len(ThemeName.Text))
        FilePut(1, ThemeName.Text, , False)
        FilePut(1, Len(Personal_Name.Text))
        FilePut(1, Personal_Name.Text, , False)
        FilePut(1, Len(Personal_Region.Text))
        FilePut(1, Personal_Region.Text, , False)
        FilePut(1, Len(Personal_Club.Text))
        FilePut(1, Personal_Club.Text, , False)
        FilePut(1, UseCtrlIns.Checked)
        FilePut(1, UseInfoBox.Checked)
        FilePut(1, NetSync.Checked)
        FilePut(1, Len(Netsync_Host.Text))
        FilePut(1, Netsync_Host.Text, , False)
        FilePut(1, Len(NetSync_Username.Text))
        FilePut(1, NetSync_Username.Text, , False)
        FilePut(1, Len(NetSync_Password.Text))
        FilePut(1, NetSync_Password.Text, , False)
        FilePut(1, Len(NetSync_Folder.Text))
        FilePut(1, NetSync_Folder.Text, , False)
        FilePut(1, ToC_Dynamic.Checked)
        FilePut(1, ToC_PageNums.Checked)
        FilePut(1, StripCommas.Checked)
        FilePut(1, EcoView.Checked)
        FilePut(1, IncludeAccess.Checked)
        FilePut(1, TitleRetrieve.Checked)
        FilePut(1, Updates.Checked)
        FilePut(1, Len(UpdateCheckFrequency.Text))
        FilePut(1, UpdateCheckFrequency.Text, , False)
        FilePut(1, AutoUpdate.Checked)
        ' LastUpdated is a shared value, not a control on this form, so it is saved even though
        ' the dialog cannot edit it.
        FilePut(1, LastUpdated)

        FilePut(1, Len(FEmail.EmailAddress.Text))
        FilePut(1, FEmail.EmailAddress.Text, , False)
        ' The e-mail password goes through MicroEncr before writing. MicroEncr returns one
        ' character for each input character, so the length prefix matches the plain password's
        ' length.
        Dim PasswordEncr As String = MicroEncr(FEmail.EmailPassword.Text)
        FilePut(1, Len(PasswordEncr))
        FilePut(1, PasswordEncr, , False)
        FilePut(1, Len(FEmail.EmailSMTP.Text))
        FilePut(1, FEmail.EmailSMTP.Text, , False)
        ' These two flags are the last fields in the file, so any new preference appended after
        ' them leaves older fields at their current offsets.
        FilePut(1, DoubleSpace.Checked)
        FilePut(1, ImpactVisible.Checked)
        ' The file is closed before the UI changes below, so the file is complete even if one of
        ' those changes throws.
        FileClose(1)

        'Apply User Interface preferences
        FForm3.DataGrid1.TableStyles(0).BackColor = BG_Color1.BackColor
        ' Both the table style and the grid itself get the colours on each of the two grids, so
        ' rows use the chosen colours whichever of the two settings is in effect.
        FForm3.DataGrid1.TableStyles(0).AlternatingBackColor = BG_Color2.BackColor
        FForm3.DataGrid1.BackColor = BG_Color1.BackColor
        FForm3.DataGrid1.AlternatingBackColor = BG_Color2.BackColor
        FBarrel.DataGrid1.TableStyles(0).BackColor = BG_Color1.BackColor
        FBarrel.DataGrid1.TableStyles(0).AlternatingBackColor = BG_Color2.BackColor
        FBarrel.DataGrid1.BackColor = BG_Color1.BackColor
        FBarrel.DataGrid1.AlternatingBackColor = BG_Color2.BackColor
        ' Keeps the last three characters of the selected date order item plus a trailing space.
        ' For example, an item ending in "DMY" gives "DMY ".
        DateParsePref = Microsoft.VisualBasic.Right(DateOrder.SelectedItem, 3) & " "

        ' Changes the copy and paste shortcuts on the main tree form. Ctrl+Insert and Shift+Insert
        ' replace Ctrl+C and Ctrl+V, and turning the option off brings the usual keys back.
        If UseCtrlIns.Checked Then
            FForm3.copyToolStripMenuItem.ShortcutKeys = Keys.Control Or Keys.Insert
            FForm3.pasteToolStripMenuItem.ShortcutKeys = Keys.Shift Or Keys.Insert
        Else
            FForm3.copyToolStripMenuItem.ShortcutKeys = Keys.Control Or Keys.C
            FForm3.pasteToolStripMenuItem.ShortcutKeys = Keys.Control Or Keys.V
        End If

        ' Themes and layout are applied last, so they use the checkbox states just saved.
        ActivateTheme()
    End Sub
    ''' <summary>
    ''' Copies the selected style's column of StyleData into the global style variables used
    ''' elsewhere. SelectedIndex is used directly as the second array index, so a style must be
    ''' selected before this runs. Field 1 to 4 fill the descriptive labels, and the rest feed the
    ''' formatting globals.
    ''' </summary>
    Public Sub ActivateStyle()
        Style_Author.Text = StyleData(1, StyleList.SelectedIndex) 'Load and activate current selected style's information
        Style_Copyright.Text = StyleData(2, StyleList.SelectedIndex)
        Style_Version.Text = StyleData(3, StyleList.SelectedIndex)
        Style_Description.Text = StyleData(4, StyleList.SelectedIndex)
        ' Field 34 holds "1" for a compliant style. Any other value, including empty, shows the
        ' grey "Not CITE-compliant" label.
        If StyleData(34, StyleList.SelectedIndex) = "1" Then
            Style_CITE.Text = "CITE-compliant"
            Style_CITE.ForeColor = Color.ForestGreen
        Else
            Style_CITE.Text = "Not CITE-compliant"
            Style_CITE.ForeColor = Color.DarkGray
        End If
        ' Fields 5 to 13 map in order to the main, source, author, header, footer, document and
        ' section strings.
        StyleString = StyleData(5, StyleList.SelectedIndex)
        StyleString_Source = StyleData(6, StyleList.SelectedIndex)
        StyleString_Authors = StyleData(7, StyleList.SelectedIndex)
        StyleString_Header = StyleData(8, StyleList.SelectedIndex)
        StyleString_Footer = StyleData(9, StyleList.SelectedIndex)
        StyleString_DocStart = StyleData(10, StyleList.SelectedIndex)
        StyleString_DocEnd = StyleData(11, StyleList.SelectedIndex)
        StyleString_SectionStart = StyleData(12, StyleList.SelectedIndex)
        ' The second and third section levels live in fields 29 and 30, which were added after the
        ' main run of fields, so the index is not sequential here.
        StyleString_Section2Start = StyleData(29, StyleList.SelectedIndex)
        StyleString_Section3Start = StyleData(30, StyleList.SelectedIndex)
        StyleString_SectionEnd = StyleData(13, StyleList.SelectedIndex)
        Style_MunchDates = StyleData(14, StyleList.SelectedIndex)
        ' Field 14 set to "1" means the style supplies its own date format in field 15. Any other
        ' value falls back to the user's default date format box.
        If Style_MunchDates = "1" Then : DateStyle = StyleData(15, StyleList.SelectedIndex) : Else : DateStyle = DefaultDateFmt.Text : End If
        StyleString_MarginLeft = StyleData(16, StyleList.SelectedIndex)
        StyleString_MarginRight = StyleData(17, StyleList.SelectedIndex)
        StyleString_MarginTop = StyleData(18, StyleList.SelectedIndex)
        StyleString_MarginBottom = StyleData(19, StyleList.SelectedIndex)
        StyleString_PageWidth = StyleData(20, StyleList.SelectedIndex)
        StyleString_PageHeight = StyleData(21, StyleList.SelectedIndex)
        StyleString_Paragraphs = StyleData(22, StyleList.SelectedIndex)
        ' Character settings come from field 28 and paragraph settings from field 22. The
        ' table-of-contents levels use 23, 24, 31, 32 and 25.
        StyleString_Characters = StyleData(28, StyleList.SelectedIndex)
        StyleString_TOCNumbering = StyleData(23, StyleList.SelectedIndex)
        StyleString_TOCSections = StyleData(24, StyleList.SelectedIndex)
        StyleString_TOCSections2 = StyleData(31, StyleList.SelectedIndex)
        StyleString_TOCSections3 = StyleData(32, StyleList.SelectedIndex)
        StyleString_TOCCards = StyleData(25, StyleList.SelectedIndex)
        StyleString_UnderlineStart = StyleData(26, StyleList.SelectedIndex)
        StyleString_UnderlineEnd = StyleData(27, StyleList.SelectedIndex)
        StyleString_UnderlinePlain = StyleData(33, StyleList.SelectedIndex)
        ' Fields 35 to 38 hold the break flags, the multiple-paragraph string and the text block
        ' string. All of them are copied as raw text.
        Style_ConvertBreaks = StyleData(35, StyleList.SelectedIndex)
        Style_CleanBreaks = StyleData(36, StyleList.SelectedIndex)
        StyleString_MultipleParagraphs = StyleData(37, StyleList.SelectedIndex)
        StyleString_TextBlock = StyleData(38, StyleList.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Sets the theme background image on every listed form's banner panel, lays out the main tree
    ''' form and the evidence editor, and switches between the two evidence views. SavePrefs calls
    ''' it after every save, so it must be safe to run again with the same settings.
    ''' </summary>
    Public Sub ActivateTheme()

        ' All panels share one Image object from the previous run, and Image.FromFile keeps its
        ' file open until disposed. Disposing first releases the file and memory before a new
        ' image is loaded. Because of the sharing, every panel must then get a new image or
        ' Nothing below.
        If FForm1.panel1.BackgroundImage IsNot Nothing Then : FForm1.panel1.BackgroundImage.Dispose() : End If
        If FForm3.panel2.BackgroundImage IsNot Nothing Then : FForm3.panel2.BackgroundImage.Dispose() : End If
        If FForm5.panel1.BackgroundImage IsNot Nothing Then : FForm5.panel1.BackgroundImage.Dispose() : End If
        If FForm6.panel1.BackgroundImage IsNot Nothing Then : FForm6.panel1.BackgroundImage.Dispose() : End If
        If panel1.BackgroundImage IsNot Nothing Then : panel1.BackgroundImage.Dispose() : End If
        If FFind.panel1.BackgroundImage IsNot Nothing Then : FFind.panel1.BackgroundImage.Dispose() : End If
        If FForm7.panel1.BackgroundImage IsNot Nothing Then : FForm7.panel1.BackgroundImage.Dispose() : End If
        If FForm8.panel1.BackgroundImage IsNot Nothing Then : FForm8.panel1.BackgroundImage.Dispose() : End If
        If FSWizard.panel1.BackgroundImage IsNot Nothing Then : FSWizard.panel1.BackgroundImage.Dispose() : End If
        If FUpdated.panel1.BackgroundImage IsNot Nothing Then : FUpdated.panel1.BackgroundImage.Dispose() : End If
        If FBarrel.panel1.BackgroundImage IsNot Nothing Then : FBarrel.panel1.BackgroundImage.Dispose() : End If
        If FEmail.panel1.BackgroundImage IsNot Nothing Then : FEmail.panel1.BackgroundImage.Dispose() : End If
        If FPrint.panel1.BackgroundImage IsNot Nothing Then : FPrint.panel1.BackgroundImage.Dispose() : End If
        If FBulkExport.panel1.BackgroundImage IsNot Nothing Then : FBulkExport.panel1.BackgroundImage.Dispose() : End If

        ' AndAlso binds more loosely than And, so the file check runs only when the theme is both
        ' enabled and named. A name such as "Blue" looks for LaunchDir/Themes/Blue.jpg.
        If UseTheme.Checked And Len(ThemeName.Text) > 0 AndAlso IO.File.Exists(LaunchDir & "/Themes/" & ThemeName.Text & ".jpg") Then
            ' One image is loaded and the same object goes to every panel, so they all display and
            ' dispose one shared instance.
            TitleImage = Image.FromFile(LaunchDir & "/Themes/" & ThemeName.Text & ".jpg")
            FForm1.panel1.BackgroundImage = TitleImage
            FForm3.panel2.BackgroundImage = TitleImage
            FForm5.panel1.BackgroundImage = TitleImage
            FForm6.panel1.BackgroundImage = TitleImage
            panel1.BackgroundImage = TitleImage
            FFind.panel1.BackgroundImage = TitleImage
            FForm7.panel1.BackgroundImage = TitleImage
            FForm8.panel1.BackgroundImage = TitleImage
            FSWizard.panel1.BackgroundImage = TitleImage
            FUpdated.panel1.BackgroundImage = TitleImage
            FBarrel.panel1.BackgroundImage = TitleImage
            FEmail.panel1.BackgroundImage = TitleImage
            FPrint.panel1.BackgroundImage = TitleImage
            FBulkExport.panel1.BackgroundImage = TitleImage
        Else
            ' With themes off, or the image file missing, every panel is cleared. This keeps the
            ' panels from holding references to the image disposed above.
            FForm1.panel1.BackgroundImage = Nothing
            FForm3.panel2.BackgroundImage = Nothing
            FForm5.panel1.BackgroundImage = Nothing
            FForm6.panel1.BackgroundImage = Nothing
            panel1.BackgroundImage = Nothing
            FFind.panel1.BackgroundImage = Nothing
            FForm7.panel1.BackgroundImage = Nothing
            FForm8.panel1.BackgroundImage = Nothing
            FSWizard.panel1.BackgroundImage = Nothing
            FUpdated.panel1.BackgroundImage = Nothing
            FBarrel.panel1.BackgroundImage = Nothing
            FEmail.panel1.BackgroundImage = Nothing
            FPrint.panel1.BackgroundImage = Nothing
            FBulkExport.panel1.BackgroundImage = Nothing
        End If

        ' The main form's SplitContainer height is set first, because its panel heights feed the
        ' grid, list and tree heights below. For example, a form 600 high with a 25-pixel tool
        ' strip and a 24-pixel menu gives a container 551 high.
        If UseInfoBox.Checked = True Then
            FForm3.SplitContainer1.Height = FForm3.Height - FForm3.toolStrip2.Height - FForm3.menuStrip1.Height
            FForm3.DataGrid1.Height = FForm3.SplitContainer1.Panel2.Height - FForm3.toolStrip2.Height - 12
            FForm3.listView1.Height = FForm3.SplitContainer1.Panel2.Height - FForm3.toolStrip2.Height - 12
            FForm3.TreeView1.Height = FForm3.SplitContainer1.Panel1.Height - FForm3.BriefInfoBox.Height - FForm3.toolStrip2.Height - 16
            FForm3.BriefInfoBox.Visible = True
            FForm3.BaseStrip.Visible = False
        Else
            ' Without the info box, the bottom strip takes its place. Its height is subtracted
            ' from the container and from each view inside it.
            FForm3.SplitContainer1.Height = FForm3.Height - FForm3.BaseStrip.Height - 3
            FForm3.BriefInfoBox.Visible = False
            FForm3.TreeView1.Height = FForm3.SplitContainer1.Panel1.Height - FForm3.BaseStrip.Height - FForm3.toolStrip2.Height - FForm3.menuStrip1.Height - 10
            FForm3.BaseStrip.Visible = True
            FForm3.DataGrid1.Height = FForm3.SplitContainer1.Panel2.Height - FForm3.toolStrip2.Height - FForm3.BaseStrip.Height - 34
            FForm3.listView1.Height = FForm3.SplitContainer1.Panel2.Height - FForm3.toolStrip2.Height - FForm3.BaseStrip.Height - 34
        End If

        ' Switches the main form between the list view and the data grid. It also swaps which
        ' toolbar buttons appear and whether the entry combo box starts with the raw-text and
        ' section-header items.
        If EcoView.Checked = True Then
            ' The list is refilled only when it was hidden, so it reflects every current evidence
            ' row from index 0 to Rows.Count - 1 when it appears.
            If FForm3.listView1.Visible = False Then
                FForm3.listView1.Items.Clear()
                FForm3.UpdateEvidenceView(0, Evidence.Rows.Count - 1)
            End If
            FForm3.listView1.Visible = True
            FForm3.DataGrid1.Visible = False
            FForm3.toolStrip_Add.Text = "Add Evidence"
            FForm3.toolStrip_Section.Visible = True
            FForm3.toolStrip_Text.Visible = True
            FForm3.toolStrip_Edit.Visible = False
            FForm3.toolStripSeparator1.Visible = False
            FForm3.toolStrip_Up.Visible = False
            FForm3.toolStrip_Down.Visible = False
            ' In list mode the two marker items are removed from the top of the combo box, but
            ' only if the first item is the raw text marker. This keeps other entries from being
            ' removed.
            If FForm1.ComboBox1.Items.Count > 0 Then
                If FForm1.ComboBox1.Items(0) = "--- Raw Text Block ---" Then
                    FForm1.ComboBox1.Items.RemoveAt(0)
                    FForm1.ComboBox1.Items.RemoveAt(0)
                End If
            End If
        Else
            FForm3.listView1.Visible = False
            FForm3.DataGrid1.Visible = True
            FForm3.toolStrip_Add.Text = "Add"
            FForm3.toolStrip_Section.Visible = False
            FForm3.toolStrip_Text.Visible = False
            FForm3.toolStrip_Edit.Visible = True
            FForm3.toolStripSeparator1.Visible = True
            FForm3.toolStrip_Up.Visible = True
            FForm3.toolStrip_Down.Visible = True
            ' An empty combo box gets both markers. Otherwise, when the first item is not the
            ' marker, both are inserted at positions 0 and 1, so they appear exactly once at the
            ' top.
            If FForm1.ComboBox1.Items.Count = 0 Then
                FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
                FForm1.ComboBox1.Items.Add("--- Section Header ---")
            End If
            If FForm1.ComboBox1.Items(0) <> "--- Raw Text Block ---" Then
                FForm1.ComboBox1.Items.Insert(0, "--- Raw Text Block ---")
                FForm1.ComboBox1.Items.Insert(1, "--- Section Header ---")
            End If
            ' Grid mode also resets the evidence editor to mode 0.
            FForm1.SetMode(0, True)
        End If

        ' The editor mode is captured before any change. If it was 1, the editor is switched to 0
        ' while controls are moved, and the saved value restores mode 1 at the end.
        Dim SaveEvEditorMode As Integer = EvEditorMode
        If SaveEvEditorMode = 1 Then : FForm1.SetMode(0, False) : End If

        ' Moves ComboBox2 and Button7 out of the group box onto the form itself. Each position is
        ' measured up from the form's bottom edge. For example, on a 500-pixel form that is not
        ' expanded, the combo box sits at 406 and the rich text box is 224 high.
        If ImpactVisible.Checked = True Then
            If FForm1.Expanded = False Then
                FForm1.ComboBox2.Parent = FForm1
                FForm1.Button7.Parent = FForm1
                FForm1.ComboBox2.Top = FForm1.Height - 94
                FForm1.ComboBox2.Width = FForm1.Width - 64
                FForm1.Button7.Top = FForm1.Height - 96
                FForm1.Button7.Left = FForm1.Width - 48
                FForm1.Button6.Top = FForm1.Height - 68
                FForm1.Button4.Top = FForm1.Height - 68
                FForm1.Button5.Top = FForm1.Height - 68
                FForm1.panel2.Top = FForm1.Height - 124
                FForm1.GroupBox1.Top = FForm1.Height - 164
                FForm1.GroupBox1.Height = 120
                FForm1.RichTextBox1.Height = FForm1.Height - 276
                FForm1.label5.Visible = False
            Else
                ' The expanded form uses the same layout shifted up by 125 pixels. For example,
                ' the combo box top is Height - 219 instead of Height - 94.
                FForm1.ComboBox2.Parent = FForm1
                FForm1.Button7.Parent = FForm1
                FForm1.ComboBox2.Top = FForm1.Height - 219
                FForm1.ComboBox2.Width = FForm1.Width - 64
                FForm1.Button7.Top = FForm1.Height - 221
                FForm1.Button7.Left = FForm1.Width - 48
                FForm1.Button6.Top = FForm1.Height - 193
                FForm1.Button4.Top = FForm1.Height - 193
                FForm1.Button5.Top = FForm1.Height - 193
                FForm1.panel2.Top = FForm1.Height - 249
                FForm1.GroupBox1.Top = FForm1.Height - 164
                FForm1.GroupBox1.Height = 120
                FForm1.RichTextBox1.Height = FForm1.Height - 401
                FForm1.label5.Visible = False
            End If
        Else
            If FForm1.Expanded = False Then
                ' With impact hidden, the two controls go back inside GroupBox1 at fixed offsets
                ' there. The group box grows from 120 to 160 to hold them.
                FForm1.ComboBox2.Parent = FForm1.GroupBox1
                FForm1.Button7.Parent = FForm1.GroupBox1
                FForm1.ComboBox2.Top = 130
                FForm1.ComboBox2.Width = FForm1.Width - 80
                FForm1.Button7.Top = 128
                FForm1.Button7.Left = FForm1.Width - 64
                FForm1.Button6.Top = FForm1.Height - 68
                FForm1.Button4.Top = FForm1.Height - 68
                FForm1.Button5.Top = FForm1.Height - 68
                FForm1.panel2.Top = FForm1.Height - 100
                FForm1.GroupBox1.Top = FForm1.Height - 204
                FForm1.GroupBox1.Height = 160
                FForm1.RichTextBox1.Height = FForm1.Height - 252
                FForm1.label5.Visible = True
            Else
                FForm1.ComboBox2.Parent = FForm1.GroupBox1
                FForm1.Button7.Parent = FForm1.GroupBox1
                FForm1.ComboBox2.Top = 130
                FForm1.ComboBox2.Width = FForm1.Width - 80
                FForm1.Button7.Top = 128
                FForm1.Button7.Left = FForm1.Width - 64
                ' When expanded, the buttons, panel and text box move up by 165 pixels compared
                ' with the collapsed layout, while the group box top stays the same.
                FForm1.Button6.Top = FForm1.Height - 233
                FForm1.Button4.Top = FForm1.Height - 233
                FForm1.Button5.Top = FForm1.Height - 233
                FForm1.panel2.Top = FForm1.Height - 265
                FForm1.GroupBox1.Top = FForm1.Height - 204
                FForm1.GroupBox1.Height = 160
                FForm1.RichTextBox1.Height = FForm1.Height - 417
                FForm1.label5.Visible = True
            End If
        End If
        ' Restores editor mode 1 only if it was active when this method started.
        If SaveEvEditorMode = 1 Then : FForm1.SetMode(1, False) : End If

    End Sub
    ''' <summary>
    ''' Opens the style editor on the selected style. StyleNewTrue is set to False, so the editor
    ''' treats the save as an edit of that style, not as a new one. Formatting fields go through
    ''' ParseStyleForEdit, so the user sees tags instead of control characters.
    ''' </summary>
    Public Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click    'Edit Style Button
        StyleNewTrue = False
        'Send information to form6 for editing
        FForm6.TextBox4.Text = StyleList.SelectedItem
        ' Fields 5 to 13 and 26, 27, 29, 30, 33, 37 and 38 contain escape codes. Fields 1 to 4 are
        ' plain text and are copied as they are.
        FForm6.TextBox1.Text = ParseStyleForEdit(StyleData(5, StyleList.SelectedIndex))
        FForm6.TextBox2.Text = ParseStyleForEdit(StyleData(6, StyleList.SelectedIndex))
        FForm6.TextBox3.Text = ParseStyleForEdit(StyleData(7, StyleList.SelectedIndex))
        FForm6.TextBox5.Text = StyleData(1, StyleList.SelectedIndex)
        FForm6.TextBox6.Text = StyleData(2, StyleList.SelectedIndex)
        FForm6.TextBox7.Text = StyleData(3, StyleList.SelectedIndex)
        FForm6.TextBox8.Text = StyleData(4, StyleList.SelectedIndex)
        FForm6.TextBox9.Text = ParseStyleForEdit(StyleData(8, StyleList.SelectedIndex))
        FForm6.TextBox10.Text = ParseStyleForEdit(StyleData(9, StyleList.SelectedIndex))
        FForm6.TextBox11.Text = ParseStyleForEdit(StyleData(10, StyleList.SelectedIndex))
        FForm6.TextBox12.Text = ParseStyleForEdit(StyleData(11, StyleList.SelectedIndex))
        FForm6.TextBox13.Text = ParseStyleForEdit(StyleData(12, StyleList.SelectedIndex))
        FForm6.TextBox14.Text = ParseStyleForEdit(StyleData(13, StyleList.SelectedIndex))
        FForm6.textBox15.Text = ParseStyleForEdit(StyleData(30, StyleList.SelectedIndex))
        FForm6.textBox16.Text = ParseStyleForEdit(StyleData(29, StyleList.SelectedIndex))
        ' Flag fields hold "1" for on. Any other stored value leaves the box unchecked.
        If StyleData(14, StyleList.SelectedIndex) = "1" Then : FForm6.ScanDates.Checked = True : Else : FForm6.ScanDates.Checked = False : End If
        FForm6.DateOutStyle.Text = StyleData(15, StyleList.SelectedIndex)
        ' Val returns 0 for empty or non-numeric text, and a zero margin or page size falls back
        ' to the default. For example, "" gives 0.75 for a margin and 8.5 by 11 for the page.
        If Val(StyleData(16, StyleList.SelectedIndex)) <> 0 Then
            FForm6.MarginLeft.Value = Val(StyleData(16, StyleList.SelectedIndex))
        Else : FForm6.MarginLeft.Value = 0.75
        End If
        If Val(StyleData(17, StyleList.SelectedIndex)) <> 0 Then
            FForm6.MarginRight.Value = Val(StyleData(17, StyleList.SelectedIndex))
        Else : FForm6.MarginRight.Value = 0.75
        End If
        If Val(StyleData(18, StyleList.SelectedIndex)) <> 0 Then
            FForm6.MarginTop.Value = Val(StyleData(18, StyleList.SelectedIndex))
        Else : FForm6.MarginTop.Value = 0.75
        End If
        If Val(StyleData(19, StyleList.SelectedIndex)) <> 0 Then
            FForm6.MarginBottom.Value = Val(StyleData(19, StyleList.SelectedIndex))
        Else : FForm6.MarginBottom.Value = 0.75
        End If
        If Val(StyleData(20, StyleList.SelectedIndex)) <> 0 Then
            FForm6.PageWidth.Value = Val(StyleData(20, StyleList.SelectedIndex))
        Else : FForm6.PageWidth.Value = 8.5
        End If
        If Val(StyleData(21, StyleList.SelectedIndex)) <> 0 Then
            FForm6.PageHeight.Value = Val(StyleData(21, StyleList.SelectedIndex))
        Else : FForm6.PageHeight.Value = 11
        End If
        ' The table-of-contents numbering text is passed through unparsed.
        FForm6.ToCNumbers.Text = StyleData(23, StyleList.SelectedIndex)
        FForm6.UnderlineStart.Text = ParseStyleForEdit(StyleData(26, StyleList.SelectedIndex))
        FForm6.UnderlineEnd.Text = ParseStyleForEdit(StyleData(27, StyleList.SelectedIndex))
        FForm6.UnderlinePlain.Text = ParseStyleForEdit(StyleData(33, StyleList.SelectedIndex))
        If StyleData(34, StyleList.SelectedIndex) = "1" Then : FForm6.CITECompliant.Checked = True : Else : FForm6.CITECompliant.Checked = False : End If
        If StyleData(35, StyleList.SelectedIndex) = "1" Then : FForm6.ConvertBreaks.Checked = True : Else : FForm6.ConvertBreaks.Checked = False : End If
        If StyleData(36, StyleList.SelectedIndex) = "1" Then : FForm6.CleanBreaks.Checked = True : Else : FForm6.CleanBreaks.Checked = False : End If
        FForm6.MultipleParagraphs.Text = ParseStyleForEdit(StyleData(37, StyleList.SelectedIndex))
        FForm6.TextBox17.Text = ParseStyleForEdit(StyleData(38, StyleList.SelectedIndex))
        ' Paragraph and character style sheets are passed to the editor's own loaders and not set
        ' as text.
        FForm6.LoadStylesheet(StyleData(22, StyleList.SelectedIndex))
        FForm6.LoadCharsheet(StyleData(28, StyleList.SelectedIndex))
        ' Clears each formatting toggle's Tag and its highlight, so no bold, italic, underline or
        ' strike state carries over from an earlier editing session.
        FForm6.Bold1.Tag = ""
        FForm6.Bold1.ResetBackColor()
        FForm6.Italic1.Tag = ""
        FForm6.Italic1.ResetBackColor()
        FForm6.Underline1.Tag = ""
        FForm6.Underline1.ResetBackColor()
        FForm6.Strike1.Tag = ""
        FForm6.Strike1.ResetBackColor()
        ' Shown modally, so this handler returns only after the editor closes.
        FForm6.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the same editor with every field blank or at default, and StyleNewTrue set to True, so
    ''' the editor's save creates a style instead of overwriting the selected one.
    ''' </summary>
    Public Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click  'NewStyle Button
        StyleNewTrue = True
        'send blank information to form6 for editing
        FForm6.TextBox4.Text = ""
        FForm6.TextBox1.Text = ""
        FForm6.TextBox2.Text = ""
        FForm6.TextBox3.Text = ""
        FForm6.TextBox5.Text = ""
        FForm6.TextBox6.Text = ""
        FForm6.TextBox7.Text = ""
        FForm6.TextBox8.Text = ""
        FForm6.TextBox9.Text = ""
        FForm6.TextBox10.Text = ""
        FForm6.TextBox11.Text = ""
        FForm6.TextBox12.Text = ""
        FForm6.TextBox13.Text = ""
        FForm6.TextBox14.Text = ""
        FForm6.textBox15.Text = ""
        FForm6.textBox16.Text = ""
        FForm6.ScanDates.Checked = False
        FForm6.DateOutStyle.Text = ""
        ' Uses the same fallbacks as the edit path: 0.75 for each margin and an 8.5 by 11 page.
        FForm6.MarginLeft.Value = 0.75
        FForm6.MarginRight.Value = 0.75
        FForm6.MarginTop.Value = 0.75
        FForm6.MarginBottom.Value = 0.75
        FForm6.PageWidth.Value = 8.5
        FForm6.PageHeight.Value = 11
        FForm6.ParagraphBox.Text = ""
        FForm6.ToCNumbers.Text = "Full numbering"
        FForm6.BlankStylesheet()
        FForm6.BlankCharsheet()
        FForm6.UnderlineEnd.Text = ""
        FForm6.UnderlineStart.Text = ""
        FForm6.UnderlinePlain.Text = ""
        FForm6.CITECompliant.Checked = False
        ' New styles start with both break options on, although empty input to an existing style
        ' leaves them off.
        FForm6.ConvertBreaks.Checked = True
        FForm6.CleanBreaks.Checked = True
        FForm6.MultipleParagraphs.Text = ""
        FForm6.TextBox17.Text = ""
        FForm6.Bold1.Tag = ""
        FForm6.Bold1.ResetBackColor()
        FForm6.Italic1.Tag = ""
        FForm6.Italic1.ResetBackColor()
        FForm6.Underline1.Tag = ""
        FForm6.Underline1.ResetBackColor()
        FForm6.Strike1.Tag = ""
        FForm6.Strike1.ResetBackColor()
        FForm6.ShowDialog()
    End Sub
    ''' <summary>
    ''' Turns a stored style string into editable tag text. Each Chr(27) sequence becomes an opening
    ''' tag and each Chr(28) sequence a closing tag. Every pass rewrites the first marker still
    ''' present, so the loops end once no marker is left. All opening markers are converted before
    ''' any closing marker.
    ''' </summary>
    Public Function ParseStyleForEdit(ByVal StyleToParse As String) As String
        Dim I As Integer
        Dim StartTag As String = ""
        Dim Code As String
        I = 0 'clear escapement counter
        While InStr(StyleToParse, Chr(27)) <> 0 'parse Formatting Escapes into editable format
            ' The two characters after the marker select the tag. Each rewrite below replaces the
            ' marker and those two characters, starting at the marker's position.
            Code = Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 1, 2)
            ' For the one-letter codes P, T, t, b and s, the second character stores a number as
            ' its character code minus 29. For example, code "T" followed by "A" (code 65) gives
            ' "<size36>". Setting Code to "$$" makes the Select below leave StartTag alone.
            If Mid(Code, 1, 1) = "P" Then : StartTag = "<indent" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Mid(Code, 1, 1) = "T" Then : StartTag = "<size" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Mid(Code, 1, 1) = "t" Then : StartTag = "<margintop" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Mid(Code, 1, 1) = "b" Then : StartTag = "<marginbottom" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Mid(Code, 1, 1) = "s" Then : StartTag = "<spacing" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Code = "CF" Then
                StartTag = "<color="
                ' For value tags the character after the code holds the value's length plus 29. A
                ' length character of code 32 means the value is 3 characters long.
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                ' Removes that length character, so the value now starts directly after the
                ' two-letter code.
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                ' Inserts ">" after the value's characters. For example, ESC "CF", a length byte
                ' and "red" becomes ESC "CFred>", and the final rewrite turns it into
                ' "<color=red>".
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            If Code = "CB" Then
                StartTag = "<bcolor="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            If Code = "CP" Then
                StartTag = "<blockbcolor="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            If Code = "FT" Then
                StartTag = "<font="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            If Code = "ST" Then
                StartTag = "<style="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            If Code = "SC" Then
                StartTag = "<charstyle="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + I) 'install left-bracket
                Code = "$$"
            End If
            ' The four characters after "UN" are converted to an integer by CVI and written as
            ' decimal text followed by ">". The final rewrite then drops the marker and code,
            ' leaving "<unicode" plus the number.
            If Code = "UN" Then
                StartTag = "<unicode"
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) + Trim(Str(CVI(Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 4)))) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 7)
                Code = "$$"
            End If
            ' Two-letter codes with no value map to fixed tag names. The branches above set "$$"
            ' so they keep the StartTag they already built.
            Select Case Code
                Case Is = "FB"
                    StartTag = "<b>"
                Case Is = "FI"
                    StartTag = "<i>"
                Case Is = "FU"
                    StartTag = "<u>"
                Case Is = "FS"
                    StartTag = "<strike>"
                Case Is = "Fa"
                    StartTag = "<super>"
                Case Is = "Fb"
                    StartTag = "<sub>"
                Case Is = "JL"
                    StartTag = "<jleft>"
                Case Is = "JR"
                    StartTag = "<jright>"
                Case Is = "JC"
                    StartTag = "<jcenter>"
                Case Is = "HY"
                    StartTag = "<url>"
                Case Is = "LU"
                    StartTag = "<ul>"
                Case Is = "LO"
                    StartTag = "<ol>"
                Case Is = "LI"
                    StartTag = "<li>"
                Case Is = "FO"
                    StartTag = "<box>"
                Case Is = "FD"
                    StartTag = "<shadow>"
                Case Is = "ME"
                    StartTag = "<lock>"
                Case Is = "MP"
                    StartTag = "<keep>"
                Case Is = "BR"
                    StartTag = "<break>"
                Case Is = "BH"
                    StartTag = "<halfbreak>"
                Case Is = "BP"
                    StartTag = "<pagebreak>"
                Case Is = "IP"
                    StartTag = "<pagenum>"
                Case Is = "IC"
                    StartTag = "<pagecount>"
                Case Is = "IL"
                    StartTag = "<leader>"
                Case Is = "IT"
                    StartTag = "<rtab>"
                Case Is = "IM"
                    StartTag = "<mtab>"
                Case Is = "IQ"
                    StartTag = "<tab>"
                Case Is = "IB"
                    StartTag = "<line>"
                Case Is = "I1"
                    StartTag = "<i1>"
                Case Is = "I2"
                    StartTag = "<i2>"
                Case Is = "I3"
                    StartTag = "<i3>"
                Case Is = "I4"
                    StartTag = "<i4>"
                Case Is = "I5"
                    StartTag = "<i5>"
                Case Is = "I6"
                    StartTag = "<i6>"
                Case Is = "I7"
                    StartTag = "<i7>"
                Case Is = "I8"
                    StartTag = "<i8>"
                Case Is = "I9"
                    StartTag = "<i9>"
                Case Is = "S1"
                    StartTag = "<s1>"
                Case Is = "S2"
                    StartTag = "<s2>"
                Case Is = "S3"
                    StartTag = "<s3>"
                Case Is = "S4"
                    StartTag = "<s4>"
                Case Is = "S5"
                    StartTag = "<s5>"
                Case Is = "S6"
                    StartTag = "<s6>"
                Case Is = "$$"
                Case Else
                    ' An unlisted code is kept as a tag with the same two letters. For example,
                    ' "XY" becomes "<XY>", so no marker is silently dropped.
                    StartTag = "<" + Code + ">"
            End Select
            ' Replaces the marker and its two code characters with the tag. For value tags the
            ' value and ">" stay in place just after it.
            StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) - 1) + StartTag + Mid(StyleToParse, InStr(StyleToParse, Chr(27)) + 3)
        End While
        ' Closing markers follow the same steps with the same length encoding, but handle fewer
        ' codes. Only P and T take the one-character numeric form here.
        While InStr(StyleToParse, Chr(28)) <> 0 'parse Formatting Terminators into editable format
            Code = Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 1, 2)
            If Mid(Code, 1, 1) = "P" Then : StartTag = "</indent" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Mid(Code, 1, 1) = "T" Then : StartTag = "</size" + Trim(Str(Asc(Mid(Code, 2, 1)) - 29)) + ">" : Code = "$$" : End If
            If Code = "CF" Then
                StartTag = "</color="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 4) 'strip tag
                ' As with opening tags, the value keeps its place and gets a ">" after it, so
                ' "</color=" plus the value forms a complete closing tag.
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + I) 'install right-bracket
                Code = "$$"
            End If
            If Code = "CB" Then
                StartTag = "</bcolor="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + I) 'install right-bracket
                Code = "$$"
            End If
            If Code = "CP" Then
                StartTag = "</blockbcolor="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + I) 'install right-bracket
                Code = "$$"
            End If
            If Code = "FT" Then
                StartTag = "</font="
                I = Asc(Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29 'get scan depth
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 4) 'strip tag
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + I) + ">" + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + I) 'install right-bracket
                Code = "$$"
            End If
            Select Case Code
                Case Is = "FB"
                    StartTag = "</b>"
                Case Is = "FI"
                    StartTag = "</i>"
                Case Is = "FU"
                    StartTag = "</u>"
                Case Is = "FS"
                    StartTag = "</strike>"
                Case Is = "Fa"
                    StartTag = "</super>"
                Case Is = "Fb"
                    StartTag = "</sub>"
                Case Is = "JL"
                    StartTag = "</jleft>"
                Case Is = "JR"
                    StartTag = "</jright>"
                Case Is = "JC"
                    StartTag = "</jcenter>"
                Case Is = "HY"
                    StartTag = "</url>"
                Case Is = "LU"
                    StartTag = "</ul>"
                Case Is = "LO"
                    StartTag = "</ol>"
                Case Is = "LI"
                    StartTag = "</li>"
                Case Is = "FO"
                    StartTag = "</box>"
                Case Is = "FD"
                    StartTag = "</shadow>"
                Case Is = "ME"
                    StartTag = "</lock>"
                Case Is = "MP"
                    StartTag = "</keep>"
                Case Is = "I1"
                    StartTag = "</i1>"
                Case Is = "I2"
                    StartTag = "</i2>"
                Case Is = "I3"
                    StartTag = "</i3>"
                Case Is = "I4"
                    StartTag = "</i4>"
                Case Is = "I5"
                    StartTag = "</i5>"
                Case Is = "I6"
                    StartTag = "</i6>"
                Case Is = "I7"
                    StartTag = "</i7>"
                Case Is = "I8"
                    StartTag = "</i8>"
                Case Is = "I9"
                    StartTag = "</i9>"
                Case Is = "S1"
                    StartTag = "</s1>"
                Case Is = "S2"
                    StartTag = "</s2>"
                Case Is = "S3"
                    StartTag = "</s3>"
                Case Is = "S4"
                    StartTag = "</s4>"
                Case Is = "S5"
                    StartTag = "</s5>"
                Case Is = "S6"
                    StartTag = "</s6>"
                Case Is = "$$"
                ' Unknown closing codes are kept as "</XY>".
                Case Else
                    StartTag = "</" + Code + ">"
            End Select
            StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) - 1) + StartTag + Mid(StyleToParse, InStr(StyleToParse, Chr(28)) + 3)
        End While
        ' Once no marker of either kind remains, the string is plain tag text.
        Return StyleToParse
    End Function
    ''' <summary>
    ''' The dialog starts on the current colour. Cancelling leaves that preset in
    ''' ColorDialog1.Color, so the assignment after it makes no change.
    ''' </summary>
    Public Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ColorDialog1.Color = BG_Color1.BackColor
        ColorDialog1.ShowDialog()
        BG_Color1.BackColor = ColorDialog1.Color
    End Sub
    Public Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ColorDialog1.Color = BG_Color2.BackColor
        ColorDialog1.ShowDialog()
        BG_Color2.BackColor = ColorDialog1.Color
    End Sub
    Public Sub TopYearValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The year range always spans 100 years: a top year of Y shows Y - 99 as the base. Trim
        ' removes the leading space that Str adds to non-negative numbers.
        BaseYear.Text = Trim(Str(TopYear.Value - 99))
    End Sub
    Public Sub UseThemeCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The theme name box can be edited only while themes are enabled.
        If UseTheme.Checked = True Then : ThemeName.Enabled = True : Else : ThemeName.Enabled = False : End If
    End Sub
    ''' <summary>
    ''' LoadUp prepares the wizard before it is shown modally.
    ''' </summary>
    Public Sub Button8Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Start up setup wizard
        FSWizard.LoadUp()
        FSWizard.ShowDialog()
    End Sub
    Public Sub NetSyncCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Ties the sync controls on the main form to this checkbox straight away, before the
        ' preferences are saved.
        If NetSync.Checked = True Then
            NetSyncPanel.Enabled = True
            FForm3.toolStripSeparator12.Visible = True
            FForm3.toolStrip_Sync.Visible = True
            FForm3.syncronizeToolStripMenuItem.Enabled = True
        Else
            NetSyncPanel.Enabled = False
            FForm3.toolStripSeparator12.Visible = False
            FForm3.toolStrip_Sync.Visible = False
            FForm3.syncronizeToolStripMenuItem.Enabled = False
        End If
    End Sub
    Public Sub Button9Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Changes the sync folder only when the user confirms the dialog.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then NetSync_Folder.Text = FolderBrowserDialog1.SelectedPath
    End Sub
    Public Sub UpdatesCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Frequency and auto-update settings are available only while update checking is on.
        If Updates.Checked = True Then
            UpdateCheckFrequency.Enabled = True
            AutoUpdate.Enabled = True
        Else
            UpdateCheckFrequency.Enabled = False
            AutoUpdate.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Shifts each character's code up by the code of the matching character in the fixed key
    ''' string. It cycles through the key, so input position J uses key position ((J - 1) mod L) +
    ''' 1, where L is the key length. The output has the same number of characters as the input, and
    ''' empty input returns an empty string.
    ''' </summary>
    Public Function MicroEncr(ByVal StringIn As String) As String
        Dim J As Integer
        Dim K As Integer = 1
        Dim StringInMod As String
        Dim EncodedString As String = ""
        StringInMod = "kdBHY%ikKFdkiu9k.,b hYtHycggh kMljkgug ytuijhulljkHhFrt45d4uLLkjJyfUYgKbhgdT%^rTioJ,"
        For J = 1 To Len(StringIn)
            EncodedString += Chr(Asc(Mid(StringIn, J, 1)) + Asc(Mid(StringInMod, K, 1)))
            K = K + 1
            ' After the last key character, K goes back to 1, so inputs longer than the key reuse
            ' it from the start.
            If K > Len(StringInMod) Then : K = 1 : End If
        Next
        Return EncodedString
    End Function
    ''' <summary>
    ''' Inverse of MicroEncr: subtracts the same key codes at the same cycling positions. The key
    ''' string here must stay identical to the one in MicroEncr, or values saved earlier will not
    ''' come back as the original text.
    ''' </summary>
    Public Function MicroDecr(ByVal StringIn As String) As String
        Dim J As Integer
        Dim K As Integer = 1
        Dim StringInMod As String
        Dim EncodedString As String = ""
        StringInMod = "kdBHY%ikKFdkiu9k.,b hYtHycggh kMljkgug ytuijhulljkHhFrt45d4uLLkjJyfUYgKbhgdT%^rTioJ,"
        For J = 1 To Len(StringIn)
            EncodedString += Chr(Asc(Mid(StringIn, J, 1)) - Asc(Mid(StringInMod, K, 1)))
            K = K + 1
            If K > Len(StringInMod) Then : K = 1 : End If
        Next
        Return EncodedString
    End Function
End Class
