' Turns brief text into export text with embedded control codes and writes the brief to disk.
' Export_InsertImages swaps image tags for escape-prefixed hex data, ConvertCarets toggles
' underline codes, and ConvertBreaks and CleanBreaks reshape line breaks only when their style
' flags are "1". SaveFile hands some extensions to other savers and otherwise writes a fixed
' sequence of length-prefixed fields that any reader must consume in the same order.
' CaretUnderlineOn is form state, so underline state carries across ConvertCarets calls.
Option Strict Off
Option Explicit On

Partial Public Class Form3
	Inherits System.Windows.Forms.Form

    Public Function Export_InsertImages(ByVal StringIn As String) As String
        Dim D As Integer
        Dim E As Integer

        ' Returns the input untouched when it has no image tag.
        If InStr(StringIn, "<img") = 0 Then Export_InsertImages = StringIn : Exit Function
        D = 1
        Do While D <= Len(StringIn)
            D = InStr(D, StringIn, "<img")
            If D = 0 Then Exit Do
            Dim StringOld As String
            StringOld = Mid(StringIn, D, InStr(D, StringIn, ">") - D + 1)
            ' The digits after "<img" pick the image, e.g. "<img3>" gives Val("3>") = 3, so
            ' Images(3) is inserted.
            E = Val(Mid(StringOld, 5))
            Dim StrHex As String
            StrHex = StrToHex(Images(E))
            ' The tag is replaced by ESC, "IG", the hex length from MKI, and the hex data; the
            ' search resumes one character past the start of this replacement.
            StringIn = Mid(StringIn, 1, D - 1) & Chr(27) & "IG" & MKI(Len(StrHex)) & StrHex & Mid(StringIn, D + Len(StringOld))
            D = D + 1
        Loop
        Export_InsertImages = StringIn
    End Function

    Public Function ConvertBreaks(ByVal StringIn As String) As String
        Dim D As Integer
        If Style_ConvertBreaks = "1" Then
            ' Replace is repeated because one pass is non-overlapping: three CRLFs become two, not
            ' one.
            Do While InStr(StringIn, vbCrLf & vbCrLf)
                StringIn = StringIn.Replace(vbCrLf & vbCrLf, vbCrLf)
            Loop
            Do While InStr(StringIn, Chr(10) & Chr(10))
                StringIn = StringIn.Replace(Chr(10) & Chr(10), Chr(10))
            Loop
            D = 1
            ' For each LF followed by "<", the rest of that line is scanned; if some ">" is
            ' followed by ordinary text, the line is kept and the search skips past it; otherwise
            ' the next LF is deleted, joining a tag-only line to the one after it.
            Do While D > 0
                D = InStr(D, StringIn, Chr(10) & "<")
                If D <= 0 Then Exit Do
                Dim L As Integer
                For L = D + 1 To Len(StringIn) - 1
                    ' Example: in "a" LF "<b>" LF "<c>x", the ">" of "<b>" is followed by LF, so
                    ' the LF after "<b>" is removed, giving "a" LF "<b><c>x".
                    If Mid(StringIn, L, 1) = ">" And Mid(StringIn, L + 1, 1) <> "<" And Mid(StringIn, L + 1, 1) <> Chr(10) Then D = D + 2 : GoTo Write_0
                    If Mid(StringIn, L, 1) = Chr(10) Then Exit For
                Next L
                ' When no later LF exists, D becomes 0 and the outer loop ends.
                D = InStr(D + 1, StringIn, Chr(10))
                If D > 0 Then StringIn = Strings.Left(StringIn, D - 1) & Mid(StringIn, D + 1)
Write_0:
            Loop
            ConvertBreaks = StringIn
        Else
            ConvertBreaks = StringIn
        End If
    End Function

    Public Function CleanBreaks(ByVal StringIn As String) As String
        If Style_CleanBreaks = "1" Then
            ' Trims trailing CR, LF, tab and space; the length test stops the loop on an empty
            ' string, where InStr with an empty search string would return 1.
            Do While Len(StringIn) > 0 And InStr(vbCrLf + vbTab + " ", Strings.Right(StringIn, 1))
                StringIn = Strings.Left(StringIn, Len(StringIn) - 1)
            Loop
            CleanBreaks = StringIn
        Else
            CleanBreaks = StringIn
        End If
    End Function

    ''' <summary>
    ''' Builds initials from the first character of each space-separated word of FileAuthor, e.g.
    ''' "Ann Lee" gives "AL"; runs of spaces yield empty words that add nothing.
    ''' </summary>
    Public Function CreatorInitials() As String
        Dim StrInit As String
        Dim D As Integer
        Dim Temp(16) As String
        StrInit = ""
        Temp = Split(FileAuthor)
        For D = 0 To UBound(Temp)
            StrInit = StrInit & Mid(Temp(D), 1, 1)
        Next D
        CreatorInitials = Trim(StrInit)
    End Function

    Public Function RemoveBracketParse(ByVal StringIn As String) As String
        Dim D As Integer
        D = 2
        Do While D <= Len(StringIn)
            ' Inserts CR before each bare LF; after an insert D lands on the CR and the next step
            ' sees the LF already paired, so it is not processed again; an LF at position 1 is
            ' never checked.
            If Mid(StringIn, D, 1) = Chr(10) And Not Mid(StringIn, D - 1, 1) = Chr(13) Then StringIn = Mid(StringIn, 1, D - 1) & Chr(13) & Mid(StringIn, D)
            D = D + 1
        Loop
        RemoveBracketParse = StringIn
    End Function

    Public Function ConvertCarets(ByVal StringIn As String) As String
        Dim D As Integer
        Dim StringOut As String
        StringOut = ""
        For D = 1 To Len(StringIn)
            ' Each caret toggles underline: ESC "FU" turns it on and Chr(28) "FU" turns it off,
            ' with the state kept in CaretUnderlineOn between calls.
            If Mid(StringIn, D, 1) = Chr(94) Then
                If CaretUnderlineOn = True Then
                    CaretUnderlineOn = False
                    StringOut = StringOut & Chr(28) & "FU"
                Else
                    CaretUnderlineOn = True
                    StringOut = StringOut & Chr(27) & "FU"
                End If
            Else
                StringOut = StringOut & Mid(StringIn, D, 1)
            End If
        Next D
        ConvertCarets = StringOut
    End Function

    Public Sub SaveFile()
        Dim D As Integer
        Dim ST As String
        FileVersion = FSVersion
        ' The old file is deleted first because Binary mode would otherwise leave stale bytes past
        ' the new end.
        If Dir$(SaveFileDialog1.FileName) <> "" Then Kill(SaveFileDialog1.FileName)
        If InStr(UCase(SaveFileDialog1.FileName), ".XBR") AndAlso (UCase(Strings.Right(SaveFileDialog1.FileName, 7)) = ".XBRIEF" Or UCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".XBR") Then Save_xBrief() : Exit Sub
        If UCase(Strings.Right(SaveFileDialog1.FileName, 4)) = ".OBF" Then Save_OpenBrief() : Exit Sub
        ' Only the native format bumps the counter held as the first four characters of XDF.
        Mid(XDF, 1) = MKI(CVI(Mid(XDF, 1, 4)) + 1)
        FileClose(1)
        FileOpen(1, SaveFileDialog1.FileName, OpenMode.Binary)
        ' Strings are written with no length descriptor, so each variable string is preceded by an
        ' explicit Len.
        FilePut(1, "FSB", , True)
        FilePut(1, FileVersion)
        FilePut(1, Now)
        FileModDate = Now.ToOADate()
        FilePut(1, Len(XDF))
        FilePut(1, XDF, , True)
        FilePut(1, Len(FileAuthor))
        FilePut(1, FileAuthor, , True)
        FilePut(1, Len(FileClub))
        FilePut(1, FileClub, , True)
        FilePut(1, Len(FileRegion))
        FilePut(1, FileRegion, , True)
        FilePut(1, Len(FileInformation))
        FilePut(1, FileInformation, , True)
        ' Writes the upper bound of the second dimension, then ten fields per entry from index 1;
        ' column 0 is never saved.
        FilePut(1, UBound(Sources, 2))
        For D = 1 To UBound(Sources, 2)
            FilePut(1, Len(Sources(0, D)))
            FilePut(1, Sources(0, D), , True)
            FilePut(1, Len(Sources(1, D)))
            FilePut(1, Sources(1, D), , True)
            FilePut(1, Len(Sources(2, D)))
            FilePut(1, Sources(2, D), , True)
            FilePut(1, Len(Sources(3, D)))
            FilePut(1, Sources(3, D), , True)
            FilePut(1, Len(Sources(4, D)))
            FilePut(1, Sources(4, D), , True)
            FilePut(1, Len(Sources(5, D)))
            FilePut(1, Sources(5, D), , True)
            FilePut(1, Len(Sources(6, D)))
            FilePut(1, Sources(6, D), , True)
            FilePut(1, Len(Sources(7, D)))
            FilePut(1, Sources(7, D), , True)
            FilePut(1, Len(Sources(8, D)))
            FilePut(1, Sources(8, D), , True)
            FilePut(1, Len(Sources(9, D)))
            FilePut(1, Sources(9, D), , True)
        Next D
        ' Only rows 1 to 3 of each author are written.
        FilePut(1, UBound(Authors, 2))
        For D = 1 To UBound(Authors, 2)
            FilePut(1, Len(Authors(1, D)))
            FilePut(1, Authors(1, D), , True)
            FilePut(1, Len(Authors(2, D)))
            FilePut(1, Authors(2, D), , True)
            FilePut(1, Len(Authors(3, D)))
            FilePut(1, Authors(3, D), , True)
        Next D
        ' Items are written from index 1, so the first combo entry is not saved.
        FilePut(1, FForm1.ComboBox2.Items.Count - 1)
        For D = 1 To FForm1.ComboBox2.Items.Count - 1
            ST = FForm1.ComboBox2.Items(D)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
        Next
        ' Unlike the arrays above, Evidence writes a row count and rows from 0, eight columns
        ' each.
        FilePut(1, Evidence.Rows.Count)
        For D = 0 To Evidence.Rows.Count - 1
            ST = Evidence.Rows(D).Item(0)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(1)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(2)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(3)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(4)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(5)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(6)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
            ST = Evidence.Rows(D).Item(7)
            FilePut(1, Len(ST))
            FilePut(1, ST, , True)
        Next
        FilePut(1, UBound(Images))
        For D = 1 To UBound(Images)
            ' Unused images are cleared in memory as well, so they are saved as zero-length
            ' strings.
            If ImageUsed(D) = False Then
                Images(D) = ""
                ImagesWMF(D) = ""
            End If
            FilePut(1, Len(Images(D)))
            FilePut(1, Images(D), , True)
        Next D
        FileClose(1)
        FileModified = False
        FileBeenSaved = True
        BriefName = Dir$(SaveFileDialog1.FileName)
        ' Drops the last four characters of the saved name, e.g. "case.abc" becomes "case".
        BriefName = Strings.Left(BriefName, Len(BriefName) - 4)
        Text = BriefName & " - Milavio"
        SaveIndicator.Visible = True
        SaveIndicatorTimer.Enabled = True
    End Sub

End Class
