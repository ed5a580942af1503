' Loads a brief into the form's shared state, first giving the user a chance to save unsaved
' changes. The extension of the chosen path picks the reader: .xbrief/.xbr and .obf files go to
' their own loaders, and any other file is parsed here as a binary file on file number 1. That
' binary format holds a three-character signature, a version, a modification date, and then
' length-prefixed strings in counted sections: sources, authors, impacts, evidence rows and, from
' version 1.29, images. Every length and count passes through CheckedLength, so a damaged file
' ends in one error message rather than a huge allocation.
Imports System.IO
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Public Sub LoadFile(Optional ByVal ShowFile As Boolean = True)
        ' Load file
        Dim D As Integer
        Dim DumNum, TextBlocks As Integer
        Dim dumstr As String
        If FOptions.EcoView.Checked Then
            listView1.Select()
        End If
        If FileModified Then
            If FOptions.Autosave.Checked Then
                ' Autosave takes the save branch without asking.
                D = MsgBoxResult.Yes
            Else
                ' No falls through and the changes are discarded.
                D = MsgBox("File modified. Do you want to save your changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Unsaved data")
            End If
            If D = MsgBoxResult.Yes Then 'save
                If FileBeenSaved Then
                    SaveFile()
                Else
                    ' D is reused to hold the dialog result, since the message box answer is no
                    ' longer needed.
                    D = SaveFileDialog1.ShowDialog
                    SaveFileDialog1.InitialDirectory = ""
                    ' Cancelling the save dialog aborts the whole load, so the current brief stays
                    ' open.
                    If D = Windows.Forms.DialogResult.OK Then SaveFile() Else Exit Sub
                End If

            ElseIf D = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        ' The tests compare upper-cased text, so ".Xbr" or ".XBRIEF" match as well as lower case.
        If (InStr(UCase(OpenFileDialog1.FileName), ".XBR")) And (UCase(Microsoft.VisualBasic.Right(OpenFileDialog1.FileName, 7)) = ".XBRIEF" Or UCase(Microsoft.VisualBasic.Right(OpenFileDialog1.FileName, 4)) = ".XBR") Then
            SaveFileDialog1.FileName = OpenFileDialog1.FileName
            BriefName = Dir(SaveFileDialog1.FileName)
            ' The name is cut before the last ".XBR" found regardless of case, e.g. "Case.xbrief"
            ' has ".XBR" at position 5, leaving Left(...,4) = "Case".
            BriefName = Microsoft.VisualBasic.Left(BriefName, InStrRev(UCase(BriefName), ".XBR") - 1)

            Try
                Load_xBrief(ShowFile)
            Catch ex As EndOfStreamException
                ' An empty file, or one that ends before its closing tags, is not a brief either.
                MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Error")
                ' Closing number 1 after the error leaves it free for a later FileOpen(1, ...).
                FileClose(1)
            End Try
            Exit Sub
        ElseIf UCase(Microsoft.VisualBasic.Right(OpenFileDialog1.FileName, 4)) = ".OBF" Then
            SaveFileDialog1.FileName = OpenFileDialog1.FileName
            BriefName = Dir(SaveFileDialog1.FileName)
            ' Drops the four-character ".obf" suffix, e.g. "Round1.obf" becomes "Round1".
            BriefName = Microsoft.VisualBasic.Left(BriefName, Len(BriefName) - 4)
            Try
                Load_OpenBrief(ShowFile)
            Catch ex As EndOfStreamException
                MsgBox("The file you selected is not a valid Open Brief file, or is corrupted.", MsgBoxStyle.Exclamation, "Error")
                FileClose(1)
            End Try
            Exit Sub
        End If
        ' FileOpen fails if number 1 is already open, so it is closed first.
        FileClose(1)
        Try
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Binary)
        Catch e As Exception
            ' An unreadable path is reported and the current brief is left loaded.
            MsgBox("Unable to load file " & OpenFileDialog1.FileName & ": " & e.Message, MsgBoxStyle.Critical, "Milavio")
            Exit Sub
        End Try
        SaveFileDialog1.FileName = OpenFileDialog1.FileName
        BriefName = Dir(SaveFileDialog1.FileName)
        ' Drops the last four characters, e.g. "Debate.brf" becomes "Debate".
        BriefName = Microsoft.VisualBasic.Left(BriefName, Len(BriefName) - 4)
        ' FileGet reads as many bytes as the string already holds, so three spaces size the read
        ' to the three-byte signature.
        dumstr = "   "
        FileGet(1, dumstr)
        ' A wrong signature is rejected before any brief section is read.
        If dumstr <> "FSB" Then
            MsgBox("The file you selected is not a valid Milavio brief, or is corrupted.", MsgBoxStyle.Exclamation, "Error")
            FileClose(1)
            Exit Sub
        End If
        Try
            FileGet(1, FileVersion)
            ' The older-version warning depends on the WarnVersion option; the newer-version
            ' warning is always shown, and loading continues in both cases.
            If FileVersion < FSVersion And FOptions.WarnVersion.Checked Then MsgBox("The file you selected was saved using an older version of Milavio (" & Format(FileVersion, "0.0#") & "). If you change it, you may not be able to open it with the original version. (The file will continue to load.)", MsgBoxStyle.Information, "Alert")
            If FileVersion > FSVersion Then MsgBox("The file you selected was saved using a newer version of Milavio (" & Format(FileVersion, "0.0#") & "). You may not be able to correctly read it with this version; to avoid any problems, upgrade your version of Milavio. (Milavio will try to continue loading the file.)", MsgBoxStyle.Information, "Alert")
            FileGet(1, FileModDate)
            FileGet(1, DumNum)
            ' Each string is stored as an Integer length followed by that many characters; the
            ' length is checked against the bytes left before Space builds the buffer.
            dumstr = Space(CheckedLength(DumNum))
            FileGet(1, dumstr)
            XDF = dumstr
            ' An empty XDF is replaced with MKI(1) so it is not left empty.
            If Len(XDF) = 0 Then XDF = MKI(1)
            ' Files before version 0.6 lack the four metadata strings, so the author, club and
            ' region come from the user's personal options and the information is blank.
            If FileVersion >= 0.6 Then
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                FileAuthor = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                FileClub = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                FileRegion = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                FileInformation = dumstr
            Else
                FileAuthor = FOptions.Personal_Name.Text
                FileClub = FOptions.Personal_Club.Text
                FileRegion = FOptions.Personal_Region.Text
                FileInformation = ""
            End If
            FileGet(1, TextBlocks)
            ' Counts are checked like lengths, which bounds the ReDim sizes below by the bytes
            ' remaining.
            TextBlocks = CheckedLength(TextBlocks)

            With FForm1.ComboBox1
                .Items.Clear()
                ' Outside EcoView the list starts with two fixed entries before the sources.
                If Not FOptions.EcoView.Checked Then
                    .Items.Add("--- Raw Text Block ---")
                    .Items.Add("--- Section Header ---")
                End If
            End With
            ' Records are stored from index 1 up; index 0 of the second dimension is not filled by
            ' this loop.
            ReDim Sources(9, TextBlocks)
            For D = 1 To TextBlocks
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(0, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(1, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(2, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(3, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(4, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(5, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(6, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(7, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(8, D) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                Sources(9, D) = dumstr
                ' A source with both fields 2 and 3 empty is kept in Sources but not listed;
                ' CreateSourceName gets the record index D.
                If Not (Sources(2, D) = "" And Sources(3, D) = "") Then
                    FForm1.ComboBox1.Items.Add(FForm2.CreateSourceName(D))
                End If
            Next D
            AddNoSource()
            FileGet(1, TextBlocks)
            TextBlocks = CheckedLength(TextBlocks)
            With FForm2.CheckedListBox1
                .Items.Clear()
                ' Authors fields run 1 to 3; row 0 and record 0 are not filled here.
                ReDim Authors(3, TextBlocks)
                For D = 1 To TextBlocks
                    FileGet(1, DumNum)
                    dumstr = Space(CheckedLength(DumNum))
                    FileGet(1, dumstr)
                    Authors(1, D) = dumstr
                    FileGet(1, DumNum)
                    dumstr = Space(CheckedLength(DumNum))
                    FileGet(1, dumstr)
                    Authors(2, D) = dumstr
                    FileGet(1, DumNum)
                    dumstr = Space(CheckedLength(DumNum))
                    FileGet(1, dumstr)
                    Authors(3, D) = dumstr
                    If Authors(1, D) <> "" Then
                        ' The caret is removed for display, then 64 spaces and Str(D) follow; Str
                        ' puts a leading space before positive numbers, so D = 3 gives the name,
                        ' 64 spaces and " 3", and the item text ends in its record index.
                        .Items.Add(Replace(Authors(1, D), "^", "") + Space(64) + Str(D))
                    End If
                Next D
            End With
            FileGet(1, TextBlocks)
            TextBlocks = CheckedLength(TextBlocks)
            FForm1.ComboBox2.Items.Clear()
            ' "(new impact)" takes index 0, so the stored impacts follow from index 1.
            FForm1.ComboBox2.Items.Add("(new impact)")

            For D = 1 To TextBlocks
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                FForm1.ComboBox2.Items.Add(dumstr)
            Next D
            FileGet(1, TextBlocks)
            TextBlocks = CheckedLength(TextBlocks)

            Evidence.Rows.Clear()

            ' Each evidence record is seven strings, plus an eighth from version 0.2 on; older
            ' files get an empty eighth field.
            For D = 1 To TextBlocks
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(0) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(1) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(2) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(3) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(4) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(5) = dumstr
                FileGet(1, DumNum)
                dumstr = Space(CheckedLength(DumNum))
                FileGet(1, dumstr)
                EvidenceBackCode(6) = dumstr
                If FileVersion >= 0.2 Then
                    FileGet(1, DumNum)
                    dumstr = Space(CheckedLength(DumNum))
                    FileGet(1, dumstr)
                    EvidenceBackCode(7) = dumstr
                Else
                    EvidenceBackCode(7) = ""
                End If

                ' Records with an empty field 2 are read but not added; EliminateNulls receives
                ' the index of the row just added.
                If EvidenceBackCode(2) <> "" Then
                    Evidence.Rows.Add(EvidenceBackCode)
                    EliminateNulls(Evidence.Rows.Count - 1)
                End If
            Next D

            ' The image section is read only from version 1.29 and only while bytes remain;
            ' otherwise both arrays are reset to a single empty slot, so images from the previous
            ' brief do not remain.
            If (FileVersion >= 1.29) And (Not EOF(1)) Then
                FileGet(1, TextBlocks)
                TextBlocks = CheckedLength(TextBlocks)
                ReDim Images(TextBlocks)
                ReDim ImagesWMF(TextBlocks)
                For D = 1 To TextBlocks
                    FileGet(1, DumNum)
                    dumstr = Space(CheckedLength(DumNum))
                    FileGet(1, dumstr)
                    Images(D) = dumstr
                    If Images(D) <> "" Then
                        ' Mono's RichTextBox gives no picture RTF for a pasted bitmap, so the
                        ' fragment is built from the image's bytes.
                        ImagesWMF(D) = FForm1.PictureFragment(dumstr)
                    Else
                        ImagesWMF(D) = ""
                    End If
                Next
            Else
                ReDim Images(0)
                ReDim ImagesWMF(0)
            End If
        Catch ex As Exception When TypeOf ex Is InvalidDataException OrElse TypeOf ex Is EndOfStreamException
            MsgBox("The file you selected is not a valid Milavio brief, or is corrupted.", MsgBoxStyle.Exclamation, "Error")
            FileClose(1)
            Exit Sub
        End Try

        FileClose(1)
        ' The flags change only after every section has been read; with FileBeenSaved set, a later
        ' save goes straight to SaveFile without the dialog.
        FileModified = False
        FileBeenSaved = True
        Me.Text = BriefName & " - Milavio"
        ClearUndoStack()
        If FOptions.EcoView.Checked And ShowFile Then
            listView1.Items.Clear()
            ' The view is rebuilt for rows 0 to Count - 1; when ShowFile is False the list view is
            ' left unchanged.
            UpdateEvidenceView(0, Evidence.Rows.Count - 1)
        End If
    End Sub
    Private Function CheckedLength(ByVal Length As Integer) As Integer
        ' In binary mode Loc gives the position of the last byte read, so LOF(1) - Loc(1) is the
        ' bytes left; with a 100-byte file and 60 read, a length of 50 throws while 40 passes, and
        ' 0 passes as an empty string.
        If Length < 0 OrElse Length > LOF(1) - Loc(1) Then
            Throw New InvalidDataException()
        End If
        Return Length
    End Function
End Class
