''' <summary>
''' Stand-in for the external segment (key-point) generator. The program writes its input with
''' IO.VB.WriteKeyPointsInputFile, starts this program, and then reads the result with
''' IO.VB.ReadKeyPointsOutputFile. For every girder the key points are the girder ends and every
''' feature location on that girder, in feet, sorted, with coincident points merged. Each key
''' point pair bounds one segment of the Create, Definition, Assignation, Elevation and Studs forms.
''' </summary>
Module Program

    ' Both paths are the literal strings the program uses. Under Mono without MONO_IOMAP each is
    ' one flat file name in the current folder.
    Const InputName As String = "C:\Temp\INPUT_KEYPOINTS.in"
    Const OutputName As String = "C:\Temp\KEY_POINTS.dat"

    ' Points closer than this (ft) are one point. Stations of external frames and diaphragms come
    ' rounded to 0.001 ft, and 0.01 ft (0.12 in) is far below any mesh size, so two features at
    ' the same place give one key point and never a zero-length segment.
    Const Tolerance As Double = 0.01

    Function Main() As Integer
        Dim ngirders As Integer = 0
        Dim lengths As New List(Of Double)
        Dim features As List(Of Double)() = Nothing
        Dim girder As Integer = -1
        Dim label As String = ""

        ' The file is read by label. A line that is not a number is a label (a section name,
        ' NGIRDERS, LENGTHS, GIRDER NUMBER, NUMBER OF ..., LOCATION or END), and each number
        ' belongs to the last label above it. Every number after LOCATION is a location of the
        ' current girder, so the sections with two values per item (lateral trusses, dapped ends,
        ' deck pours) give both ends. The counts are not needed.
        For Each text As String In File.ReadAllLines(InputName)
            Dim t As String = text.Trim()
            If t.Length = 0 Then Continue For
            Dim value As Double
            If Not Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, value) Then
                label = t
                If label = "END" Then Exit For
                Continue For
            End If
            Select Case label
                Case "NGIRDERS"
                    ngirders = CInt(value)
                    ReDim features(ngirders - 1)
                    For i As Integer = 0 To ngirders - 1
                        features(i) = New List(Of Double)
                    Next
                Case "LENGTHS"
                    lengths.Add(value)
                Case "GIRDER NUMBER"
                    ' Girder numbers in the file start at 1.
                    girder = CInt(value) - 1
                Case "LOCATION"
                    features(girder).Add(value)
            End Select
        Next

        ' ReadKeyPointsOutputFile skips lines 1 to 4 and takes line 5 as the first point of girder
        ' 1. A girder's points end at a blank line; the reader then skips that line's two
        ' successors (the girder title and a blank) and takes the third as the next girder's first
        ' point. So every list is closed by a blank line, and no point line is indented, because
        ' the points are kept as text and shown and copied as they are.
        Dim w As New StreamWriter(OutputName, False)
        w.WriteLine(" KEY POINTS (ft)")
        For i As Integer = 0 To ngirders - 1
            w.WriteLine()
            w.WriteLine("    GIRDER " & (i + 1).ToString(CultureInfo.InvariantCulture))
            w.WriteLine()
            For Each p As Double In KeyPoints(lengths(i), features(i))
                w.WriteLine(p.ToString("0.000", CultureInfo.InvariantCulture))
            Next
        Next
        w.WriteLine()
        w.Close()
        Return 0
    End Function

    ''' <summary>
    ''' The ends 0 and L, then every feature within [0, L] (give or take the tolerance) that is not
    ''' within the tolerance of a point already taken, in ascending order. The ends stay exact; a
    ''' feature at an end merges into it.
    ''' </summary>
    Function KeyPoints(length As Double, features As List(Of Double)) As List(Of Double)
        Dim points As New List(Of Double) From {0.0}
        If length > Tolerance Then points.Add(length)
        For Each v As Double In features.OrderBy(Function(x) x)
            If v < -Tolerance OrElse v > length + Tolerance Then Continue For
            If points.Any(Function(p) Math.Abs(p - v) < Tolerance) Then Continue For
            points.Add(v)
        Next
        points.Sort()
        Return points
    End Function

End Module
