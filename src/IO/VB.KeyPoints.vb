' Writes a keyword-sectioned text file that lists, for each girder, its length and the locations
' of supports, frames, diaphragms, trusses, struts, splices, stiffeners, pours, springs and other
' points, for a FORTRAN program to read. It also reads a text file of per-girder line blocks back
' into module-level arrays. Both methods depend on shared module state: Ngirders and the
' per-girder count and location arrays must be filled before writing. Ngirders also sizes the
' arrays the reader fills, so it must match the girders in the file being read. Each method opens
' and closes its own stream.
Imports System.IO

Namespace IO
Partial Module VB


#Region "Input Files for FORTRAN Programs"

    ''' <summary>
    ''' Overwrites the file named by InputName2 with sections in a fixed order, which the reading
    ''' program depends on. Most sections repeat one block per girder: a GIRDER NUMBER line
    ''' (1-based), a count, a LOCATION line, one value per line, and a blank line. InputName2 is
    ''' passed ByRef but never reassigned.
    ''' </summary>
    Public Sub WriteKeyPointsInputFile(ByRef InputName2 As String)

        ' The False argument truncates an existing file instead of appending to it.
        Using w As StreamWriter = New StreamWriter(InputName2, False)
        w.WriteLine("This is the input file required for the FORTRAN 'FENRITEC_SEGMENTS' program to generate the segments defined between the key points")
        w.WriteLine()

        'Number of Girders
        w.WriteLine("NGIRDERS")
        ' Ngirders bounds every per-girder loop below; with zero girders each section header is
        ' still written but no girder blocks follow.
        w.WriteLine(Ngirders)
        w.WriteLine()

        'Length of the girders
        w.WriteLine("LENGTHS")
        ' Lengths must hold at least Ngirders entries or this loop throws before any section is
        ' written.
        For j As Integer = 0 To Ngirders - 1
            w.WriteLine(Lengths(j))
        Next
        w.WriteLine()

        'Supports
        Try
            ' When Nsupports is Nothing the whole SUPPORTS section, header included, is left out.
            ' Any exception raised inside this block is caught and ignored, so writing continues
            ' with K-FRAMES even if this section stopped partway.
            If Nsupports IsNot Nothing Then
                w.WriteLine("SUPPORTS")
                w.WriteLine()
                For i As Integer = 0 To Ngirders - 1
                    w.WriteLine("   GIRDER NUMBER")
                    w.WriteLine("   " + Convert.ToString(i + 1))
                    w.WriteLine()
                    w.WriteLine("   NUMBER OF SUPPORTS")
                    w.WriteLine("   " + Convert.ToString(Nsupports(i)))
                    w.WriteLine()
                    w.WriteLine("   LOCATION")
                    ' A count of zero leaves the LOCATION line followed directly by the blank
                    ' separator, the same layout every section uses for empty lists.
                    If Nsupports(i) > 0 Then
                        For j As Integer = 0 To Nsupports(i) - 1
                            ' Locations are read as Supports(girder, position), so the array's
                            ' first dimension must cover Ngirders and its second the largest
                            ' count.
                            w.WriteLine("   " + Convert.ToString(Variables.Supports(i, j)))
                        Next
                    End If
                    w.WriteLine()
                Next
            End If
        Catch ex As Exception
            'Cannot be nothing
        End Try

        'K-frames
        w.WriteLine("K-FRAMES")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF INTERNAL K-FRAMES")
            w.WriteLine("   " + Convert.ToString(Nkframes(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nkframes(i) > 0 Then
                For j As Integer = 0 To Nkframes(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.Kframes(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'X-frames
        w.WriteLine("X-FRAMES")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF INTERNAL X-FRAMES")
            w.WriteLine("   " + Convert.ToString(Nxframes(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nxframes(i) > 0 Then
                For j As Integer = 0 To Nxframes(i) - 1
                    w.WriteLine("   " + Convert.ToString(Xframes(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'External K-frames
        w.WriteLine("EXTERNAL-K-FRAMES")
        w.WriteLine()
        ' External K-frames are stored per gap between neighbouring girders: entry k with last
        ' index 0 is listed under girder k+1, and with last index 1 under girder k+2. The first
        ' girder is handled first, so a single girder only uses NExtKframes(0).
        For i As Integer = 0 To Ngirders - 1
            If i = 0 Then
                w.WriteLine("   GIRDER NUMBER")
                w.WriteLine("   " + Convert.ToString(i + 1))
                w.WriteLine()
                w.WriteLine("   NUMBER OF EXTERNAL K-FRAMES")
                w.WriteLine("   " + Convert.ToString(NExtKframes(i)))
                w.WriteLine()
                w.WriteLine("   LOCATION")
                If NExtKframes(i) > 0 Then
                    For j As Integer = 0 To NExtKframes(i) - 1
                        ' The "#####0.###" format keeps at least one integer digit and at most
                        ' three decimals, so 12.34567 becomes "12.346", 0.5 becomes "0.5" and 7
                        ' becomes "7".
                        w.WriteLine("   " + Convert.ToString(Format(ExtKframesGirder(i, j, 0), "#####0.###")))
                    Next
                End If
                w.WriteLine()
            ElseIf i = Ngirders - 1 Then
                w.WriteLine("   GIRDER NUMBER")
                w.WriteLine("   " + Convert.ToString(i + 1))
                w.WriteLine()
                w.WriteLine("   NUMBER OF EXTERNAL K-FRAMES")
                ' The last girder only borders the gap before it, so it takes that gap's count and
                ' its last-index-1 locations.
                w.WriteLine("   " + Convert.ToString(NExtKframes(i - 1)))
                w.WriteLine()
                w.WriteLine("   LOCATION")
                If NExtKframes(i - 1) > 0 Then
                    For j As Integer = 0 To NExtKframes(i - 1) - 1
                        w.WriteLine("   " + Convert.ToString(Format(ExtKframesGirder(i - 1, j, 1), "#####0.###")))
                    Next
                End If
                w.WriteLine()
            Else
                w.WriteLine("   GIRDER NUMBER")
                w.WriteLine("   " + Convert.ToString(i + 1))
                w.WriteLine()
                w.WriteLine("   NUMBER OF EXTERNAL K-FRAMES")
                ' An inner girder borders two gaps, so its count is the sum of both. For example,
                ' with three girders and NExtKframes = {2, 1}: girder 1 lists 2 values, girder 2
                ' lists 3 values (two from gap 0, then one from gap 1), and girder 3 lists 1
                ' value.
                w.WriteLine("   " + Convert.ToString(NExtKframes(i - 1) + NExtKframes(i)))
                w.WriteLine()
                w.WriteLine("   LOCATION")
                ' The previous gap's locations are written before the next gap's, so the listing
                ' follows the gap order and not the size of the values.
                If NExtKframes(i - 1) > 0 Then
                    For j As Integer = 0 To NExtKframes(i - 1) - 1
                        w.WriteLine("   " + Convert.ToString(Format(ExtKframesGirder(i - 1, j, 1), "#####0.###")))
                    Next
                End If
                If NExtKframes(i) > 0 Then
                    For j As Integer = 0 To NExtKframes(i) - 1
                        w.WriteLine("   " + Convert.ToString(Format(ExtKframesGirder(i, j, 0), "#####0.###")))
                    Next
                End If
                w.WriteLine()
            End If
        Next

        'Diaphragms
        w.WriteLine("DIAPHRAGMS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF DIAPHRAGMS")
            w.WriteLine("   " + Convert.ToString(Ndiaphragms(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Ndiaphragms(i) > 0 Then
                For j As Integer = 0 To Ndiaphragms(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.Diaphragms(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'External diaphragms
        If HasExtDiaphragms = 1 Then
            w.WriteLine("EXTERNAL-DIAPHRAGMS")
            w.WriteLine()
            For i As Integer = 0 To Ngirders - 1
                If i = 0 Then
                    w.WriteLine("   GIRDER NUMBER")
                    w.WriteLine("   " + Convert.ToString(i + 1))
                    w.WriteLine()
                    w.WriteLine("   NUMBER OF DIAPHRAGMS")
                    w.WriteLine("   " + Convert.ToString(NExtdiaphragms(i)))
                    w.WriteLine()
                    w.WriteLine("   LOCATION")
                    If NExtdiaphragms(i) > 0 Then
                        For j As Integer = 0 To NExtdiaphragms(i) - 1
                            w.WriteLine("   " + Convert.ToString(Format(ExtDiaphragmsGirder(i, j, 0), "#####0.###")))
                        Next
                    End If
                    w.WriteLine()
                ElseIf i = Ngirders - 1 Then
                    w.WriteLine("   GIRDER NUMBER")
                    w.WriteLine("   " + Convert.ToString(i + 1))
                    w.WriteLine()
                    w.WriteLine("   NUMBER OF DIAPHRAGMS")
                    w.WriteLine("   " + Convert.ToString(NExtdiaphragms(i - 1)))
                    w.WriteLine()
                    w.WriteLine("   LOCATION")
                    If NExtdiaphragms(i - 1) > 0 Then
                        For j As Integer = 0 To NExtdiaphragms(i - 1) - 1
                            w.WriteLine("   " + Convert.ToString(Format(ExtDiaphragmsGirder(i - 1, j, 1), "#####0.###")))
                        Next
                    End If
                    w.WriteLine()
                Else
                    w.WriteLine("   GIRDER NUMBER")
                    w.WriteLine("   " + Convert.ToString(i + 1))
                    w.WriteLine()
                    w.WriteLine("   NUMBER OF DIAPHRAGMS")
                    ' The count adds the two gaps in the opposite order from the K-frame section,
                    ' but the sum is the same, and the listing below still writes the previous gap
                    ' first.
                    w.WriteLine("   " + Convert.ToString(NExtdiaphragms(i) + NExtdiaphragms(i - 1)))
                    w.WriteLine()
                    w.WriteLine("   LOCATION")
                    If NExtdiaphragms(i - 1) > 0 Then
                        For j As Integer = 0 To NExtdiaphragms(i - 1) - 1
                            w.WriteLine("   " + Convert.ToString(Format(ExtDiaphragmsGirder(i - 1, j, 1), "#####0.###")))
                        Next
                    End If
                    If NExtdiaphragms(i) > 0 Then
                        For j As Integer = 0 To NExtdiaphragms(i) - 1
                            w.WriteLine("   " + Convert.ToString(Format(ExtDiaphragmsGirder(i, j, 0), "#####0.###")))
                        Next
                    End If
                    w.WriteLine()
                End If
            Next
        End If

        'Lateral truss members
        w.WriteLine("LATERAL TRUSSES")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF LATERAL TRUSSES")
            w.WriteLine("   " + Convert.ToString(NlateralTrusses(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NlateralTrusses(i) > 0 Then
                For j As Integer = 0 To NlateralTrusses(i) - 1
                    ' Each truss writes two lines, taken from last indices 0 and 1, so a count of
                    ' 2 is followed by 4 value lines. The count line gives the number of pairs,
                    ' not the number of lines.
                    w.WriteLine("   " + Convert.ToString(Variables.LateralTrusses(i, j, 0)))
                    w.WriteLine("   " + Convert.ToString(Variables.LateralTrusses(i, j, 1)))
                Next
            End If
            w.WriteLine()
        Next

        'Struts
        w.WriteLine("STRUTS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF STRUTS")
            w.WriteLine("   " + Convert.ToString(Nstruts(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nstruts(i) > 0 Then
                For j As Integer = 0 To Nstruts(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.Struts(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'Splices
        w.WriteLine("SPLICES")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF SPLICES")
            w.WriteLine("   " + Convert.ToString(Nsplices(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nsplices(i) > 0 Then
                For j As Integer = 0 To Nsplices(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.Splices(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'Stiffeners
        w.WriteLine("STIFFENERS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF STIFFENERS")
            w.WriteLine("   " + Convert.ToString(Nstiffeners(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nstiffeners(i) > 0 Then
                For j As Integer = 0 To Nstiffeners(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.Stiffeners(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'External Stiffeners
        w.WriteLine("EXTERNAL-STIFFENERS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF EXTERNAL STIFFENERS")
            ' NExtStiffeners is indexed by girder, not by gap, so this section uses the plain
            ' per-girder layout.
            w.WriteLine("   " + Convert.ToString(NExtStiffeners(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NExtStiffeners(i) > 0 Then
                For j As Integer = 0 To NExtStiffeners(i) - 1
                    w.WriteLine("   " + Convert.ToString(ExtStiffeners(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'Temporary supports
        w.WriteLine("TEMPORARY SUPPORTS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF TEMPORARY SUPPORTS")
            w.WriteLine("   " + Convert.ToString(NtempSupports(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NtempSupports(i) > 0 Then
                For j As Integer = 0 To NtempSupports(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.TempSupports(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'Dapped ends
        w.WriteLine("DAPPED ENDS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF DAPPED ENDS")
            w.WriteLine("   " + Convert.ToString(NdappedEnds(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NdappedEnds(i) > 0 Then
                For j As Integer = 0 To NdappedEnds(i) - 1
                    ' As with lateral trusses, each dapped end writes two value lines, from last
                    ' indices 0 and 1.
                    w.WriteLine("   " + Convert.ToString(Variables.DappedEnds(i, j, 0)))
                    w.WriteLine("   " + Convert.ToString(Variables.DappedEnds(i, j, 1)))
                Next
            End If
            w.WriteLine()
        Next

        'Deck pours
        w.WriteLine("DECK SEGMENTS ENDS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF POURS")
            ' Npours is a single scalar, so every girder reports the same number of pours and
            ' writes two Pour values for each one.
            w.WriteLine("   " + Convert.ToString(Npours))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Npours > 0 Then
                For j As Integer = 0 To Npours - 1
                    ' Pour's first dimension must still cover every girder, because each girder
                    ' reads its own pair of values.
                    w.WriteLine("   " + Convert.ToString(Pour(i, j, 0)))
                    w.WriteLine("   " + Convert.ToString(Pour(i, j, 1)))
                Next
            End If
            w.WriteLine()
        Next

        'Additional key points
        w.WriteLine("ADDITIONAL KEY POINTS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF ADDITIONAL KEY POINTS")
            w.WriteLine("   " + Convert.ToString(NadditionalKeyPoints(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NadditionalKeyPoints(i) > 0 Then
                For j As Integer = 0 To NadditionalKeyPoints(i) - 1
                    w.WriteLine("   " + Convert.ToString(Variables.AdditionalKeyPoints(i, j)))
                Next
            End If
            w.WriteLine()
        Next

        'Springs
        w.WriteLine("SPRINGS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF SPRINGS")
            w.WriteLine("   " + Convert.ToString(Nsprings(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If Nsprings(i) > 0 Then
                For j As Integer = 0 To Nsprings(i) - 1
                    ' Only the first component of each Springs entry is written; other values
                    ' stored along the third dimension are not used here.
                    w.WriteLine("   " + Convert.ToString(Variables.Springs(i, j, 0)))
                Next
            End If
            w.WriteLine()
        Next

        'Internal Supports
        w.WriteLine("GENERAL BOUNDARY CONDITIONS")
        w.WriteLine()
        For i As Integer = 0 To Ngirders - 1
            w.WriteLine("   GIRDER NUMBER")
            w.WriteLine("   " + Convert.ToString(i + 1))
            w.WriteLine()
            w.WriteLine("   NUMBER OF ADDITIONAL SUPPORTS")
            w.WriteLine("   " + Convert.ToString(NaddSupports(i)))
            w.WriteLine()
            w.WriteLine("   LOCATION")
            If NaddSupports(i) > 0 Then
                For j As Integer = 0 To NaddSupports(i) - 1
                    ' As with springs, only the first component of each AddSupports entry is
                    ' written.
                    w.WriteLine("   " + Convert.ToString(AddSupports(i, j, 0)))
                Next
            End If
            w.WriteLine()
        Next

        ' END marks the end of the data after the last section.
        w.WriteLine("END")

        ' End Using closes the file and flushes the buffered text, also when a write above fails.
        End Using

    End Sub

#End Region

#Region "Output Files from FORTRAN Programs"

    ''' <summary>
    ''' Fills Criticalpoints with raw, untrimmed lines from the file and Ncriticalpoints with the
    ''' number of lines stored for each girder. Girders are read in file order, from index 0 to
    ''' Ngirders - 1.
    ''' </summary>
    Public Sub ReadKeyPointsOutputFile(ByRef InputName3 As String)

        ' ReDim without Preserve discards earlier results and resets the counts to zero, which the
        ' increment below relies on. VB upper bounds give Ngirders + 1 count slots and 301 line
        ' slots per girder, so a 302nd line for one girder throws.
        ReDim Ncriticalpoints(Ngirders)
        ReDim Criticalpoints(Ngirders, 300)

        ' For StreamReader the second argument is detectEncodingFromByteOrderMarks, so no byte
        ' order mark check is done and the default UTF-8 decoding applies.
        Using r As StreamReader = New StreamReader(InputName3, False)
        Dim line As String

        ' Four lines are discarded. The fifth line read stays in line and is the first one tested
        ' as girder 1's data.
        line = r.ReadLine()
        line = r.ReadLine()
        line = r.ReadLine()
        line = r.ReadLine()
        line = r.ReadLine()
        For i As Integer = 0 To Ngirders - 1
            Dim j As Integer = 0
            ' A girder's list stops at a blank or whitespace-only line, at end of file (ReadLine
            ' returns Nothing, which IsNullOrWhiteSpace treats as empty), or at a line beginning
            ' with four spaces and GIRDER.
            While Not (String.IsNullOrWhiteSpace(line) OrElse line.StartsWith("    GIRDER"))
                Criticalpoints(i, j) = line
                ' After each girder, Ncriticalpoints(i) equals the final j, the number of lines
                ' stored for that girder.
                Ncriticalpoints(i) = Ncriticalpoints(i) + 1
                j = j + 1
                line = r.ReadLine()
            End While
            ' The terminating line is dropped, the next two lines are skipped, and the third
            ' becomes the first line tested for the next girder. Once the file is exhausted,
            ' ReadLine keeps returning Nothing, so any remaining girders get zero critical points.
            line = r.ReadLine()
            line = r.ReadLine()
            line = r.ReadLine()
        Next

        End Using

    End Sub

#End Region


End Module
End Namespace
