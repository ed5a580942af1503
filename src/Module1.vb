Imports System
Imports System.Windows.Forms
Imports System.Text
Imports Microsoft.VisualBasic

Module Module1

    'FORM OBJECT CONSTRUCTS
    Public FForm1 As New Form1
    Public FForm2 As New Form2
    Public FForm3 As New Form3
    Public FSplash As New Form4
    Public FOptions As New Options
    Public FAbout As New About
    Public FForm5 As New Form5
    Public FForm6 As New Form6
    Public FFind As New Find
    Public FForm7 As New Form7
    Public FForm8 As New Form8
    Public FSWizard As New SWizard
    Public FNetSync As New NetSync
    Public FUpdated As New UpdatedBriefs
    Public FBarrel As New Barrel
    Public FUpdater As New Updater
    Public FShotSelector As New ShotSelector
    Public FMessage As New Message
    Public FEmail As New Email
    Public FPrint As New Print
    Public FBulkExport As New BulkExport

    'FLAGS
    Public EvidenceNewTrue As Boolean       'Flags for the Options->Data Fields components
    Public SourceNewTrue As Boolean
    Public SourceIndependentTrue As Boolean
    Public StyleNewTrue As Boolean
    Public DontActivateStyle As Boolean = False     'due to annoying bug, this is the best I could come up with
    Public CaretUnderlineOn As Boolean = False      'flag for the evidence editor for underline ^() formatting on tab selection
    Public PowerMode As Boolean = False            'flag for whether we turned on ^() formatting
    Public RunSetup As Boolean = False
    Public CheckingForUpdate As Boolean = False    'flag for updater function
    Public UpdateKillApp As Boolean = False
    Public FileOperationEnter As Boolean = False
    Public Flag_DelKluge As Boolean = False

    'Version control variable
    Public FSVersion As Single              'version of the current program
    Public FSStatus As String
    Public FileVersion As Single            'version of the file loaded in memory (from .fsb header)
    Public FileModDate As Double
    Public FileAuthor As String
    Public FileClub As String
    Public FileRegion As String
    Public FileInformation As String
    Public Style_MunchDates As String       'which dates should be made into links
    Public Style_ConvertBreaks As String    'which line breaks to retain
    Public Style_CleanBreaks As String      'whether to clean linebreaks
    Public StyleString As String         'style format codes
    Public StyleString_Source As String  'style of source entries
    Public StyleString_Authors As String 'style of authors
    Public StyleString_TextBlock As String
    Public StyleString_Header As String
    Public StyleString_Footer As String
    Public StyleString_DocStart As String
    Public StyleString_DocEnd As String
    Public StyleString_SectionStart As String
    Public StyleString_Section2Start As String  'new for 1.2999
    Public StyleString_Section3Start As String  'new for 1.2999
    Public StyleString_SectionEnd As String
    Public StyleString_MarginLeft As String
    Public StyleString_MarginRight As String
    Public StyleString_MarginTop As String
    Public StyleString_MarginBottom As String
    Public StyleString_PageWidth As String
    Public StyleString_PageHeight As String
    Public StyleString_Paragraphs As String
    Public StyleString_Characters As String
    Public StyleString_TOCNumbering As String
    Public StyleString_TOCSections As String     'for version 1.2999 support
    Public StyleString_TOCSections2 As String    'for version 1.2999 support
    Public StyleString_TOCSections3 As String    'for version 1.2999 support
    Public StyleString_TOCCards As String   'new for 1.2999
    Public StyleString_UnderlineStart As String  'new for 1.2999
    Public StyleString_UnderlineEnd As String    'new for 1.2999
    Public StyleString_UnderlinePlain As String  'new for 1.2999
    Public StyleString_MultipleParagraphs As String 'new for 1.4999
    Public StyleHasToC As Boolean
    ''' <summary>
    ''' The first index is the field (0 to 9) and the second the source slot. Only the second
    ''' dimension grows, as ReDim Preserve requires.
    ''' </summary>
    Public Sources(9, 1) As String
    Public Authors(3, 0) As String
    Public Evidence As New DataTable
    Public EvEditorMode As Int32 = 0
    Public BriefName As String
    Public PrefLocation As String
    Public LaunchDir As String
    Public FileModified As Boolean
    Public FileBeenSaved As Boolean
    Public Images(0) As String
    Public ImagesWMF(0) As String
    Public EvidenceBackCode(7) As String     'used for counting number of steps in ShiftDown when deleting evidence items
    Public SourceBackCode(9) As String       'keeps track of which source is where in the source array
    Public AuthorBackCode(3) As String       'same, for authors
    Public SourceEntryMode As String
    Public OutString As String
    Public PluginExes(1) As String
    Public PluginExtensions(1) As String
    ''' <summary>
    ''' MKI(1) gives the four characters 1, 0, 0, 0, low byte first.
    ''' </summary>
    Public XDF As String = MKI(1)
    Public GlobalParseYear As Integer

    'STYLE VARIABLES
    Public StyleData(39, 0) As String
    Public DateStyle As String = "MMMM d, yyyy"
    Public DateParsePref As String = "MDY "
    Public LastUpdated As Double = Now.ToOADate 'last autoupdat efile check
    'FONT LOCK VARIABLES
    Public EvidenceBF As New DataTable
    Public EvidenceB As New DataTable
    Public EvidenceBFBackCode(20) As String 'used for reformatting FontLock items upon change
    Public NoFontLock As Boolean 'bypasses the font lock protection when set to True

    'Undo variables
    Public UndoSources(16, UBound(Sources, 1), UBound(Sources, 2)) As String
    ''' <summary>
    ''' Module fields initialise in declaration order, so Sources, Authors and EvidenceBackCode must
    ''' stay above these undo arrays for UBound to work. The first index is the undo slot, 0 to 16,
    ''' which gives 17 snapshots.
    ''' </summary>
    Public UndoAuthors(16, UBound(Authors, 1), UBound(Authors, 2)) As String
    Public UndoEvidence(16, UBound(EvidenceBackCode), 0) As String
    Public UndoSourcesSize(16) As Integer
    Public UndoAuthorsSize(16) As Integer
    Public UndoEvidenceSize(16) As Integer
    ''' <summary>
    ''' Index of the newest snapshot that can be loaded back; -1 means there is none.
    ''' </summary>
    Public UndoItemOn As Integer = -1
    ''' <summary>
    ''' Number of valid slots. Slots at or above it hold discarded redo history.
    ''' </summary>
    Public MaxUndoItems As Integer = 0

    'Clipboard variables
    Public Clipboard_Ev(7, 0) As String
    Public Clipboard_Source(9, 0) As String
    Public Clipboard_Author(3, 0) As String
    Public Clipboard_Images(0) As String
    Public Clipboard_ImagesWMF(0) As String

    Public TitleImage As Image

    Public Sub Main()
        ' The splash shows first so it is up while plugins, styles and preferences load.
        FSplash.Show()
        FSVersion = 1.5                                     'set this to CURRENT version
        FSStatus = ""
        ' A new document starts at the program's own version.
        FileVersion = FSVersion
        'Define initial "Filemodified" status ("saved" state)
        LaunchDir = Application.StartupPath
        FileModified = False

        'Wierd incompatibility workaround crap for 1.2999 because I'm so dumb...
        If Dir(LaunchDir + "/Milavio.exe.previous") <> "" Then Kill(LaunchDir + "\Milavio.exe.previous") 'deletes the previous EXE so we don't explode in the upgrade process

        FForm3.SaveFileDialog2.Filter = "Milavio export file (*.fsx)|*.fsx"
        FBulkExport.saveFileDialog1.Filter = "Milavio export file (*.fsx)|*.fsx"
        Dim PluginName As String

        ' Dir() with no arguments continues the last pattern, and that search state is shared. No
        ' Dir call with arguments may happen inside this loop, or the listing would jump to
        ' another folder.
        PluginName = Dir(LaunchDir + "/Plugins/*.plugin", FileAttribute.Normal)
        If PluginName <> "" Then 'plugins folder must exist...
            Do
                ' Closes any handle left open when the previous file's read failed, before file
                ' number 2 is reused.
                FileClose(2) 'does a cleanup
                Try
                    ' A plugin file has three lines: "PLUGINTYPE=EXPORT" in any letter case, then
                    ' a dialog filter pair such as "PDF file (*.pdf)|*.pdf", then the executable.
                    ' Files of any other type are skipped without a message.
                    FileOpen(2, LaunchDir + "/Plugins/" + PluginName, OpenMode.Input)
                    Dim CString As String
                    CString = UCase(LineInput(2))
                    If CString = "PLUGINTYPE=EXPORT" Then 'is an export filter
                        CString = LineInput(2)
                        FForm3.SaveFileDialog2.Filter = FForm3.SaveFileDialog2.Filter + "|" + CString
                        FEmail.AttachmentFormat.Items.Add(Mid(CString, 1, InStr(CString, "|") - 1))
                        FPrint.FileFormat.Items.Add(Mid(CString, 1, InStr(CString, "|") - 1))
                        FBulkExport.FileFormat.Items.Add(Mid(CString, 1, InStr(CString, "|") - 1))
                        FBulkExport.saveFileDialog1.Filter = FBulkExport.saveFileDialog1.Filter + "|" + CString
                        ' Both arrays start with upper bound 1, so the first plugin lands at index
                        ' 2. That is the same number as its 1-based FilterIndex in the save
                        ' dialogs, where index 1 is the .fsx filter. The two arrays grow together
                        ' and must keep the same length.
                        ReDim Preserve PluginExtensions(UBound(PluginExtensions) + 1)
                        ' The +2 skips both the "|" and the "*", so "*.pdf" is stored as ".pdf".
                        PluginExtensions(UBound(PluginExtensions)) = Mid(CString, InStr(CString, "|") + 2)
                        ReDim Preserve PluginExes(UBound(PluginExes) + 1)
                        CString = LineInput(2)
                        PluginExes(UBound(PluginExes)) = CString
                    End If
                Catch
                    ' A file that fails to read is reported and skipped, and the loop moves on to
                    ' the next plugin.
                    MsgBox("Unable to read plugin file " + PluginName + " - file may be corrupt or improperly formatted.", MsgBoxStyle.Critical, "Milavio")
                End Try
                PluginName = Dir()
            Loop Until PluginName = ""

            FileClose(2)
            ' FilterIndex is 1-based, so 2 preselects the first plugin filter after .fsx.
            FForm3.SaveFileDialog2.FilterIndex = 2
            FEmail.AttachmentFormat.SelectedIndex = 0
            If FPrint.FileFormat.Items.Count > 0 Then FPrint.FileFormat.SelectedIndex = 0
            If FBulkExport.FileFormat.Items.Count > 0 Then FBulkExport.FileFormat.SelectedIndex = 0
            FBulkExport.saveFileDialog1.FilterIndex = 2
        End If

        PluginName = Dir(LaunchDir + "/Themes/*.jpg", FileAttribute.Normal)
        If PluginName <> "" Then
            Do
                ' Drops the four-character ".jpg" to get the theme name.
                FOptions.ThemeName.Items.Add(Mid(PluginName, 1, Len(PluginName) - 4))
                PluginName = Dir()
            Loop Until PluginName = ""
        End If
        If FOptions.ThemeName.Items.Count < 1 Then
            FOptions.UseTheme.Enabled = False
            FOptions.ThemeName.Enabled = False
        End If

        Dim DPlacer As Int32
        Dim SLCount As Int32
        Dim DVer As Single
        Dim DName As String
        Dim DBool As Boolean
        PluginName = Dir(LaunchDir + "/Styles/*.style", FileAttribute.Normal)
        If PluginName <> "" Then 'plugins folder must exist...
            Do
                FileClose(1)
                ' A style file is a Single version followed by fields, each stored as an Int32
                ' length and then that many characters. The fields have no tags and newer ones are
                ' only appended behind version checks, so this read order must match the writer
                ' exactly.
                FileOpen(1, LaunchDir + "/Styles/" + PluginName, OpenMode.Binary)
                FileGet(1, DVer)
                FileGet(1, SLCount)
                ' In Binary mode FileGet reads as many characters as the string already holds, so
                ' Space(SLCount) sets how much is read.
                DName = Space(SLCount)
                ' Each style fills the last column of StyleData. Row numbers are field numbers and
                ' row 0 is not used.
                FileGet(1, DName) : StyleData(1, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(2, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(3, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(4, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(5, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(6, UBound(StyleData, 2)) = DName
                FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                DName = Space(SLCount)
                FileGet(1, DName) : StyleData(7, UBound(StyleData, 2)) = DName
                If DVer >= 0.3 Then 'read news filler data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(8, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(9, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(10, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(11, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(12, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(13, UBound(StyleData, 2)) = DName
                End If
                If DVer >= 0.4 Then 'read new Has ToC filler
                    FileGet(1, DBool)     '*keeping this in for now in case I put it back in later
                    If DBool = True Then StyleData(14, UBound(StyleData, 2)) = "1" Else StyleData(14, UBound(StyleData, 2)) = "0"
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(15, UBound(StyleData, 2)) = DName
                Else
                    StyleData(14, UBound(StyleData, 2)) = "0"
                End If
                If DVer >= 0.8 Then 'read margin data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(16, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(17, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(18, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(19, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(20, UBound(StyleData, 2)) = DName
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(21, UBound(StyleData, 2)) = DName
                Else
                    StyleData(16, UBound(StyleData, 2)) = "0.75"
                    StyleData(17, UBound(StyleData, 2)) = "0.75"
                    StyleData(18, UBound(StyleData, 2)) = "0.75"
                    StyleData(19, UBound(StyleData, 2)) = "0.75"
                    StyleData(20, UBound(StyleData, 2)) = "8.5"
                    StyleData(21, UBound(StyleData, 2)) = "11"
                End If
                ' From 1.0999 on, each block also requires unread data. A shorter file then falls
                ' back to the defaults instead of reading past the end.
                If DVer >= 1.0999 And EOF(1) = False Then 'read number/underline data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(22, UBound(StyleData, 2)) = DName ' underline sequence (build string)
                Else
                    StyleData(22, UBound(StyleData, 2)) = "" ' underline sequence (build string)
                End If
                If DVer >= 1.0999 And EOF(1) = False Then 'read number/underline data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(23, UBound(StyleData, 2)) = DName ' underline sequence (LaTeX seq #1)
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(24, UBound(StyleData, 2)) = DName ' underline sequence (LaTeX #2)
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(25, UBound(StyleData, 2)) = DName ' underline sequence (LaTeX #3)
                Else
                    StyleData(23, UBound(StyleData, 2)) = "Full numbering" ' underline sequence (LaTeX seq #1)
                    StyleData(24, UBound(StyleData, 2)) = "(none)" ' underline sequence (LaTeX #2)
                    StyleData(25, UBound(StyleData, 2)) = "(none)" ' underline sequence (LaTeX #3)
                End If
                If DVer >= 1.1999 And EOF(1) = False Then 'read multiple-paragraph data
                    FileGet(1, DBool)
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) ' intermediate paragraph seq.
                    If DVer >= 1.4999 Then
                        StyleData(26, UBound(StyleData, 2)) = DName
                    Else
                        If DBool = True Then 'bool = has ToC
                            StyleData(26, UBound(StyleData, 2)) = "" ' first-paragraph seq.
                            StyleData(27, UBound(StyleData, 2)) = DName ' intermediate paragraph seq.
                            StyleData(33, UBound(StyleData, 2)) = ""
                        Else
                            StyleData(26, UBound(StyleData, 2)) = "" ' first-paragraph seq.
                            StyleData(27, UBound(StyleData, 2)) = DName ' intermediate paragraph seq.
                            StyleData(33, UBound(StyleData, 2)) = DName ' last-paragraph seq
                        End If
                    End If
                End If
                If DVer >= 1.4999 And EOF(1) = False Then 'read multiple-paragraph data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(28, UBound(StyleData, 2)) = DName ' cite paragraph sequence
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(29, UBound(StyleData, 2)) = DName ' evidence sequence
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(30, UBound(StyleData, 2)) = DName ' explanation sequence1
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(31, UBound(StyleData, 2)) = DName ' ...sequence 2
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(32, UBound(StyleData, 2)) = DName ' ...sequence 3
                Else
                    StyleData(28, UBound(StyleData, 2)) = ""
                    StyleData(29, UBound(StyleData, 2)) = ""
                    StyleData(30, UBound(StyleData, 2)) = ""
                    StyleData(31, UBound(StyleData, 2)) = ""
                    StyleData(32, UBound(StyleData, 2)) = ""
                End If
                If DVer >= 1.4999 And EOF(1) = False Then 'read multiple-paragraph data
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(27, UBound(StyleData, 2)) = DName ' interm. sequences
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(33, UBound(StyleData, 2)) = DName ' last paragraph seq
                    FileGet(1, DBool) ' first para is cite
                    If DBool Then
                        StyleData(34, UBound(StyleData, 2)) = "1"
                    Else
                        StyleData(34, UBound(StyleData, 2)) = "0"
                    End If
                    FileGet(1, DBool) ' last para is evidence
                    If DBool Then
                        StyleData(35, UBound(StyleData, 2)) = "1"
                    Else
                        StyleData(35, UBound(StyleData, 2)) = "0"
                    End If
                Else
                    ' Files from 1.1999 to 1.4999 set these two in the multiple-paragraph block above.
                    If DVer < 1.1999 Or DVer >= 1.4999 Then StyleData(27, UBound(StyleData, 2)) = "" : StyleData(33, UBound(StyleData, 2)) = ""
                    StyleData(34, UBound(StyleData, 2)) = "0"
                    StyleData(35, UBound(StyleData, 2)) = "0"
                End If
                If DVer >= 1.4999 And EOF(1) = False Then 'read multiple-paragraph data
                    FileGet(1, DBool) ' has a table of contents?
                    If DBool Then
                        StyleData(36, UBound(StyleData, 2)) = "1"
                    Else
                        StyleData(36, UBound(StyleData, 2)) = "0"
                    End If
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(37, UBound(StyleData, 2)) = DName ' toc before
                    FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
                    DName = Space(SLCount)
                    FileGet(1, DName) : StyleData(38, UBound(StyleData, 2)) = DName ' toc after
                Else
                    StyleData(36, UBound(StyleData, 2)) = "0"
                    StyleData(37, UBound(StyleData, 2)) = ""
                    StyleData(38, UBound(StyleData, 2)) = "[BODY]"
                End If
                FileClose(1)
                ' For files of version 1.41 or older, every field of this style has "<" and ">"
                ' turned into "[" and "]".
                If DVer <= 1.41 Then 'add this because HTML doesn't like "<"
                    For DPlacer = 1 To UBound(StyleData, 1)
                        StyleData(DPlacer, UBound(StyleData, 2)) = Replace(StyleData(DPlacer, UBound(StyleData, 2)), "<", "[")
                        StyleData(DPlacer, UBound(StyleData, 2)) = Replace(StyleData(DPlacer, UBound(StyleData, 2)), ">", "]")
                    Next
                End If
                ' Drops the six-character ".style". The list index equals the StyleData column
                ' just filled.
                FOptions.StyleList.Items.Add(Left(PluginName, Len(PluginName) - 6))
                ' Adds an empty column for the next file, so after loading there is always one
                ' trailing unused column.
                ReDim Preserve StyleData(UBound(StyleData, 1), UBound(StyleData, 2) + 1)
                PluginName = Dir()
            Loop Until PluginName = ""
        End If

        ' Without an installed printer the printer list and its button stay disabled.
        If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            FPrint.PrinterList.Items.Clear()
            Dim pdoc As New Printing.PrintDocument
            Dim pid As Integer

            Dim p As String
            For Each p In Printing.PrinterSettings.InstalledPrinters
                pid = FPrint.PrinterList.Items.Add(p)
                ' A new PrintDocument starts on the default printer, so this preselects that
                ' printer in the list.
                If p = pdoc.PrinterSettings.PrinterName Then FPrint.PrinterList.SelectedIndex = pid
            Next p
            FPrint.PrinterList.Enabled = True
            FPrint.Button1.Enabled = True
            pdoc.Dispose()
        End If

        'Define default preferences location
        If Dir(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/Milavio", FileAttribute.Directory) = "" Then
            MkDir(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/Milavio")
        End If
        ' On first run the shipped Milavio.ini is copied into the user's folder and RunSetup is
        ' set, so LoadPrefs always has a file to read.
        If Dir(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/Milavio/Milavio.ini", FileAttribute.Normal) = "" Then
            FileCopy(LaunchDir + "\Milavio.ini", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/Milavio/Milavio.ini")
            RunSetup = True
        End If
        PrefLocation = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/Milavio/Milavio.ini"
        LoadPrefs()
        ' Both "(unset)" and empty text mean no home folder, and then the dialogs and brief tree
        ' are left alone.
        If FOptions.HomeFolder.Text <> "(unset)" And FOptions.HomeFolder.Text <> "" Then
            With FForm3
                .SaveFileDialog1.InitialDirectory = FOptions.HomeFolder.Text
                .SaveFileDialog2.InitialDirectory = FOptions.HomeFolder.Text
                .OpenFileDialog1.InitialDirectory = FOptions.HomeFolder.Text
            End With
            FForm3.PopulateBriefTree()
        End If
        FForm3.LoadStuff()

        If Microsoft.VisualBasic.Command() <> "" Then
            FForm3.OpenFileDialog1.FileName = Microsoft.VisualBasic.Command()
            ' The whole command line is taken as one file name. Quotes are stripped only when both
            ' ends are quoted, as for a path with spaces.
            If Left(FForm3.OpenFileDialog1.FileName, 1) = Chr(34) And Right(FForm3.OpenFileDialog1.FileName, 1) = Chr(34) Then FForm3.OpenFileDialog1.FileName = Mid(FForm3.OpenFileDialog1.FileName, 2, Len(FForm3.OpenFileDialog1.FileName) - 2)
            FForm3.LoadFile(True)
        End If

        For Each Dialog As Form In New Form() {FOptions, FAbout, FForm5, FForm6, FFind, FForm7, FForm8, FSWizard, FNetSync, FBarrel, FUpdater, FMessage, FEmail, FPrint, FBulkExport}
            AddHandler Dialog.VisibleChanged, AddressOf EnableFormsAfterHiddenDialog
        Next
        ' The window is modal, so Main and the program end when it closes.
        FForm3.ShowDialog()

    End Sub

    ''' <summary>
    ''' Loads the Milavio.ini file from the given location
    ''' </summary>
    ''' <remarks>This is an important function wrt T/Backup/RestoreData subs.</remarks>
    Public Sub LoadPrefs()
        Dim FSiPrefVersion As Single
        FileClose(1)
        FileOpen(1, PrefLocation, OpenMode.Binary)
        ' Preference fields have no tags either, so every FileGet here must run in exactly the
        ' order the file was written. Each version block only appends fields after the earlier
        ' ones.
        FileGet(1, FSiPrefVersion)

        Dim SLCount As Int32
        Dim CString As String = ""

        FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
        CString = Space(SLCount)
        FileGet(1, CString) : FOptions.HomeFolder.Text = CString
        ' FileGet takes its argument ByRef, so passing a control property writes the value read
        ' back into that property.
        FileGet(1, FOptions.Standards_Flag.Checked)
        FileGet(1, FOptions.Standards_Source_CredentialURL.Checked)
        FileGet(1, FOptions.Standards_Source_Credentials.Checked)
        FileGet(1, FOptions.Standards_Source_Authors.Checked)
        FileGet(1, FOptions.Standards_Source_Volume.Checked)
        FileGet(1, FOptions.Standards_Source_Publication.Checked)
        FileGet(1, FOptions.Standards_Source_Organization.Checked)
        FileGet(1, FOptions.Standards_Source_Date.Checked)
        FileGet(1, FOptions.Standards_Source_URL.Checked)
        FileGet(1, FOptions.Standards_Source_Name.Checked)
        FileGet(1, FOptions.Standards_Category.Checked)
        FileGet(1, FOptions.Standards_Impact.Checked)
        FileGet(1, FOptions.Standards_Tag.Checked)
        FileGet(1, FOptions.Standards_Evidence.Checked)
        FileGet(1, FOptions.Standards_Source.Checked)
        FileGet(1, FOptions.Standards_PageNumber.Checked)
        FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
        CString = Space(SLCount)
        FileGet(1, CString)
        ' The saved style name is matched against StyleList, so styles must already be loaded, as
        ' Main does before calling LoadPrefs. With no match the selection stays as it was and
        ' ActivateStyle is not called.
        For SLCount = 0 To FOptions.StyleList.Items.Count - 1
            If FOptions.StyleList.Items.Item(SLCount) = CString Then
                FOptions.StyleList.SelectedIndex = SLCount
                FOptions.ActivateStyle()
                Exit For
            End If
        Next
        Dim BG_Red As Byte
        Dim BG_Green As Byte
        Dim BG_Blue As Byte
        FileGet(1, BG_Red)
        FileGet(1, BG_Green)
        FileGet(1, BG_Blue)
        ' Alpha is fixed at 255, so stored colours are always opaque.
        FOptions.BG_Color1.BackColor = Color.FromArgb(255, BG_Red, BG_Green, BG_Blue)
        FileGet(1, BG_Red)
        FileGet(1, BG_Green)
        FileGet(1, BG_Blue)
        FOptions.BG_Color2.BackColor = Color.FromArgb(255, BG_Red, BG_Green, BG_Blue)

        If FSiPrefVersion >= 0.2 Then 'read 1.0 preference data
            FileGet(1, FOptions.Autosave.Checked)           '*keeping this in for now in case I put it back in later
            FileGet(1, FOptions.WarnVersion.Checked)        '*keeping this in for now in case I put it back in later
            FileGet(1, FOptions.Evidence_AutoExpand.Checked)
            ' Applies the option at once: opens the editor's extras panel when it reads True and the
            ' panel is closed, so reading the preferences again (Options Cancel) leaves it open.
            If FOptions.Evidence_AutoExpand.Checked And Not FForm1.Expanded Then FForm1.ToggleExpand()
            FileGet(1, FOptions.Standards_Summary.Checked)
        Else
            FOptions.Autosave.Checked = True
            FOptions.WarnVersion.Checked = True
            FOptions.Evidence_AutoExpand.Checked = False
            FOptions.Standards_Summary.Checked = False
        End If
        If FSiPrefVersion >= 0.4 Then 'read 2.0 preference data (DOES NOT INCLUDE 0.3 REVISION, WHICH IS NEWS FILLER)
            FileGet(1, FOptions.TopYear.Value)
            ' TopYear is the last year of a 100-year window for two-digit years, so a top year of
            ' 2029 gives a base of 1930.
            FOptions.BaseYear.Text = Trim$(Str(FOptions.TopYear.Value - 99))
            FileGet(1, FOptions.DateOrder.SelectedIndex)
            ' Keeps the last three letters of the chosen order plus a space. An item ending in
            ' "MDY" gives "MDY ", the same form as the default.
            DateParsePref = Right$(FOptions.DateOrder.SelectedItem, 3) + " "
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.DefaultDateFmt.Text = CString
        Else
            FOptions.TopYear.Value = "2029"
            FOptions.BaseYear.Text = "1930"
            FOptions.DateOrder.SelectedIndex = 0
            DateParsePref = "MDY "
            FOptions.DefaultDateFmt.Text = "MMMM d, yyyy"
        End If
        ' The style was activated above, before its fallback date format was read.
        If Style_MunchDates <> "1" Then DateStyle = FOptions.DefaultDateFmt.Text
        If FSiPrefVersion >= 0.6 Then 'read 2.2999 preference data
            FileGet(1, FOptions.UseTheme.Checked)
            If FOptions.UseTheme.Checked = False Then FOptions.ThemeName.Enabled = False
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.ThemeName.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.Personal_Name.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.Personal_Region.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.Personal_Club.Text = CString
            FileGet(1, FOptions.UseCtrlIns.Checked)
        Else
            FOptions.UseTheme.Checked = True
            FOptions.ThemeName.Text = FOptions.ThemeName.Items(0)
            FOptions.UseCtrlIns.Checked = False
        End If
        ' Thresholds sit just below the release number because the version is a Single compared
        ' with a Double literal. A stored 0.7 widens to about 0.69999999 and would fail ">= 0.7",
        ' while ">= 0.699999" passes. The other just-below thresholds (0.899999, 0.94999, 1.0999,
        ' 1.2999, 1.4999) follow the same rule.
        If FSiPrefVersion >= 0.699999 Then 'read 2.2999 preference data
            FileGet(1, FOptions.UseInfoBox.Checked)
        Else
            FOptions.UseInfoBox.Checked = False
        End If
        If FSiPrefVersion >= 0.899999 Then 'read 2.4999 preference data
            FileGet(1, FOptions.NetSync.Checked)
            If FOptions.NetSync.Checked Then
                FOptions.NetSyncPanel.Enabled = True
                FForm3.toolStripSeparator12.Visible = True
                FForm3.toolStrip_Sync.Visible = True
                FForm3.syncronizeToolStripMenuItem.Enabled = True
            End If
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.Netsync_Host.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.NetSync_Username.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.NetSync_Password.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.NetSync_Folder.Text = CString
            FileGet(1, FOptions.ToC_Dynamic.Checked)
            FileGet(1, FOptions.ToC_PageNums.Checked)
        Else
            FOptions.ToC_Dynamic.Checked = True
            FOptions.ToC_PageNums.Checked = True
        End If
        If FSiPrefVersion >= 0.94999 Then 'read 2.5 preference data
            FileGet(1, FOptions.StripCommas.Checked)
        Else
            FOptions.StripCommas.Checked = True
        End If
        If FSiPrefVersion >= 1 Then
            FileGet(1, FOptions.EcoView.Checked)
        Else
            FOptions.EcoView.Checked = True 'If it exists and it's an upgrade, set it ON like it was before - else, default to ON
        End If
        If FSiPrefVersion >= 1.0999 Then
            FileGet(1, FOptions.IncludeAccess.Checked)
            FileGet(1, FOptions.TitleRetrieve.Checked)
            FileGet(1, FOptions.Updates.Checked)
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FOptions.UpdateCheckFrequency.Text = CString
            FileGet(1, FOptions.AutoUpdate.Checked)
            ' Stored as an OLE Automation date, matching Now.ToOADate used for the default.
            FileGet(1, Module1.LastUpdated)
        Else
            FOptions.IncludeAccess.Checked = True
            FOptions.TitleRetrieve.Checked = False
            FOptions.Updates.Checked = True
            FOptions.UpdateCheckFrequency.Text = "Always"
            FOptions.AutoUpdate.Checked = False
            Module1.LastUpdated = Now.ToOADate()
        End If
        If FSiPrefVersion >= 1.2999 Then
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FEmail.EmailAddress.Text = CString
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FEmail.EmailPassword.Text = FOptions.MicroDecr(CString)
            FileGet(1, SLCount)     '*keeping this in for now in case I put it back in later
            CString = Space(SLCount)
            FileGet(1, CString) : FEmail.EmailSMTP.Text = CString
        Else
            FEmail.EmailAddress.Text = ""
            FEmail.EmailPassword.Text = ""
            FEmail.EmailSMTP.Text = ""
        End If
        If FSiPrefVersion >= 1.4999 Then
            FileGet(1, FOptions.DoubleSpace.Checked)
            FileGet(1, FOptions.ImpactVisible.Checked)
        Else
            FOptions.DoubleSpace.Checked = True
            FOptions.ImpactVisible.Checked = False
        End If
        ' Runs after every theme field has been read, since those fields decide what it applies.
        FOptions.ActivateTheme()
        If FOptions.UseCtrlIns.Checked = True Then
            FForm3.copyToolStripMenuItem.ShortcutKeys = Keys.Control Or Keys.Insert
            FForm3.pasteToolStripMenuItem.ShortcutKeys = Keys.Shift Or Keys.Insert
        Else
            ' Control and C share no bits, so Xor gives the same value as Or here: Ctrl+C, and
            ' Ctrl+V on the next line.
            FForm3.copyToolStripMenuItem.ShortcutKeys = Keys.Control Xor Keys.C
            FForm3.pasteToolStripMenuItem.ShortcutKeys = Keys.Control Xor Keys.V
        End If
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Least awkward way to handle 4-byte integer conversion in VB6
    ''' </summary>
    ''' <param name="Value">Integer to convert</param>
    ''' <returns>MKI string equivalency for conversion</returns>
    ''' <remarks>This kills me.</remarks>
    ''' <history>
    ''' 3/11/06 - Coded
    ''' </history>
    Public Function MKI(ByVal Value As Int32) As String
        ' Packs an Int32 into four characters, low byte first, so 258 gives Chr(2), Chr(1),
        ' Chr(0), Chr(0).
        Return Chr((Value And 255) / 1) & Chr((Value And 65280) / 256) & _
                                               Chr((Value And 16711680) / 65536) & Chr((Value And -16777216) / 16777216)
    End Function

    ''' <summary>
    ''' Reverse of MKI: the first four characters are read low byte first, so Chr(2) &amp; Chr(1)
    ''' &amp; Chr(0) &amp; Chr(0) gives 258. The input needs at least four characters.
    ''' </summary>
    Public Function CVI(ByVal Value As String) As Int32
        Return Asc(Mid$(Value, 1, 1)) * 1 Or _
                                              Asc(Mid$(Value, 2, 1)) * 256 Or _
                                              Asc(Mid$(Value, 3, 1)) * 65536 Or _
                                              Asc(Mid$(Value, 4, 1)) * 16777216
    End Function

    ''' <summary>
    ''' Deletes an item and shifts everything down
    ''' </summary>
    ''' <param name="IndexID">Index # of item to delete</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 1/9/2007 - Pulled out of Form3
    ''' </history>
    Public Sub EvRowDelete(ByVal IndexID As Int32, Optional ByVal DoNotDoEco As Boolean = False)
        ' Expects 0 <= IndexID < Evidence.Rows.Count, and negative values are ignored. Later rows
        ' move up one place and then the last row is removed. For 5 rows and IndexID 2, ShiftDown
        ' runs for 2 and 3, then row 4 is deleted.
        Dim i As Int32

        If IndexID < 0 Then Exit Sub

        i = IndexID
        If IndexID < Evidence.Rows.Count - 1 Then
            Do : FForm3.ShiftDown(i) : i = i + 1 : Loop Until i >= Evidence.Rows.Count - 1
        End If
        Evidence.Rows.Item(i).Delete()
        ' AcceptChanges makes the deleted row actually leave Rows, so Rows.Count drops by one.
        Evidence.AcceptChanges()

        ' Set DoNotDoEco to leave the list view untouched.
        If Not DoNotDoEco Then RemoveFromEcoView(IndexID)

    End Sub

    Public Sub RemoveFromEcoView(ByVal IndexID As Int32)
        If FOptions.EcoView.Checked Then
            Dim x As Int32 = IndexID
            FForm3.listView1.Items.Item(IndexID).Remove()

            ' Rows from the removed index on are re-striped so colours still alternate, with even
            ' indexes taking BG_Color1 and odd ones BG_Color2. This only happens in EcoView.
            For x = IndexID To FForm3.listView1.Items.Count - 1
                If x Mod 2 = 0 Then
                    FForm3.listView1.Items.Item(x).BackColor = FOptions.BG_Color1.BackColor
                Else
                    FForm3.listView1.Items.Item(x).BackColor = FOptions.BG_Color2.BackColor
                End If
            Next
        End If
    End Sub

    Public Function InStrCount(ByVal StringIn As String, ByVal FindString As String) As Integer
        Dim cnt As Integer = 0
        Dim n As Integer = 1

        ' The search restarts one character after each match start, so overlapping matches count:
        ' "aaa" with "aa" gives 2.
        While InStr(n, StringIn, FindString) : cnt += 1 : n = InStr(n, StringIn, FindString) + 1 : End While
        Return cnt
    End Function

    ''' <summary>
    ''' Saves the current sources, authors and evidence into the next undo slot. When all 17 slots
    ''' are used, the oldest is discarded and the rest move down one.
    ''' </summary>
    Public Sub AddUndoPoint()
        Dim h As Int32
        Dim i As Int32
        Dim j As Int32

        If UndoItemOn = UBound(UndoSourcesSize) Then 'meaning the undo list is full
            'now we must shift everything down
            For j = 0 To UBound(UndoSourcesSize) - 1
                For h = 0 To UBound(UndoSources, 2)
                    For i = 0 To UBound(UndoSources, 3)
                        UndoSources(j, h, i) = UndoSources(j + 1, h, i)
                    Next
                Next
                For h = 0 To UBound(UndoAuthors, 2)
                    For i = 0 To UBound(UndoAuthors, 3)
                        UndoAuthors(j, h, i) = UndoAuthors(j + 1, h, i)
                    Next
                Next
                For h = 0 To UBound(UndoEvidence, 2)
                    For i = 0 To UBound(UndoEvidence, 3)
                        UndoEvidence(j, h, i) = UndoEvidence(j + 1, h, i)
                    Next
                Next
                UndoSourcesSize(j) = UndoSourcesSize(j + 1)
                UndoAuthorsSize(j) = UndoAuthorsSize(j + 1)
                UndoEvidenceSize(j) = UndoEvidenceSize(j + 1)
            Next
            UndoItemOn = UndoItemOn - 1
        End If

        ' ReDim Preserve may only change the last dimension, which is the item count here. The
        ' buffers grow to fit the largest state seen and never shrink.
        If UBound(UndoSources, 3) < UBound(Sources, 2) Then ReDim Preserve UndoSources(16, UBound(Sources, 1), UBound(Sources, 2))
        If UBound(UndoAuthors, 3) < UBound(Authors, 2) Then ReDim Preserve UndoAuthors(16, UBound(Authors, 1), UBound(Authors, 2))
        If UBound(UndoEvidence, 3) < Evidence.Rows.Count - 1 Then ReDim Preserve UndoEvidence(16, UBound(EvidenceBackCode), Evidence.Rows.Count - 1)
        UndoItemOn = UndoItemOn + 1
        ' Any slots above the new one become unreachable, so a new edit drops the redo history.
        MaxUndoItems = UndoItemOn + 1
        ' Sources and authors store their upper bound, while evidence stores its row count.
        ' LoadFromUndoBuffer reads them back the same way.
        UndoSourcesSize(UndoItemOn) = UBound(Sources, 2)
        UndoAuthorsSize(UndoItemOn) = UBound(Authors, 2)
        UndoEvidenceSize(UndoItemOn) = Evidence.Rows.Count

        For j = 0 To UBound(Sources, 1)
            For h = 0 To UBound(Sources, 2)
                UndoSources(UndoItemOn, j, h) = Sources(j, h)
            Next
        Next
        For j = 0 To UBound(Authors, 1)
            For h = 0 To UBound(Authors, 2)
                UndoAuthors(UndoItemOn, j, h) = Authors(j, h)
            Next
        Next
        ' Only the first eight columns of each evidence row (0 to UBound(EvidenceBackCode)) are
        ' saved, so rows need at least that many.
        For j = 0 To UBound(EvidenceBackCode)
            For h = 0 To Evidence.Rows.Count - 1
                UndoEvidence(UndoItemOn, j, h) = Evidence.Rows.Item(h).Item(j)
            Next
        Next

        FForm3.undoToolStripMenuItem.Enabled = True
        FForm3.redoToolStripMenuItem.Enabled = False
    End Sub

    Public Sub ClearUndoStack()
        ReDim UndoSources(16, UBound(Sources, 1), UBound(Sources, 2))
        ReDim UndoAuthors(16, UBound(Authors, 1), UBound(Authors, 2))
        ReDim UndoEvidence(16, UBound(EvidenceBackCode), 0)
        ReDim UndoSourcesSize(16)
        ReDim UndoAuthorsSize(16)
        ReDim UndoEvidenceSize(16)
        UndoItemOn = -1
        MaxUndoItems = 0
        FForm3.undoToolStripMenuItem.Enabled = False
        FForm3.redoToolStripMenuItem.Enabled = False
    End Sub

    Public Sub DoUndo()
        If UndoItemOn = -1 Then Exit Sub 'there's no undo item

        ' At the top of the stack the current state has not been saved yet. It is saved now so
        ' redo can return to it, and UndoItemOn then steps back to the point to restore. Example:
        ' with slots 0 and 1 saved (On 1, Max 2), the current state goes to slot 2, slot 1 is
        ' loaded and On ends at 0.
        If UndoItemOn = MaxUndoItems - 1 Then 'we have backed up and undone before; keep that in case we need to redo
            AddUndoPoint()
            UndoItemOn = UndoItemOn - 1
        End If

        LoadFromUndoBuffer()

        ' After an undo, UndoItemOn always sits one below the snapshot just loaded, which is what
        ' DoRedo's +2 relies on.
        UndoItemOn = UndoItemOn - 1 'back up a spot
        FForm3.redoToolStripMenuItem.Enabled = True

        'and if we're down to our last undo point...
        If UndoItemOn = -1 Then FForm3.undoToolStripMenuItem.Enabled = False

    End Sub

    Public Sub DoRedo()
        ' Redo needs a saved slot two above UndoItemOn. Continuing the undo example with On 0 and
        ' Max 3, slot 2 is loaded and On ends at 1, after which redo is disabled.
        If UndoItemOn >= MaxUndoItems - 2 Then Exit Sub 'we are already at our last undo point

        UndoItemOn = UndoItemOn + 2 'go up two spots - we'll drop down one spot when LoadFromUndoBuffer calls the Add Undo thing at the front of the sub

        LoadFromUndoBuffer()

        UndoItemOn = UndoItemOn - 1 'back up one spot
        FForm3.undoToolStripMenuItem.Enabled = True

        'and if we're down to our last undo point...
        If UndoItemOn >= MaxUndoItems - 2 Then FForm3.redoToolStripMenuItem.Enabled = False

    End Sub

    ''' <summary>
    ''' Replaces sources, authors and evidence with snapshot UndoItemOn, then rebuilds the combo
    ''' box, author list and list view from them.
    ''' </summary>
    Public Sub LoadFromUndoBuffer()
        FForm3.CloseCellBox()
        Dim Source_Count As Int32
        Dim Evi_Count As Int32
        Dim Author_Count As Int32
        Dim Count_i As Int32
        Dim Count_j As Int32

        ' ReDim without Preserve empties both arrays before they are refilled from the snapshot.
        ReDim Sources(UBound(Sources, 1), UndoSourcesSize(UndoItemOn))
        ReDim Authors(UBound(Authors, 1), UndoAuthorsSize(UndoItemOn))
        Evidence.Rows.Clear()
        FForm1.ComboBox1.Items.Clear()
        If FOptions.EcoView.Checked = False Then
            ' Outside EcoView these two fixed entries come first, so source entries start at item
            ' 2.
            FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
            FForm1.ComboBox1.Items.Add("--- Section Header ---")
        End If
        For Source_Count = 0 To UBound(Sources, 2)
            For Count_i = 0 To UBound(Sources, 1)
                Sources(Count_i, Source_Count) = UndoSources(UndoItemOn, Count_i, Source_Count)
            Next
            ' Only sources with field 2 or 3 set get a combo entry, but empty slots keep their
            ' place in the array.
            If Sources(2, Source_Count) <> "" Or Sources(3, Source_Count) <> "" Then
                If Sources(3, Source_Count) = "1" Then 'independents' = pull from citation database
                    If Sources(8, Source_Count) <> "" Then
                        ' The array slot number is kept at the end of the item text, after 128
                        ' spaces. Trim$ removes the leading space Str puts before positive
                        ' numbers.
                        FForm1.ComboBox1.Items.Add(Sources(8, Source_Count) + Space(128) + Trim$(Str(Source_Count)))
                    Else : FForm1.ComboBox1.Items.Add("(no source)" + Space(128) + Trim$(Str(Source_Count)))
                    End If
                Else
                    FForm1.ComboBox1.Items.Add(FForm2.CreateSourceName(Source_Count))
                End If
            End If
        Next
        FForm2.CheckedListBox1.Items.Clear()
        For Author_Count = 0 To UBound(Authors, 2)
            For Count_i = 0 To UBound(Authors, 1)
                Authors(Count_i, Author_Count) = UndoAuthors(UndoItemOn, Count_i, Author_Count)
            Next
            ' "^" is removed from the displayed name only; the stored author keeps it. Here Str's
            ' leading space is kept.
            If Authors(1, Author_Count) <> "" Then FForm2.CheckedListBox1.Items.Add(Replace(Authors(1, Author_Count), "^", "") + Space(64) + Str(Author_Count))
        Next
        For Evi_Count = 0 To UndoEvidenceSize(UndoItemOn) - 1
            For Count_j = 0 To UBound(UndoEvidence, 2)
                ' EvidenceBackCode is reused as the buffer for each row.
                EvidenceBackCode(Count_j) = UndoEvidence(UndoItemOn, Count_j, Evi_Count)
            Next
            Evidence.Rows.Add(EvidenceBackCode)
            FForm3.EliminateNulls(Evidence.Rows.Count - 1)
        Next
        If FOptions.EcoView.Checked = True Then
            FForm3.listView1.Items.Clear()
            FForm3.UpdateEvidenceView(0, Evidence.Rows.Count - 1)
        End If
        Evidence.AcceptChanges()
        ' A restored state counts as unsaved.
        FileModified = True
    End Sub

    ''' <summary>
    ''' Converts numbers to their letter counterpart (ie 1=A, 2=B)
    ''' </summary>
    ''' <param name="Number">The ordinal number (of a letter)</param>
    ''' <returns>The letter equivalent of the ordinal number</returns>
    Public Function Letter(ByVal Number As Int32) As String
        ' Wraps past Z, so 27 gives "A" and 28 gives "B". Values of 0 or less are not wrapped.
        Do While Number > 26
            Number = Number - 26
        Loop
        Return Chr(64 + Number)
    End Function

    Public Function GetRegularDate(ByVal StringIn As String) As String
        ' Splits text of the form "X, accessed Y" at its first ", accessed " and returns X. Text
        ' without an access part comes back whole.
        If InStr(StringIn, ", accessed ") Then
            Return Mid(StringIn, 1, InStr(StringIn, ", accessed ") - 1)
        Else
            Return StringIn
        End If
    End Function

    Public Function GetAccessDate(ByVal StringIn As String) As String
        If InStr(StringIn, ", accessed ") Then
            ' ", accessed " is 11 characters, so +11 starts right after it. Text without it gives
            ' "".
            Return Mid(StringIn, InStr(StringIn, ", accessed ") + 11)
        Else
            Return ""
        End If
    End Function

    Public Function StrToByte(ByVal StringIn As String) As Byte()
        ' UTF-8 uses more than one byte for characters above 127, so the array can be longer than
        ' the string.
        Dim FSUTF As New UTF8Encoding
        Return FSUTF.GetBytes(StringIn)
    End Function

    'I hate this, but oh well...
    'used for crypting/decrypting password information
    Public Function StrToHex(ByVal StringIn As String) As String
        Dim i As Int32
        Dim d As String = ""
        Dim s As String = ""
        For i = 1 To Len(StringIn)
            ' Each character becomes two hex digits, padded with a leading zero, so "AB" gives
            ' "4142" and Chr(10) gives "0A".
            d = Hex(Asc(Mid(StringIn, i, 1)))
            If Len(d) = 1 Then d = "0" + d
            s = s + d
        Next
        Return s
    End Function

    Public Function HexToStr(ByVal StringIn As String) As String
        Dim i As Int32
        Dim d As String = ""
        Dim s As String = ""
        ' Reads two digits at a time, the reverse of StrToHex, so "4142" gives "AB".
        For i = 1 To Len(StringIn) Step 2
            d = Chr(Val("&H" & Mid(StringIn, i, 2)))
            s = s + d
        Next
        Return s
    End Function

    Public Sub MsgBoxHex(ByVal StringIn As String)
        Dim i As Int32
        Dim s As String = ""
        For i = 1 To Len(StringIn)
            ' Shows each character's code followed by the character, with Str's leading space
            ' separating them, so "AB" shows " 65A 66B".
            s = s + Str(Asc(Mid(StringIn, i, 1))) + Mid(StringIn, i, 1)
        Next
        MsgBox(s)
    End Sub

    ''' <summary>
    ''' Mono's ShowDialog disables the other open forms and enables them again only when the dialog
    ''' closes, while the program's dialogs end by hiding. When one hides, the forms it disabled are
    ''' enabled again, as Windows does at the end of every modal dialog.
    ''' </summary>
    Private Sub EnableFormsAfterHiddenDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim DisabledBy As Reflection.FieldInfo = GetType(Form).GetField("disabled_by_showdialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If sender.Visible Or DisabledBy Is Nothing Then Exit Sub
        Dim Disabled As ArrayList = DisabledBy.GetValue(sender)
        For Each Other As Form In Disabled
            Other.Enabled = True
        Next
        Disabled.Clear()
    End Sub

    ''' <summary>
    ''' Directory.GetFiles for a "*.ext" pattern, matching the extension in any letter case, as
    ''' Windows does; Mono's GetFiles matches it case-sensitively.
    ''' </summary>
    Public Function GetFilesAnyCase(ByVal dir As String, ByVal pattern As String) As String()
        Return Array.FindAll(IO.Directory.GetFiles(dir), Function(f) f.EndsWith(Mid(pattern, 2), StringComparison.OrdinalIgnoreCase))
    End Function

End Module
