' Turns per-step stress output into three value files and draws one of them with OpenGL.
' WriteSyzStress counts the geometry rows of the scaled solution file and loads the three matching
' stress columns from the SIGYZ file, recording per-step minima and maxima in arrays kept outside
' the routine and indexed by analysis - 1. It then rewrites each geometry row with its value
' rescaled by those bounds into bottom, top and envelope files. ReadSyzFile takes one such file
' and reads it once per drawing pass: filled coloured faces, coloured line segments, black face
' outlines and, when supports are shown, red support outlines. Both routines branch on the tag in
' the first column and stop at the line " END".
Imports System.IO
Imports OpenTK.Graphics.OpenGL


Namespace IO
Partial Module VB

    ''' <summary>
    ''' Works on step number analysis, so every syz bound array needs at least analysis entries.
    ''' Each StreamWriter is opened in overwrite mode, so the three output files are rebuilt from
    ''' scratch on every call.
    ''' </summary>
    Sub WriteSyzStress()

        Dim words, words_final, words_sln_sclld_Dltn As String
        Dim AllatString, AllatString_final, AllatString_sln_sclld_Dltn As String()
        Dim SigTopCount, SigTopCount_sln_sclld_Dltn As Integer
        Dim counter As String
        Dim counter_final As Integer
        Dim fileReader, fileReader_final, fileReader_sln_sclld_Dltn As System.IO.StreamReader
        Dim streamOut, streamOut_final, streamOut_SYZ_Env As System.IO.StreamWriter
        ' One row per v, vst, t, l or lt row, in file order. Columns 0, 1 and 2 hold the values
        ' later written to the bottom, top and envelope files respectively.
        Dim SigTopArray(,) As Single
        Dim ex As System.Exception

        ' Any exception ends the routine with its message, and output files may hold only part of
        ' their rows.
        Try
            ' The same solution file is opened twice: this reader only counts rows, and
            ' fileReader_sln_sclld_Dltn below copies its geometry into the outputs.
            fileReader = New System.IO.StreamReader(Variables.Directory + "\LINEAR_ELASTIC_SLN_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            ' SIGYZ supplies the stress values. Its tagged rows are consumed by position, so they
            ' are expected in the same order as the tagged rows of the solution file.
            fileReader_final = New System.IO.StreamReader(Variables.Directory + "\SIGYZ-STEP" & Convert.ToString(analysis) & ".txt")
            fileReader_sln_sclld_Dltn = New System.IO.StreamReader(Variables.Directory + "\LINEAR_ELASTIC_SLN_scaled-STEP" & Convert.ToString(analysis) & ".txt")

            streamOut = New System.IO.StreamWriter(Variables.Directory + "\SIGYZ_scaled_bottom-STEP" & Convert.ToString(analysis) & ".txt")
            streamOut_final = New System.IO.StreamWriter(Variables.Directory + "\SIGYZ_scaled_top-STEP" & Convert.ToString(analysis) & ".txt")
            streamOut_SYZ_Env = New System.IO.StreamWriter(Variables.Directory + "\SIGYZ_scaled_envelope-STEP" & Convert.ToString(analysis) & ".txt")

            words = fileReader.ReadLine()
            SigTopCount = 0
            SigTopCount_sln_sclld_Dltn = 0
            Dim delimiters() As String = New String() {" "}

            ' If the " END" line is missing, ReadLine returns Nothing and Split on it throws,
            ' which the Catch reports. A blank line fails on index 0 in the same way.
            While words <> " END"
                AllatString = words.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                ' Faces and lines are counted separately, but only their sum sizes the array. The
                ' s3 and s4 rows are not counted.
                If AllatString(0) = "v" Or AllatString(0) = "vst" Or AllatString(0) = "t" Then
                    SigTopCount = SigTopCount + 1
                ElseIf AllatString(0) = "l" Or AllatString(0) = "lt" Then
                    SigTopCount_sln_sclld_Dltn = SigTopCount_sln_sclld_Dltn + 1
                End If
                words = fileReader.ReadLine
            End While
            fileReader.Close()

            ' For example, 6 face rows and 2 line rows give rows 0 to 7, each with three columns.
            ReDim SigTopArray(0 To SigTopCount + SigTopCount_sln_sclld_Dltn - 1, 0 To 2)

            words_final = fileReader_final.ReadLine()
            counter = 0

            ' Every bound starts at 0, so a maximum never ends below 0 and a minimum never above
            ' 0. For example, values all between 2 and 10 are still scaled from 0, so 5 maps to
            ' 0.5.
            syzBottomMax(analysis - 1) = 0
            syzTopMax(analysis - 1) = 0
            syzEnvelopeMax(analysis - 1) = 0
            syzBottomMin(analysis - 1) = 0
            syzTopMin(analysis - 1) = 0
            syzEnvelopeMin(analysis - 1) = 0

            While words_final <> " END"
                AllatString_final = words_final.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                If AllatString_final(0) = "v" Or AllatString_final(0) = "vst" Or AllatString_final(0) = "t" Then
                    ' Both branches store the same three columns. counter is the next free row and
                    ' follows the order that the counting pass saw.
                    SigTopArray(counter, 0) = CType(AllatString_final(1), Single)
                    SigTopArray(counter, 1) = CType(AllatString_final(2), Single)
                    SigTopArray(counter, 2) = CType(AllatString_final(3), Single)
                    counter = counter + 1  'keeps track of proper dimension of SigTopArray.
                ElseIf AllatString_final(0) = "l" Or AllatString_final(0) = "lt" Then
                    SigTopArray(counter, 0) = CType(AllatString_final(1), Single)
                    SigTopArray(counter, 1) = CType(AllatString_final(2), Single)
                    SigTopArray(counter, 2) = CType(AllatString_final(3), Single)
                    counter = counter + 1  'keeps track of proper dimension of SigTopArray.
                End If

                ' These comparisons run for every row, tagged or not. They compare the text field
                ' with a Single, so VB converts the string to a number. A non-numeric field or a
                ' row with fewer than four fields throws here.
                If AllatString_final(1) > syzBottomMax(analysis - 1) Then
                    syzBottomMax(analysis - 1) = CType(AllatString_final(1), Single)
                    ' A positive MaxVtoDisplay caps the maximum. Because the cap is reapplied
                    ' whenever a larger value appears, the result is the smaller of the true
                    ' maximum and the cap; for example, values 3, 8, 6 with a cap of 5 give 5.
                    ' Zero or a negative value means no cap, and minima are never capped.
                    If MaxVtoDisplay > 0 Then
                        If MaxVtoDisplay < syzBottomMax(analysis - 1) Then syzBottomMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If
                If AllatString_final(2) > syzTopMax(analysis - 1) Then
                    syzTopMax(analysis - 1) = CType(AllatString_final(2), Single)
                    If MaxVtoDisplay > 0 Then
                        If MaxVtoDisplay < syzTopMax(analysis - 1) Then syzTopMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If

                If AllatString_final(3) > syzEnvelopeMax(analysis - 1) Then
                    syzEnvelopeMax(analysis - 1) = CType(AllatString_final(3), Single)
                    If MaxVtoDisplay > 0 Then
                        If MaxVtoDisplay < syzEnvelopeMax(analysis - 1) Then syzEnvelopeMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If

                If AllatString_final(1) < syzBottomMin(analysis - 1) Then
                    syzBottomMin(analysis - 1) = CType(AllatString_final(1), Single)
                End If
                If AllatString_final(2) < syzTopMin(analysis - 1) Then
                    syzTopMin(analysis - 1) = CType(AllatString_final(2), Single)
                End If

                If AllatString_final(3) < syzEnvelopeMin(analysis - 1) Then
                    syzEnvelopeMin(analysis - 1) = CType(AllatString_final(3), Single)
                End If

                words_final = fileReader_final.ReadLine
            End While

            ' When every value was 0, both bounds stay 0 and the scaling below would divide 0 by
            ' 0. Setting the maximum to 0.0001 makes each value map to 0 instead.
            If syzTopMax(analysis - 1) = 0 And syzTopMin(analysis - 1) = 0 Then
                syzTopMin(analysis - 1) = 0
                syzTopMax(analysis - 1) = 0.0001
            End If

            If syzBottomMax(analysis - 1) = 0 And syzBottomMin(analysis - 1) = 0 Then
                syzBottomMin(analysis - 1) = 0
                syzBottomMax(analysis - 1) = 0.0001
            End If

            If syzEnvelopeMax(analysis - 1) = 0 And syzEnvelopeMin(analysis - 1) = 0 Then
                syzEnvelopeMin(analysis - 1) = 0
                syzEnvelopeMax(analysis - 1) = 0.0001
            End If

            fileReader_final.Close()

            words_sln_sclld_Dltn = fileReader_sln_sclld_Dltn.ReadLine()
            counter_final = 0

            ' Coordinates come from the solution file and the value from SigTopArray row
            ' counter_final. That running index advances once per row written.
            While words_sln_sclld_Dltn <> " END"
                AllatString_sln_sclld_Dltn = words_sln_sclld_Dltn.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)

                If AllatString_sln_sclld_Dltn(0) = "v" Then

                    ' Value = (v - min) / (max - min). With a bottom min of -2 and max of 6, a
                    ' stored 2 becomes 4 / 8 = 0.5. A value above a capped maximum comes out above
                    ' 1.
                    streamOut.WriteLine("v    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 0) - syzBottomMin(analysis - 1)) / (syzBottomMax(analysis - 1) - syzBottomMin(analysis - 1)), String))
                    streamOut_final.WriteLine("v    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 1) - syzTopMin(analysis - 1)) / (syzTopMax(analysis - 1) - syzTopMin(analysis - 1)), String))
                    streamOut_SYZ_Env.WriteLine("v    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 2) - syzEnvelopeMin(analysis - 1)) / (syzEnvelopeMax(analysis - 1) - syzEnvelopeMin(analysis - 1)), String))
                    counter_final = counter_final + 1
                ElseIf AllatString_sln_sclld_Dltn(0) = "vst" Then
                    streamOut.WriteLine("vst    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 0) - syzBottomMin(analysis - 1)) / (syzBottomMax(analysis - 1) - syzBottomMin(analysis - 1)), String))
                    streamOut_final.WriteLine("vst    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 1) - syzTopMin(analysis - 1)) / (syzTopMax(analysis - 1) - syzTopMin(analysis - 1)), String))
                    streamOut_SYZ_Env.WriteLine("vst    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 2) - syzEnvelopeMin(analysis - 1)) / (syzEnvelopeMax(analysis - 1) - syzEnvelopeMin(analysis - 1)), String))
                    counter_final = counter_final + 1
                ElseIf AllatString_sln_sclld_Dltn(0) = "t" Then
                    streamOut.WriteLine("t    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 0) - syzBottomMin(analysis - 1)) / (syzBottomMax(analysis - 1) - syzBottomMin(analysis - 1)), String))
                    streamOut_final.WriteLine("t    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 1) - syzTopMin(analysis - 1)) / (syzTopMax(analysis - 1) - syzTopMin(analysis - 1)), String))
                    streamOut_SYZ_Env.WriteLine("t    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 2) - syzEnvelopeMin(analysis - 1)) / (syzEnvelopeMax(analysis - 1) - syzEnvelopeMin(analysis - 1)), String))
                    counter_final = counter_final + 1
                ElseIf AllatString_sln_sclld_Dltn(0) = "l" Or AllatString_sln_sclld_Dltn(0) = "lt" Then
                    ' Both l and lt rows are written with the tag l, so ReadSyzFile treats them
                    ' alike.
                    streamOut.WriteLine("l    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 0) - syzBottomMin(analysis - 1)) / (syzBottomMax(analysis - 1) - syzBottomMin(analysis - 1)), String))
                    streamOut_final.WriteLine("l    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 1) - syzTopMin(analysis - 1)) / (syzTopMax(analysis - 1) - syzTopMin(analysis - 1)), String))
                    streamOut_SYZ_Env.WriteLine("l    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3) + "    " + CType((SigTopArray(counter_final, 2) - syzEnvelopeMin(analysis - 1)) / (syzEnvelopeMax(analysis - 1) - syzEnvelopeMin(analysis - 1)), String))
                    counter_final = counter_final + 1
                ElseIf AllatString_sln_sclld_Dltn(0) = "s3" Then
                    'support reaction
                    streamOut.WriteLine("s3    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    ' Support rows carry only coordinates, so no fifth column is written for them.
                    ' ReadSyzFile reads a fifth column only for v, vst, t, l and lt rows.
                    streamOut_final.WriteLine("s3    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    streamOut_SYZ_Env.WriteLine("s3    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    counter_final = counter_final + 1
                ElseIf AllatString_sln_sclld_Dltn(0) = "s4" Then
                    streamOut.WriteLine("s4    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    streamOut_final.WriteLine("s4    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    streamOut_SYZ_Env.WriteLine("s4    " + AllatString_sln_sclld_Dltn(1) + "    " + AllatString_sln_sclld_Dltn(2) + "    " + AllatString_sln_sclld_Dltn(3))
                    counter_final = counter_final + 1
                End If

                words_sln_sclld_Dltn = fileReader_sln_sclld_Dltn.ReadLine()
            End While
            fileReader_sln_sclld_Dltn.Close()
            ' This terminator is what every reading loop in ReadSyzFile waits for.
            streamOut.WriteLine(" END")
            streamOut_final.WriteLine(" END")
            streamOut_SYZ_Env.WriteLine(" END")

            streamOut.Close()
            streamOut_final.Close()
            streamOut_SYZ_Env.Close()

        Catch ex
            MessageBox.Show(ex.Message)
        Finally
            ' Closes every stream that was opened, so a failure partway still releases the files.
            ' On success the streams were already closed, and closing them again has no further
            ' effect.
            If fileReader IsNot Nothing Then fileReader.Close()
            If fileReader_final IsNot Nothing Then fileReader_final.Close()
            If fileReader_sln_sclld_Dltn IsNot Nothing Then fileReader_sln_sclld_Dltn.Close()
            If streamOut IsNot Nothing Then streamOut.Close()
            If streamOut_final IsNot Nothing Then streamOut_final.Close()
            If streamOut_SYZ_Env IsNot Nothing Then streamOut_SYZ_Env.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Expects a file in the format WriteSyzStress writes, with a value in the fifth column of v,
    ''' vst, t, l and lt rows. It issues GL calls directly, so an OpenGL context must be current on
    ''' the calling thread. The file is reopened for each pass because each pass draws a different
    ''' primitive kind with different GL state.
    ''' </summary>
    Sub ReadSyzFile(ByRef FileName8 As String)

        Dim words, words2 As String, i As Double = 0, i2 As Double = 0
        Dim AllatString, Stress As String()
        Dim reader, reader2 As System.IO.StreamReader

        reader = New System.IO.StreamReader(FileName8)
        words = reader.ReadLine

        ' Filled faces are pushed back by offset(perspectiveView) depth units, while the outline
        ' passes use the negated offset. This lets outlines pass the depth test over the faces
        ' they lie on.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0.0, offset(perspectiveView))
        ' Begin is issued before the Try so that the End in the Finally always has an open block
        ' to close.
        GL.Begin(PrimitiveType.Quads)
        Try

        Dim delimiters() As String = New String() {" "}
        While words <> " END"

            AllatString = words.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)

            If AllatString(0) = "v" Or AllatString(0) = "vst" Then
                ' i counts face vertices. IEEERemainder(i, 4) is 1 only for i = 1, 5, 9 and so on
                ' (for i = 3 it is -1), so every fourth vertex closes the open block and starts a
                ' new Quads block. This relies on each quad's four vertices being consecutive v or
                ' vst rows.
                i = i + 1
                If (Math.IEEERemainder(i, 4) = 1) Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If

                ' rgbColor fills result with a colour for the value in column 4. The colour is set
                ' before the vertex so that the vertex takes it.
                rgbColor(Convert.ToDouble(AllatString(4)))
                gl.Color3(result(0), result(1), result(2))

                GL.Vertex3(Convert.ToDouble(AllatString(1)), Convert.ToDouble(AllatString(2)), Convert.ToDouble(AllatString(3)))
            ElseIf AllatString(0) = "t" Then
                ' Triangles keep their own counter, i2, and start a new Triangles block at i2 = 1,
                ' 4, 7 and so on. A t vertex that is not first in its group goes into whichever
                ' block is open.
                i2 = i2 + 1
                If (Math.IEEERemainder(i2, 3) = 1) Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If

                rgbColor(Convert.ToDouble(AllatString(4)))
                gl.Color3(result(0), result(1), result(2))

                GL.Vertex3(Convert.ToDouble(AllatString(1)), Convert.ToDouble(AllatString(2)), Convert.ToDouble(AllatString(3)))
            End If
            words = reader.ReadLine
        End While
        Finally
            ' Ends the open block, turns off the fill offset and closes the reader even if a row
            ' fails to parse. The exception still propagates to the caller, and the later passes
            ' do not run.
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetFill)
            reader.Close()
        End Try

        reader2 = New System.IO.StreamReader(FileName8)
        words2 = reader2.ReadLine
        GL.LineWidth(1.0)
        ' In Lines mode each pair of consecutive l or lt vertices forms one segment, so line rows
        ' must come in pairs. OpenGL drops an unpaired last vertex.
        GL.Begin(PrimitiveType.Lines)
        Dim delimiters2() As String = New String() {" "}
        While words2 <> " END"

            AllatString = words2.Split(delimiters2, StringSplitOptions.RemoveEmptyEntries)

            If AllatString(0) = "l" Or AllatString(0) = "lt" Then
                rgbColor(Convert.ToDouble(AllatString(4)))
                gl.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(AllatString(1)), Convert.ToDouble(AllatString(2)), Convert.ToDouble(AllatString(3)))
            End If
            words2 = reader2.ReadLine
        End While
        GL.End()
        reader2.Close()

        Dim reader3 As StreamReader
        Dim words3 As String
        reader3 = New System.IO.StreamReader(FileName8)
        words3 = reader3.ReadLine
        'make the ends of the tetra and penta elements an outline.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0.0, -offset(perspectiveView))
        ' Repeats the face batching of the first pass with both counters reset to 0. It draws the
        ' same quads and triangles as black outlines in Line polygon mode.
        GL.Begin(PrimitiveType.Quads)
        i = 0
        i2 = 0
        Dim delimiters3() As String = New String() {" "}
        While words3 <> " END"

            Stress = words3.Split(delimiters3, StringSplitOptions.RemoveEmptyEntries)
            If Stress(0) = "v" Or Stress(0) = "vst" Then
                i = i + 1
                If (Math.IEEERemainder(i, 4) = 1) Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If

                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(Stress(1)), Convert.ToDouble(Stress(2)), Convert.ToDouble(Stress(3)))
            ElseIf Stress(0) = "t" Then
                i2 = i2 + 1
                If (Math.IEEERemainder(i2, 3) = 1) Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If

                GL.Color3(Color.Black)

                GL.Vertex3(Convert.ToDouble(Stress(1)), Convert.ToDouble(Stress(2)), Convert.ToDouble(Stress(3)))
            End If
            words3 = reader3.ReadLine
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)

        reader3.Close()

        ' Support outlines are drawn only when displaySupports is 1. In either case, polygon mode
        ' stays Line after this routine returns.
        If displaySupports = 1 Then
            Dim reader4 As StreamReader
            Dim words4 As String
            reader4 = New System.IO.StreamReader(FileName8)
            words4 = reader4.ReadLine
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0, -offset(perspectiveView))
            ' s3 rows are taken three at a time as red triangle outlines, with no block restarts,
            ' so they must come in runs of three. Only their coordinates are read.
            GL.Begin(PrimitiveType.Triangles)
            Dim delimiters4() As String = New String() {" "}
            While words4 <> " END"

                Stress = words4.Split(delimiters4, StringSplitOptions.RemoveEmptyEntries)
                If Stress(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(Stress(1)), Convert.ToDouble(Stress(2)), Convert.ToDouble(Stress(3)))
                End If
                words4 = reader4.ReadLine
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            reader4.Close()

            Dim reader5 As StreamReader
            Dim words5 As String
            reader5 = New System.IO.StreamReader(FileName8)
            words5 = reader5.ReadLine
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0, -offset(perspectiveView))
            ' s4 rows likewise form red quad outlines, four consecutive rows at a time.
            GL.Begin(PrimitiveType.Quads)
            Dim delimiters5() As String = New String() {" "}
            While words5 <> " END"

                Stress = words5.Split(delimiters4, StringSplitOptions.RemoveEmptyEntries)
                If Stress(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(Stress(1)), Convert.ToDouble(Stress(2)), Convert.ToDouble(Stress(3)))
                End If
                words5 = reader5.ReadLine
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            reader5.Close()
        End If

    End Sub

End Module
End Namespace
