' Copies the selected rows of the Evidence table into form-level clipboard arrays and pastes them
' back in at the grid's current row. Each copied row brings along the Sources entry named by its
' column 0, the Authors entries listed in that source's field 9, and every image its "<img" tags
' point to. PasteEvidence matches each of these against the live Sources, Authors and Images
' arrays, appends only what is missing and rewrites the numbers in the pasted row. CopyEvidence
' must run before PasteEvidence, because the paste reads Clipboard_Source and Clipboard_Author at
' the positions the copy wrote them.
Option Strict Off
Option Explicit On

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the clipboard arrays, which are resized at the start so nothing from an earlier copy
    ''' survives. Each selected row is written into the last column of Clipboard_Ev, and that array
    ''' is then grown by one. After copying n rows, columns 0 to n-1 hold data and column n is an
    ''' empty spare.
    ''' </summary>
    Public Sub CopyEvidence()

        Dim i As Integer
        Dim j As Integer
        Dim dq As String
        Dim TSpot As Integer
        Dim esrc As Integer
        Dim ImageNum2 As Integer
        SelectSameOnDG()
        i = 0
        ReDim Clipboard_Ev(UBound(Clipboard_Ev, 1), 0)
        ReDim Clipboard_Source(UBound(Clipboard_Source, 1), 0)
        ReDim Clipboard_Author(UBound(Clipboard_Author, 1), 0)
        ReDim Clipboard_Images(0)
        ReDim Clipboard_ImagesWMF(0)
        esrc = 0
        ' Counts the selected rows. When none are selected, the current row is selected, so a copy
        ' always takes at least one row.
        For i = 0 To Evidence.Rows.Count - 1
            If DataGrid1.IsSelected(i) = True Then
                esrc = esrc + 1
            End If
        Next
        If esrc = 0 Then
            DataGrid1.Select(DataGrid1.CurrentRowIndex)
        End If
        For i = 0 To Evidence.Rows.Count - 1
            If DataGrid1.IsSelected(i) = True Then ' if row is selected
                Clipboard_Ev(0, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(0) ' source number
                Clipboard_Ev(1, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(1) ' fact array
                Clipboard_Ev(2, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(2) ' evidence
                Clipboard_Ev(3, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(3) ' reference
                Clipboard_Ev(4, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(4) ' Analysis
                Clipboard_Ev(5, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(5) ' Conclusion
                Clipboard_Ev(6, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(6) ' Impact
                Clipboard_Ev(7, UBound(Clipboard_Ev, 2)) = Evidence.Rows.Item(i).Item(7) ' hyperlink
                ' Clipboard_Source grows before it is filled, so the source for copied row k sits
                ' at index k+1 and slot 0 stays empty. It also grows for HEAD and TEXT rows, whose
                ' Val is 0, so the positions stay aligned with Clipboard_Ev. PasteEvidence relies
                ' on this when it reads index i+1.
                ReDim Preserve Clipboard_Source(UBound(Clipboard_Source, 1), UBound(Clipboard_Source, 2) + 1)
                If Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))) > 0 Then
                    Clipboard_Source(1, UBound(Clipboard_Source, 2)) = Sources(1, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(2, UBound(Clipboard_Source, 2)) = Sources(2, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(3, UBound(Clipboard_Source, 2)) = Sources(3, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(4, UBound(Clipboard_Source, 2)) = Sources(4, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(5, UBound(Clipboard_Source, 2)) = Sources(5, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(6, UBound(Clipboard_Source, 2)) = Sources(6, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(7, UBound(Clipboard_Source, 2)) = Sources(7, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(8, UBound(Clipboard_Source, 2)) = Sources(8, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(9, UBound(Clipboard_Source, 2)) = Sources(9, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    ' Field 9 holds author numbers, each ending in Chr(1). For example, "3" Chr(1)
                    ' "7" Chr(1) copies authors 3 and 7 into consecutive Clipboard_Author slots,
                    ' and any text after the last Chr(1) is ignored. Column 0 keeps the original
                    ' number so GetClipAuthorPos can find the slot later. An author shared by two
                    ' copied sources is stored twice.
                    If Trim(Clipboard_Source(9, UBound(Clipboard_Source, 2))) <> "" Then
                        dq = ""
                        For j = 1 To Len(Clipboard_Source(9, UBound(Clipboard_Source, 2)))
                            If Mid(Clipboard_Source(9, UBound(Clipboard_Source, 2)), j, 1) = Chr(1) Then
                                Clipboard_Author(0, UBound(Clipboard_Author, 2)) = Str(Val(dq))
                                Clipboard_Author(1, UBound(Clipboard_Author, 2)) = Authors(1, Val(dq))
                                Clipboard_Author(2, UBound(Clipboard_Author, 2)) = Authors(2, Val(dq))
                                Clipboard_Author(3, UBound(Clipboard_Author, 2)) = Authors(3, Val(dq))
                                ReDim Preserve Clipboard_Author(UBound(Clipboard_Author, 1), UBound(Clipboard_Author, 2) + 1)
                                dq = ""
                            Else
                                dq = dq + Mid(Clipboard_Source(9, UBound(Clipboard_Source, 2)), j, 1)
                            End If
                        Next j
                    End If
                End If
                ' Every "<img" tag is followed by up to three characters, read with Val as an
                ' index into Images. That image is appended to Clipboard_Images (slot 0 stays
                ' unused), and the tag is renumbered to its clipboard index. For example,
                ' "<img12>" as the first image copied becomes "<img1>": the text up to "<img" is
                ' kept, "1" is inserted, and the two digits of 12 are skipped. Repeated tags each
                ' get their own copy.
                If InStr(Clipboard_Ev(2, UBound(Clipboard_Ev, 2)), "<img") <> 0 Then
                    TSpot = 0
                    Do
                        TSpot = InStr(TSpot + 1, Clipboard_Ev(2, UBound(Clipboard_Ev, 2)), "<img")
                        If TSpot = 0 Then Exit Do
                        ImageNum2 = Val(Mid(Clipboard_Ev(2, UBound(Clipboard_Ev, 2)), TSpot + 4, 3))
                        ReDim Preserve Clipboard_Images(UBound(Clipboard_Images) + 1)
                        Clipboard_Images(UBound(Clipboard_Images)) = Images(ImageNum2)
                        ReDim Preserve Clipboard_ImagesWMF(UBound(Clipboard_ImagesWMF) + 1)
                        Clipboard_ImagesWMF(UBound(Clipboard_ImagesWMF)) = ImagesWMF(ImageNum2)
                        Clipboard_Ev(2, UBound(Clipboard_Ev, 2)) = Mid(Clipboard_Ev(2, UBound(Clipboard_Ev, 2)), 1, TSpot + 3) & Trim(Str(UBound(Clipboard_Images))) & Mid(Clipboard_Ev(2, UBound(Clipboard_Ev, 2)), TSpot + 4 + Len(Trim(Str(ImageNum2))))
                    Loop
                End If
                ReDim Preserve Clipboard_Ev(UBound(Clipboard_Ev, 1), UBound(Clipboard_Ev, 2) + 1)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Inserts the clipboard rows at the current grid row, so CopyEvidence must have filled the
    ''' clipboard first. It also registers any new sources, authors and impacts with the other
    ''' forms.
    ''' </summary>
    Public Sub PasteEvidence()
        CloseCellBox()

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim TSpot As Integer
        Dim ImageNum As Integer
        Dim TempArray() As String
        Dim FoundIt As Integer
        Dim Temp As Integer
        FileModified = True
        ' Walks the clipboard from the last real column down to 0, inserting each row at the same
        ' current index. With three rows, row 2 goes in first and is pushed down by rows 1 and 0,
        ' so the final order matches the copy order.
        For i = UBound(Clipboard_Ev, 2) - 1 To 0 Step -1

            ' Insert the annotations into the grids

            Evidence.Rows.Add(New Object() {""})
            ' A blank row is added at the end, then every row from the end back to
            ' CurrentRowIndex+1 takes the values of the row above. This frees the current row for
            ' the pasted values.
            For j = Evidence.Rows.Count - 1 To DataGrid1.CurrentRowIndex + 1 Step -1
                Evidence.Rows.Item(j).Item(0) = Evidence.Rows.Item(j - 1).Item(0)
                Evidence.Rows.Item(j).Item(1) = Evidence.Rows.Item(j - 1).Item(1)
                Evidence.Rows.Item(j).Item(2) = Evidence.Rows.Item(j - 1).Item(2)
                Evidence.Rows.Item(j).Item(3) = Evidence.Rows.Item(j - 1).Item(3)
                Evidence.Rows.Item(j).Item(4) = Evidence.Rows.Item(j - 1).Item(4)
                Evidence.Rows.Item(j).Item(5) = Evidence.Rows.Item(j - 1).Item(5)
                Evidence.Rows.Item(j).Item(6) = Evidence.Rows.Item(j - 1).Item(6)
                Evidence.Rows.Item(j).Item(7) = Evidence.Rows.Item(j - 1).Item(7)
            Next
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(0) = Clipboard_Ev(0, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(1) = Clipboard_Ev(1, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2) = Clipboard_Ev(2, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(3) = Clipboard_Ev(3, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(4) = Clipboard_Ev(4, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(5) = Clipboard_Ev(5, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(6) = Clipboard_Ev(6, i)
            Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(7) = Clipboard_Ev(7, i)
            ' Reverses the copy's image renumbering. Each tag number indexes Clipboard_Images, and
            ' the image is looked up by value in Images. An existing match is reused; otherwise
            ' the image goes onto the end of both Images and ImagesWMF, which are assumed to have
            ' the same length.
            If InStr(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), "<img") <> 0 Then
                TSpot = 0
                Temp = 0
                Do
                    TSpot = InStr(TSpot + 1, Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), "<img")
                    If TSpot = 0 Then Exit Do
                    ImageNum = Val(Mid(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), TSpot + 4, 3))
                    FoundIt = 0
                    For Temp = 0 To UBound(Images)
                        If Images(Temp) = Clipboard_Images(ImageNum) Then
                            FoundIt = 1
                            ImageNum = Temp
                            Exit For
                        End If
                    Next Temp
                    If FoundIt = 0 Then
                        ReDim Preserve Images(UBound(Images) + 1)
                        Images(UBound(Images)) = Clipboard_Images(ImageNum)
                        ReDim Preserve ImagesWMF(UBound(ImagesWMF) + 1)
                        ImagesWMF(UBound(Images)) = Clipboard_ImagesWMF(ImageNum)
                        ImageNum = UBound(Images)
                    End If
                    ' The old number is read again from the string so that exactly its digits are
                    ' replaced by the new index.
                    Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2) = Mid(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), 1, TSpot + 3) & Trim(Str(ImageNum)) & Mid(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), TSpot + 4 + Len(Trim(Str(Val(Mid(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(2), TSpot + 4, 3))))))
                Loop
            End If
            ' HEAD and TEXT rows carry no source. IsSourcePresent compares fields 1 to 8 only, so
            ' a source that matches on those fields is reused even if its author list differs.
            If Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(0) <> "HEAD" And Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(0) <> "TEXT" Then
                Temp = IsSourcePresent(i + 1)
                If Temp = 0 Then
                    ReDim Preserve Sources(UBound(Sources, 1), UBound(Sources, 2) + 1)
                    Sources(1, UBound(Sources, 2)) = Clipboard_Source(1, i + 1)
                    Sources(2, UBound(Sources, 2)) = Clipboard_Source(2, i + 1)
                    Sources(3, UBound(Sources, 2)) = Clipboard_Source(3, i + 1)
                    Sources(4, UBound(Sources, 2)) = Clipboard_Source(4, i + 1)
                    Sources(5, UBound(Sources, 2)) = Clipboard_Source(5, i + 1)
                    Sources(6, UBound(Sources, 2)) = Clipboard_Source(6, i + 1)
                    Sources(7, UBound(Sources, 2)) = Clipboard_Source(7, i + 1)
                    Sources(8, UBound(Sources, 2)) = Clipboard_Source(8, i + 1)
                    Sources(9, UBound(Sources, 2)) = Clipboard_Source(9, i + 1)
                    If Trim(Sources(9, UBound(Sources, 2))) <> "" Then  ' deal with author numbers in new source
                        ' The Chr(1) terminator leaves an empty last piece after Split. Its Val is
                        ' 0, so it is skipped here and when the list is rebuilt.
                        ReDim TempArray(InStrCount(Sources(9, UBound(Sources, 2)), Chr(1)))
                        TempArray = Split(Sources(9, UBound(Sources, 2)), Chr(1))
                        For j = 0 To UBound(TempArray)
                            If Val(TempArray(j)) > 0 Then
                                ' Turns the copied author number into a clipboard slot, then into
                                ' a live Authors index. A new author is appended and added to
                                ' FForm2's list as the name, 64 spaces and the new number.
                                k = GetClipAuthorPos(Val(TempArray(j)))
                                l = IsAuthorPresent(k)
                                If l = 0 Then
                                    ReDim Preserve Authors(UBound(Authors, 1), UBound(Authors, 2) + 1)
                                    Authors(1, UBound(Authors, 2)) = Clipboard_Author(1, k)
                                    Authors(2, UBound(Authors, 2)) = Clipboard_Author(2, k)
                                    Authors(3, UBound(Authors, 2)) = Clipboard_Author(3, k)
                                    TempArray(j) = Str(UBound(Authors, 2))
                                    FForm2.CheckedListBox1.Items.Add(Authors(1, UBound(Authors, 2)) & Space(64) & Trim(Str(UBound(Authors, 2))))
                                Else
                                    TempArray(j) = Str(l)
                                End If
                            End If
                        Next j
                        ' Rebuilds field 9 with the remapped numbers, trimmed and each followed by
                        ' Chr(1), which is the format CopyEvidence parses.
                        Sources(9, UBound(Sources, 2)) = ""
                        For j = 0 To UBound(TempArray)
                            If Val(TempArray(j)) > 0 Then
                                Sources(9, UBound(Sources, 2)) = Sources(9, UBound(Sources, 2)) & Trim(TempArray(j)) & Chr(1)
                            End If
                        Next j
                    End If
                    FForm1.ComboBox1.Items.Add(FForm2.CreateSourceName(UBound(Sources, 2)))
                    ' Str gives a positive number a leading space, so column 0 holds text such as
                    ' " 5". Readers use Val, which ignores the space.
                    Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(0) = Str(UBound(Sources, 2))
                Else
                    Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(0) = Str(Temp)
                End If
            End If

            ' Impact

            If Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(6) <> "" Then
                If Not IsImpactPresent(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(6)) Then
                    FForm1.ComboBox2.Items.Add(Evidence.Rows.Item(DataGrid1.CurrentRowIndex).Item(6))
                End If
            End If

        Next

        ' Refreshes the view from the insertion point to the last row only when the EcoView option
        ' is checked.
        If FOptions.EcoView.Checked = True Then
            UpdateEvidenceView(DataGrid1.CurrentRowIndex, Evidence.Rows.Count - 1)
        End If

    End Sub
    ''' <summary>
    ''' Returns the first Sources index from 1 upward whose fields 1 to 8 equal those of the given
    ''' Clipboard_Source slot. It returns 0 when there is no match, and the copy never treats 0 as a
    ''' source.
    ''' </summary>
    Public Function IsSourcePresent(ByVal SourceNum As Integer) As Integer
        ' Found
        ' NOT Found

        Dim i As Integer

        For i = 1 To UBound(Sources, 2)
            If Sources(1, i) = Clipboard_Source(1, SourceNum) And Sources(2, i) = Clipboard_Source(2, SourceNum) And Sources(3, i) = Clipboard_Source(3, SourceNum) And Sources(4, i) = Clipboard_Source(4, SourceNum) And Sources(5, i) = Clipboard_Source(5, SourceNum) And Sources(6, i) = Clipboard_Source(6, SourceNum) And Sources(7, i) = Clipboard_Source(7, SourceNum) And Sources(8, i) = Clipboard_Source(8, SourceNum) Then IsSourcePresent = i : Exit Function
        Next

        IsSourcePresent = 0

    End Function
    ''' <summary>
    ''' Returns the first Authors index from 1 upward whose fields 1 to 3 all equal the given
    ''' Clipboard_Author slot, or 0 when there is none.
    ''' </summary>
    Public Function IsAuthorPresent(ByVal AuthorNum As Integer) As Integer
        ' Found
        ' NOT Found

        Dim i As Integer

        For i = 1 To UBound(Authors, 2)
            If Authors(1, i) = Clipboard_Author(1, AuthorNum) And Authors(2, i) = Clipboard_Author(2, AuthorNum) And Authors(3, i) = Clipboard_Author(3, AuthorNum) Then IsAuthorPresent = i : Exit Function
        Next

        IsAuthorPresent = 0

    End Function
    ''' <summary>
    ''' Checks by exact match against the items already in FForm1.ComboBox2.
    ''' </summary>
    Public Function IsImpactPresent(ByVal ImpactIn As String) As Boolean
        ' Items are in the impact box

        If FForm1.ComboBox2.Items.Contains(ImpactIn) Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Finds the first Clipboard_Author slot whose stored original number equals PosKnown. It
    ''' compares by Val because CopyEvidence stored the number with Str's leading space, and it
    ''' falls back to 0 when there is no match.
    ''' </summary>
    Public Function GetClipAuthorPos(ByVal PosKnown As Integer) As Integer

        Dim i As Integer

        For i = 0 To UBound(Clipboard_Author, 2)
            If Val(Clipboard_Author(0, i)) = PosKnown Then GetClipAuthorPos = i : Exit Function
        Next

        GetClipAuthorPos = 0

    End Function
    ''' <summary>
    ''' Shows an informational message box and does nothing else.
    ''' </summary>
    Public Sub NotQuiteDone()

        MsgBox("This feature isn't quite done yet. Stay tuned!", MsgBoxStyle.Information, "Implementation Deficiency")

    End Sub
End Class
