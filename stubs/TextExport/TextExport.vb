' STAND-IN for an export plugin: the program ships none. TextExport.plugin names this program;
' Export_Main (Form3.LoadAndExport.vb) and Bulk Export (BulkExport.vb) start it with the path of
' the .fsx they wrote, and it writes the document as plain text to <base>.txt beside it.
'
' The .fsx is written in Binary mode, one byte per character: seven lines (brief name, page size,
' margins, paragraph styles, character styles, header, footer), then the document. Its codes are
' Chr(27) and two letters to open, Chr(28) and two letters to close (Form6.StyleParsing.vb
' ReparseStyleData, Form3.ExportHeaders.vb, Form3.ExportTextAndSaveBrf.vb); some carry a value
' after the letters. A bulk export joins briefs with CRLF, Chr(27) "NB", CRLF, and each brief
' brings its own seven lines. Plain text has no pages, so the header and footer are left out.
Module TextExport

    Function Main(ByVal Args() As String) As Integer
        Dim FsxName As String = String.Join(" ", Args)
        ' The program passes paths joined with "\".
        If Path.DirectorySeparatorChar = "/"c Then FsxName = FsxName.Replace("\"c, "/"c)
        Dim Fsx As String
        FileOpen(1, FsxName, OpenMode.Binary, OpenAccess.Read)
        Fsx = Space(CInt(LOF(1)))
        FileGet(1, Fsx, , True)
        FileClose(1)

        Dim Plain As New Text.StringBuilder
        Dim Pos As Integer = SkipHead(Fsx, 1)
        Do While Pos <= Len(Fsx)
            Dim C As String = Mid(Fsx, Pos, 1)
            If C <> Chr(27) And C <> Chr(28) Then
                Plain.Append(C)
                Pos += 1
                Continue Do
            End If
            Dim Code As String = Mid(Fsx, Pos + 1, 2)
            Pos += 3
            Select Case Code
                Case "CF", "CB", "CP", "FT", "ST", "SC", "IR"
                    ' A text value: its length + 29 as one character, then the text.
                    Pos += 1 + AscW(Mid(Fsx, Pos, 1)) - 29
                Case "IN"
                    ' A page reference: its length as one character, then the number.
                    Pos += 1 + AscW(Mid(Fsx, Pos, 1))
                Case "UN"
                    ' A character number in four characters, low byte first (Module1.vb MKI).
                    Plain.Append(ChrW(AscW(Mid(Fsx, Pos, 1)) Or AscW(Mid(Fsx, Pos + 1, 1)) * 256))
                    Pos += 4
                Case "IG"
                    ' An image: its hex length in four characters, then the hex.
                    Pos += 4 + (AscW(Mid(Fsx, Pos, 1)) Or AscW(Mid(Fsx, Pos + 1, 1)) * 256 Or AscW(Mid(Fsx, Pos + 2, 1)) * 65536)
                Case "BR", "BH", "BP"
                    If C = Chr(27) Then Plain.Append(vbCrLf)
                Case "IQ", "IT", "IM", "IL"
                    If C = Chr(27) Then Plain.Append(vbTab)
                Case "IB"
                    If C = Chr(27) Then Plain.Append(vbCrLf & New String("-"c, 40) & vbCrLf)
                Case "NB"
                    ' The next brief of a bulk export: skip the CRLF and its seven lines.
                    Plain.Append(vbFormFeed)
                    Pos = SkipHead(Fsx, Pos + 2)
            End Select
        Loop

        File.WriteAllText(Left(FsxName, InStrRev(FsxName, ".") - 1) & ".txt", Plain.ToString())
        Return 0
    End Function

    ''' <summary>The position just after the seven head lines that start at Pos.</summary>
    Function SkipHead(ByVal Fsx As String, ByVal Pos As Integer) As Integer
        For i As Integer = 1 To 7
            Pos = InStr(Pos, Fsx, vbCrLf) + 2
        Next
        Return Pos
    End Function

End Module
