' Normalizes per-row Von Mises stress values for one analysis step and draws the results with
' OpenGL. WriteVonMisesStress takes coordinates from the scaled solution file and three stress
' values per row from the VM file. It finds the largest value in each of the three columns and
' writes three files (bottom, top, envelope). In each file every vertex carries its value divided
' by that column's maximum. ReadVMFile reads one such file several times, once per drawing pass:
' colored filled quads and triangles, colored line segments, black outlines, and optionally red
' support outlines. Both methods stop at a line that reads exactly " END".
Imports System.IO
Imports OpenTK.Graphics.OpenGL
Imports System.Math
Namespace IO
Partial Module VB
    ''' <summary>
    ''' Runs three passes in a fixed order: count rows, load values and maxima, then write the
    ''' outputs. The maxima in Variables must be final before the third pass divides by them.
    ''' </summary>
    Public Sub WriteVonMisesStress()

        ' Any exception ends the method with its message, so a missing file or a malformed line
        ' leaves the outputs as far as they got.
        Dim Reader, Reader2, Reader3 As StreamReader
        Dim Writer, Writer2, Writer3 As StreamWriter
        Try
            ' Reader and Reader3 open the same file: the first pass only counts its rows and the
            ' third copies their coordinates. The step number Variables.analysis picks every file
            ' name and, minus one, the slot in the maxima arrays, so step 1 uses slot 0.
            Reader = New StreamReader(Variables.Directory + "\LINEAR_ELASTIC_SLN_scaled-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            Reader2 = New StreamReader(Variables.Directory + "\VM-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            Reader3 = New StreamReader(Variables.Directory + "\LINEAR_ELASTIC_SLN_scaled-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            Writer = New StreamWriter(Variables.Directory + "\VM_scaled_bottom-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            Writer2 = New StreamWriter(Variables.Directory + "\VM_scaled_top-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            Writer3 = New StreamWriter(Variables.Directory + "\VM_scaled_envelope-STEP" + Convert.ToString(Variables.analysis) + ".txt")

            Dim data, data2, data3 As String
            Dim stringarray As String()
            Dim stringarray2 As String()
            Dim stringarray3 As String()
            data = Reader.ReadLine()
            Dim numberofelements As Integer = 0
            Dim pointelements As Integer = 0
            Dim separator As String() = New String() {" "}
            ' Rows tagged v, vst or t and rows tagged l or lt are counted separately, but both
            ' totals only size lininfo; s3 and s4 rows are not counted. A file without the " END"
            ' line fails once ReadLine returns Nothing.
            While data <> " END"
                stringarray = data.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If stringarray(0) = "v" Or stringarray(0) = "vst" Or stringarray(0) = "t" Then
                    numberofelements += 1
                ElseIf stringarray(0) = "l" Or stringarray(0) = "lt" Then
                    pointelements += 1
                End If
                data = Reader.ReadLine()
            End While
            Reader.Close()
            ' One row per counted line and three columns for the three stress values; with three v
            ' rows and two l rows, lininfo is 5 by 3.
            Dim lininfo(numberofelements + pointelements - 1, 2) As Single
            Dim elements As String
            data2 = Reader2.ReadLine()
            ' elements holds the next free row of lininfo as text. Each store converts it to a
            ' number, adds one and keeps the result as text.
            elements = CStr(0)
            ' This step's maxima restart at zero, so only values above zero can raise them.
            Variables.vmBottomMax(Variables.analysis - 1) = 0.0
            Variables.vmTopMax(Variables.analysis - 1) = 0.0
            Variables.vmEnvelopeMax(Variables.analysis - 1) = 0.0
            Do While data2 <> " END"
                stringarray2 = data2.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                ' Both branches store the same three columns. Each VM row fills the next lininfo
                ' row in file order, so the VM rows must line up with the solution rows that the
                ' third pass walks.
                If stringarray2(0) = "v" Or stringarray2(0) = "vst" Or stringarray2(0) = "t" Then
                    lininfo(CInt(elements), 0) = CSng(stringarray2(1))
                    lininfo(CInt(elements), 1) = CSng(stringarray2(2))
                    lininfo(CInt(elements), 2) = CSng(stringarray2(3))
                    elements = CDbl(elements) + 1
                ElseIf stringarray2(0) = "l" Or stringarray2(0) = "lt" Then
                    lininfo(CInt(elements), 0) = CSng(stringarray2(1))
                    lininfo(CInt(elements), 1) = CSng(stringarray2(2))
                    lininfo(CInt(elements), 2) = CSng(stringarray2(3))
                    elements = CDbl(elements) + 1
                End If
                ' These checks run for every line whatever its tag, so each line of the VM file
                ' needs at least four fields. A positive MaxVtoDisplay caps the maximum: with
                ' values 250 and 400 and a cap of 300, the maximum goes to 250, then 400 is
                ' clipped to 300, so the stored 400 later writes 1.333.
                If stringarray2(1) > Variables.vmBottomMax(Variables.analysis - 1) Then
                    Variables.vmBottomMax(Variables.analysis - 1) = CSng(stringarray2(1))
                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.vmBottomMax(Variables.analysis - 1) Then
                            Variables.vmBottomMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If
                ' The second column feeds vmTopMax and the third feeds vmEnvelopeMax, each under
                ' the same cap.
                If stringarray2(2) > Variables.vmTopMax(Variables.analysis - 1) Then
                    Variables.vmTopMax(Variables.analysis - 1) = CSng(stringarray2(2))
                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.vmTopMax(Variables.analysis - 1) Then
                            Variables.vmTopMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If
                If stringarray2(3) > Variables.vmEnvelopeMax(Variables.analysis - 1) Then
                    Variables.vmEnvelopeMax(Variables.analysis - 1) = CSng(stringarray2(3))
                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.vmEnvelopeMax(Variables.analysis - 1) Then
                            Variables.vmEnvelopeMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If
                data2 = Reader2.ReadLine()

            Loop

            ' A column with no positive value keeps a maximum of zero; replacing it with 0.0001
            ' keeps the later divisions from dividing by zero.
            If Variables.vmTopMax(Variables.analysis - 1) = 0 Then
                Variables.vmTopMax(Variables.analysis - 1) = 0.0001
            End If
            If Variables.vmBottomMax(Variables.analysis - 1) = 0 Then
                Variables.vmBottomMax(Variables.analysis - 1) = 0.0001
            End If
            If Variables.vmEnvelopeMax(Variables.analysis - 1) = 0 Then
                Variables.vmEnvelopeMax(Variables.analysis - 1) = 0.0001
            End If
            Reader2.Close()

            data3 = Reader3.ReadLine()
            Dim elements3 As Integer
            elements3 = 0
            ' Each output line repeats the tag and the three coordinates, then adds the stored
            ' value divided by the column maximum; for example, 150 with a maximum of 300 writes
            ' 0.5. elements3 selects the lininfo row used for the line.
            Do While data3 <> " END"
                stringarray3 = data3.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If stringarray3(0) = "v" Then
                    Writer.WriteLine("v    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 0) / Variables.vmBottomMax(Variables.analysis - 1)))
                    Writer2.WriteLine("v    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 1) / Variables.vmTopMax(Variables.analysis - 1)))
                    Writer3.WriteLine("v    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 2) / Variables.vmEnvelopeMax(Variables.analysis - 1)))
                    elements3 += 1
                ElseIf stringarray3(0) = "vst" Then
                    Writer.WriteLine("vst    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 0) / Variables.vmBottomMax(Variables.analysis - 1)))
                    Writer2.WriteLine("vst    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 1) / Variables.vmTopMax(Variables.analysis - 1)))
                    Writer3.WriteLine("vst    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 2) / Variables.vmEnvelopeMax(Variables.analysis - 1)))
                    elements3 += 1
                ElseIf stringarray3(0) = "t" Then
                    Writer.WriteLine("t    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 0) / Variables.vmBottomMax(Variables.analysis - 1)))
                    Writer2.WriteLine("t    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 1) / Variables.vmTopMax(Variables.analysis - 1)))
                    Writer3.WriteLine("t    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 2) / Variables.vmEnvelopeMax(Variables.analysis - 1)))
                    elements3 += 1
                ElseIf stringarray3(0) = "l" Or stringarray3(0) = "lt" Then
                    ' Rows tagged lt are written with the tag l, so the outputs carry only the
                    ' tags v, vst, t, l, s3 and s4.
                    Writer.WriteLine("l    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 0) / Variables.vmBottomMax(Variables.analysis - 1)))
                    Writer2.WriteLine("l    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 1) / Variables.vmTopMax(Variables.analysis - 1)))
                    Writer3.WriteLine("l    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3) + "    " + CStr(lininfo(elements3, 2) / Variables.vmEnvelopeMax(Variables.analysis - 1)))
                    elements3 += 1
                ElseIf stringarray3(0) = "s3" Then
                    ' Support rows keep their coordinates and get no stress value.
                    Writer.WriteLine("s3    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    Writer2.WriteLine("s3    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    Writer3.WriteLine("s3    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    elements3 += 1
                ElseIf stringarray3(0) = "s4" Then
                    Writer.WriteLine("s4    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    Writer2.WriteLine("s4    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    Writer3.WriteLine("s4    " + stringarray3(1) + "    " + stringarray3(2) + "    " + stringarray3(3))
                    elements3 += 1
                End If
                data3 = Reader3.ReadLine()
            Loop

            Reader3.Close()
            ' The closing " END" line is the marker the readers in this module stop on.
            Writer.WriteLine(" END")
            Writer2.WriteLine(" END")
            Writer3.WriteLine(" END")

            ' Closing flushes the writers; the Finally closes them again, which has no effect on a
            ' stream that is already closed.
            Writer.Close()
            Writer2.Close()
            Writer3.Close()

        Catch ex As Exception
            ' The message box is the only report, since the method returns normally and the caller
            ' cannot tell that it failed.
            MessageBox.Show(ex.Message)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            If Reader2 IsNot Nothing Then Reader2.Close()
            If Reader3 IsNot Nothing Then Reader3.Close()
            If Writer IsNot Nothing Then Writer.Close()
            If Writer2 IsNot Nothing Then Writer2.Close()
            If Writer3 IsNot Nothing Then Writer3.Close()
        End Try

    End Sub


    '-------------------------------------------------------------------------------------------------------------------
    '
    'Reading deformed shape and drawing on screen
    'This function reads the deformed shape input file and draws the necessary information on screen
    '
    '-------------------------------------------------------------------------------------------------------------------
    Public Sub ReadVMFile(ByRef FileName4 As String)
        ' Reads the file named by FileName4 up to five times, once per drawing pass. For v, vst,
        ' t, l and lt rows, the fifth field is parsed into a color.
        Dim Reader, Reader2, ReaderSupp, ReaderSupp2 As StreamReader
        Dim data, data2, datasupp, datasupp2 As String
        Dim stringarray, stringarray2, stringarraysupp As String()
        Dim counter, counteraux As Double
        counter = 0
        counteraux = 0

        Reader = New StreamReader(FileName4)
        data = Reader.ReadLine()
        ' Filled faces use a depth offset from Functions.offset for the current perspective
        ' setting, and the outline pass uses the negated offset. This keeps faces and their edges
        ' apart in depth.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0, Functions.offset(Variables.perspectiveView))

        ' This Begin only pairs with the End issued at the first vertex, because the first v or
        ' vst row, and every fourth one after it, closes the open batch and starts a new Quads
        ' batch.
        GL.Begin(PrimitiveType.Quads)
        Dim separator As String() = New String() {" "}
        ' The Finally closes the first reader even when a line fails to parse. The exception still
        ' reaches the caller, and the later passes do not run.
        Try
        While data <> " END"
            stringarray = data.Split(separator, StringSplitOptions.RemoveEmptyEntries)
            If stringarray(0) = "v" Or stringarray(0) = "vst" Then
                counter = counter + 1
                ' IEEERemainder(counter, 4) is 1 for counters 1, 5, 9 and so on, so each group of
                ' four rows opens a fresh Quads batch. In the same way, every third t row, counted
                ' separately in counteraux, opens a Triangles batch.
                If IEEERemainder(counter, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                ' Functions.rgbColor turns the normalized value into a color, which is then read
                ' from Variables.result.
                Functions.rgbColor(Convert.ToDouble(stringarray(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(stringarray(1)), Convert.ToDouble(stringarray(2)), Convert.ToDouble(stringarray(3)))
            ElseIf stringarray(0) = "t" Then
                counteraux = counteraux + 1
                If IEEERemainder(counteraux, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                Functions.rgbColor(Convert.ToDouble(stringarray(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(stringarray(1)), Convert.ToDouble(stringarray(2)), Convert.ToDouble(stringarray(3)))
            End If
            data = Reader.ReadLine()
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetFill)
        Finally
            Reader.Close()
        End Try

        ' Second pass: consecutive l and lt rows become line segment endpoints, two per segment,
        ' colored by their values like the faces.
        Reader2 = New StreamReader(FileName4)
        data2 = Reader2.ReadLine()
        GL.LineWidth(1)
        GL.Begin(PrimitiveType.Lines)
        While data2 <> " END"
            stringarray2 = data2.Split(separator, StringSplitOptions.RemoveEmptyEntries)
            If stringarray2(0) = "l" Or stringarray2(0) = "lt" Then
                Functions.rgbColor(Convert.ToDouble(stringarray2(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(stringarray2(1)), Convert.ToDouble(stringarray2(2)), Convert.ToDouble(stringarray2(3)))
            End If
            data2 = Reader2.ReadLine()
        End While
        GL.End()
        Reader2.Close()

        ReaderSupp = New StreamReader(FileName4)
        datasupp = ReaderSupp.ReadLine()
        ' Third pass redraws the same quads and triangles with the same batching, now as black
        ' edges in line polygon mode. The polygon mode stays Line after the method returns.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0, -Functions.offset(Variables.perspectiveView))

        GL.Begin(PrimitiveType.Quads)
        counter = 0
        counteraux = 0
        While datasupp <> " END"
            stringarray = datasupp.Split(separator, StringSplitOptions.RemoveEmptyEntries)
            If stringarray(0) = "v" Or stringarray(0) = "vst" Then
                counter = counter + 1
                If IEEERemainder(counter, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Drawing.Color.Black)
                GL.Vertex3(Convert.ToDouble(stringarray(1)), Convert.ToDouble(stringarray(2)), Convert.ToDouble(stringarray(3)))
            ElseIf stringarray(0) = "t" Then
                counteraux = counteraux + 1
                If IEEERemainder(counteraux, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Drawing.Color.Black)
                GL.Vertex3(Convert.ToDouble(stringarray(1)), Convert.ToDouble(stringarray(2)), Convert.ToDouble(stringarray(3)))
            End If
            datasupp = ReaderSupp.ReadLine()
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        ReaderSupp.Close()

        ' Supports are drawn only when displaySupports is 1: s3 rows as red triangle outlines,
        ' then s4 rows as red quad outlines, each from its own full read of the file.
        If Variables.displaySupports = 1 Then
            ReaderSupp = New StreamReader(FileName4)
            datasupp = ReaderSupp.ReadLine()
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(Variables.perspectiveView))

            GL.Begin(PrimitiveType.Triangles)
            While datasupp <> " END"
                stringarray = datasupp.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If stringarray(0) = "s3" Then
                    GL.Color3(Drawing.Color.Red)
                    GL.Vertex3(Convert.ToDouble(stringarray(1)), Convert.ToDouble(stringarray(2)), Convert.ToDouble(stringarray(3)))
                End If
                datasupp = ReaderSupp.ReadLine()
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            ReaderSupp.Close()
            ReaderSupp2 = New StreamReader(FileName4)
            datasupp2 = ReaderSupp2.ReadLine()
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(Variables.perspectiveView))

            GL.Begin(PrimitiveType.Quads)
            Dim separator2 As String() = New String() {" "}
            While datasupp2 <> " END"
                stringarraysupp = datasupp2.Split(separator2, StringSplitOptions.RemoveEmptyEntries)
                If stringarraysupp(0) = "s4" Then
                    GL.Color3(Drawing.Color.Red)
                    GL.Vertex3(Convert.ToDouble(stringarraysupp(1)), Convert.ToDouble(stringarraysupp(2)), Convert.ToDouble(stringarraysupp(3)))
                End If
                datasupp2 = ReaderSupp2.ReadLine()
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            ReaderSupp2.Close()
        End If

    End Sub

End Module
End Namespace
