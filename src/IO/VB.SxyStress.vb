' Converts a step's Sxy stress results into files with normalised values and draws such a file
' with OpenTK. WriteSxyStress pairs rows of the scaled solution file with SIGXY rows by position.
' It finds the bottom, top and envelope ranges for the current analysis step and writes one file
' per layer, with the value column normalised by that range. ReadSxyFile reads one of those files
' several times to draw coloured faces, coloured boundary lines, a black wireframe and,
' optionally, red support shapes. Both methods rely on the module-level step number, directory and
' per-step min/max arrays, and each read loop stops only at a line equal to " END".
Imports System.IO
Imports OpenTK.Graphics.OpenGL

Namespace IO
Partial Module VB

    ''' <summary>
    ''' Copies each node row of the scaled solution file for this step into three files (bottom,
    ''' top, envelope), each row with its Sxy value mapped to the step's range. Any failure ends the
    ''' method with its message through the catch below.
    ''' </summary>
    Public Sub WriteSxyStress()
        'let's write a program that scales sxy stresses
        Dim Nodereader As StreamReader = Nothing
        Dim Sxyreader As StreamReader = Nothing
        Dim Elementreader As StreamReader = Nothing
        Dim sxyBottomScaled As StreamWriter = Nothing
        Dim sxyTopScaled As StreamWriter = Nothing
        Dim sxyEnvelopeScaled As StreamWriter = Nothing
        Try
            ' Nodereader and Elementreader open the same scaled solution file: one to count its
            ' rows and one to copy its coordinates after the ranges are known.
            Nodereader = New StreamReader(Variables.Directory & "\LINEAR_ELASTIC_SLN_scaled-STEP" & analysis & ".txt")
            Sxyreader = New StreamReader(Variables.Directory & "\SIGXY-STEP" & analysis & ".txt")
            Elementreader = New StreamReader(Variables.Directory & "\LINEAR_ELASTIC_SLN_scaled-STEP" & analysis & ".txt")

            ' Each StreamWriter creates or overwrites its file as soon as it is constructed, even
            ' if a later step fails.
            sxyBottomScaled = New StreamWriter(Variables.Directory & "\SIGXY_scaled_bottom-STEP" & analysis & ".txt")
            sxyTopScaled = New StreamWriter(Variables.Directory & "\SIGXY_scaled_top-STEP" & analysis & ".txt")
            sxyEnvelopeScaled = New StreamWriter(Variables.Directory & "\SIGXY_scaled_envelope-STEP" & analysis & ".txt")

            Dim scale As String
            Dim vertex() As String
            Dim variable As String
            Dim stress() As String
            Dim element As String
            Dim elementData() As String
            Dim count As Integer
            Dim count6 As Integer
            'let's count the number of nodes we have - it is the same as the number of sig xx
            scale = Nodereader.ReadLine
            ' count collects v, vst and t rows and count6 collects l and lt rows; only their sum
            ' is used, to size the stress table.
            count = 0
            count6 = 0
            ' A single space is the separator, and RemoveEmptyEntries lets runs of spaces act as
            ' one. An empty line yields an empty array, so vertex(0) throws and the catch below
            ' reports it.
            Dim delimiter() As String = {" "}
            ' ReadLine returns Nothing at end of file; Nothing compares unequal to " END", so a
            ' file without that line ends in a NullReferenceException on Split, which the catch
            ' reports.
            While scale <> " END"
                vertex = scale.Split(delimiter, System.StringSplitOptions.RemoveEmptyEntries)
                If vertex(0) = "v" Or vertex(0) = "vst" Or vertex(0) = "t" Then
                    count = count + 1
                ElseIf vertex(0) = "l" Or vertex(0) = "lt" Then
                    count6 = count6 + 1
                End If
                scale = Nodereader.ReadLine
            End While
            Nodereader.Close()
            ' There is one row per counted node and three columns: bottom, top and envelope Sxy.
            Dim sxyScale(count + count6 - 1, 2) As Single

            variable = Sxyreader.ReadLine
            Dim counter As String = 0
            ' All six per-step extremes start at zero, so each range always contains zero. For
            ' example, if every bottom value is positive, the bottom minimum stays 0.
            sxyBottomMax(analysis - 1) = 0
            sxyTopMax(analysis - 1) = 0
            sxyEnvelopeMax(analysis - 1) = 0
            sxyBottomMin(analysis - 1) = 0
            sxyTopMin(analysis - 1) = 0
            sxyEnvelopeMin(analysis - 1) = 0
            ' Rows are stored in the order they appear. The nth v/vst/t/l/lt row of the SIGXY file
            ' is later paired by index with a row of the scaled solution file.
            While variable <> " END"
                stress = variable.Split(delimiter, System.StringSplitOptions.RemoveEmptyEntries)
                If stress(0) = "v" Or stress(0) = "vst" Or stress(0) = "t" Then
                    sxyScale(counter, 0) = stress(1)
                    sxyScale(counter, 1) = stress(2)
                    sxyScale(counter, 2) = stress(3)
                    counter = counter + 1
                ElseIf stress(0) = "l" Or stress(0) = "lt" Then
                    sxyScale(counter, 0) = stress(1)
                    sxyScale(counter, 1) = stress(2)
                    sxyScale(counter, 2) = stress(3)
                    counter = counter + 1
                End If
                'let's keep a record of the greatest stress in the qgrid
                If stress(1) > sxyBottomMax(analysis - 1) Then
                    sxyBottomMax(analysis - 1) = stress(1)
                    ' A positive MaxVtoDisplay caps the maximum. For example, with a cap of 2 and
                    ' values up to 3, the maximum stays 2, so a value of 3 scales above 1.
                    If MaxVtoDisplay > 0 AndAlso MaxVtoDisplay < sxyBottomMax(analysis - 1) Then
                        sxyBottomMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If
                If stress(2) > sxyTopMax(analysis - 1) Then
                    sxyTopMax(analysis - 1) = stress(2)
                    If MaxVtoDisplay > 0 AndAlso MaxVtoDisplay < sxyTopMax(analysis - 1) Then
                        sxyTopMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If
                If stress(3) > sxyEnvelopeMax(analysis - 1) Then
                    sxyEnvelopeMax(analysis - 1) = stress(3)
                    If MaxVtoDisplay > 0 AndAlso MaxVtoDisplay < sxyEnvelopeMax(analysis - 1) Then
                        sxyEnvelopeMax(analysis - 1) = MaxVtoDisplay
                    End If
                End If

                'let's keep a record of the smallest stress in the qgrid
                If stress(1) < sxyBottomMin(analysis - 1) Then
                    sxyBottomMin(analysis - 1) = stress(1)
                End If
                If stress(2) < sxyTopMin(analysis - 1) Then
                    sxyTopMin(analysis - 1) = stress(2)
                End If
                If stress(3) < sxyEnvelopeMin(analysis - 1) Then
                    sxyEnvelopeMin(analysis - 1) = stress(3)
                End If
                variable = Sxyreader.ReadLine
            End While
            ' If a layer was all zero, both its extremes are still 0 and the divisor below would
            ' be 0. A maximum of 0.0001 avoids that, and every value then scales to 0.
            If sxyTopMax(Variables.analysis - 1) = 0 And sxyTopMin(Variables.analysis - 1) = 0 Then
                sxyTopMin(analysis - 1) = 0
                sxyTopMax(analysis - 1) = 0.0001
            End If

            If sxyBottomMax(Variables.analysis - 1) = 0 And sxyBottomMin(Variables.analysis - 1) = 0 Then
                sxyBottomMin(analysis - 1) = 0
                sxyBottomMax(analysis - 1) = 0.0001
            End If
            If sxyEnvelopeMax(Variables.analysis - 1) = 0 And sxyEnvelopeMin(Variables.analysis - 1) = 0 Then
                sxyEnvelopeMin(analysis - 1) = 0
                sxyEnvelopeMax(analysis - 1) = 0.0001
            End If
            Sxyreader.Close()

            ' This third pass writes output rows in the same order as the scaled solution file.
            ' rowIndex picks the matching stress row, and the s3 and s4 branches also advance it.
            element = Elementreader.ReadLine
            Dim rowIndex As Integer
            rowIndex = 0
            While element <> " END"
                elementData = element.Split(delimiter, System.StringSplitOptions.RemoveEmptyEntries)
                ' Each value is scaled as (value − min) / (max − min). For example, with min −1
                ' and max 3, a value of 1 becomes 2 / 4 = 0.5, and the minimum itself becomes 0.
                If elementData(0) = "v" Then
                    sxyBottomScaled.WriteLine("v    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 0) - sxyBottomMin(analysis - 1)) / (sxyBottomMax(analysis - 1) - sxyBottomMin(analysis - 1)))
                    sxyTopScaled.WriteLine("v    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 1) - sxyTopMin(analysis - 1)) / (sxyTopMax(analysis - 1) - sxyTopMin(analysis - 1)))
                    sxyEnvelopeScaled.WriteLine("v    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 2) - sxyEnvelopeMin(analysis - 1)) / (sxyEnvelopeMax(analysis - 1) - sxyEnvelopeMin(analysis - 1)))
                    rowIndex = rowIndex + 1
                ElseIf elementData(0) = "vst" Then
                    sxyBottomScaled.WriteLine("vst    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 0) - sxyBottomMin(analysis - 1)) / (sxyBottomMax(analysis - 1) - sxyBottomMin(analysis - 1)))
                    sxyTopScaled.WriteLine("vst    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 1) - sxyTopMin(analysis - 1)) / (sxyTopMax(analysis - 1) - sxyTopMin(analysis - 1)))
                    sxyEnvelopeScaled.WriteLine("vst    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 2) - sxyEnvelopeMin(analysis - 1)) / (sxyEnvelopeMax(analysis - 1) - sxyEnvelopeMin(analysis - 1)))
                    rowIndex = rowIndex + 1
                ElseIf elementData(0) = "t" Then
                    sxyBottomScaled.WriteLine("t    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 0) - sxyBottomMin(analysis - 1)) / (sxyBottomMax(analysis - 1) - sxyBottomMin(analysis - 1)))
                    sxyTopScaled.WriteLine("t    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 1) - sxyTopMin(analysis - 1)) / (sxyTopMax(analysis - 1) - sxyTopMin(analysis - 1)))
                    sxyEnvelopeScaled.WriteLine("t    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 2) - sxyEnvelopeMin(analysis - 1)) / (sxyEnvelopeMax(analysis - 1) - sxyEnvelopeMin(analysis - 1)))
                    rowIndex = rowIndex + 1
                ElseIf elementData(0) = "l" Or elementData(0) = "lt" Then
                    sxyBottomScaled.WriteLine("l    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 0) - sxyBottomMin(analysis - 1)) / (sxyBottomMax(analysis - 1) - sxyBottomMin(analysis - 1)))
                    sxyTopScaled.WriteLine("l    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 1) - sxyTopMin(analysis - 1)) / (sxyTopMax(analysis - 1) - sxyTopMin(analysis - 1)))
                    sxyEnvelopeScaled.WriteLine("l    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3) & "    " & (sxyScale(rowIndex, 2) - sxyEnvelopeMin(analysis - 1)) / (sxyEnvelopeMax(analysis - 1) - sxyEnvelopeMin(analysis - 1)))
                    rowIndex = rowIndex + 1
                ElseIf elementData(0) = "s3" Then
                    sxyBottomScaled.WriteLine("s3    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    sxyTopScaled.WriteLine("s3    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    sxyEnvelopeScaled.WriteLine("s3    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    rowIndex = rowIndex + 1
                ElseIf elementData(0) = "s4" Then
                    sxyBottomScaled.WriteLine("s4    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    sxyTopScaled.WriteLine("s4    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    sxyEnvelopeScaled.WriteLine("s4    " & elementData(1) & "    " & elementData(2) & "    " & elementData(3))
                    rowIndex = rowIndex + 1
                End If
                element = Elementreader.ReadLine
            End While
            Elementreader.Close()
            ' The closing " END" line is the marker that the read loops here stop at.
            sxyBottomScaled.WriteLine(" END")
            sxyTopScaled.WriteLine(" END")
            sxyEnvelopeScaled.WriteLine(" END")
            sxyBottomScaled.Close()
            sxyTopScaled.Close()
            sxyEnvelopeScaled.Close()

        Catch ex As Exception
            ' Any error, including a missing file, a short row or unparsable text, is only shown
            ' to the user. Output files may then be left partly written.
            MessageBox.Show(ex.Message)
        Finally
            ' Close on a reader or writer that the normal path already closed has no further
            ' effect, so each one is closed here whichever way the Try ends.
            If Nodereader IsNot Nothing Then Nodereader.Close()
            If Sxyreader IsNot Nothing Then Sxyreader.Close()
            If Elementreader IsNot Nothing Then Elementreader.Close()
            If sxyBottomScaled IsNot Nothing Then sxyBottomScaled.Close()
            If sxyTopScaled IsNot Nothing Then sxyTopScaled.Close()
            If sxyEnvelopeScaled IsNot Nothing Then sxyEnvelopeScaled.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Draws one scaled Sxy file with the current OpenGL context, reading the file once per pass.
    ''' Each pass depends on the GL state the previous pass left behind, so the order of the passes
    ''' matters. Only the first pass is wrapped in Try/Finally, so a bad line in a later pass throws
    ''' to the caller and leaves that pass's reader open.
    ''' </summary>
    Public Sub ReadSxyFile(ByRef FileName7 As String)
        'let's try to read the file
        Dim reader As StreamReader = New StreamReader(FileName7)
        Dim line As String
        Dim vertex() As String
        line = reader.ReadLine
        'let's loop through the lines and draw the parts of the table we want
        Dim count As [Double]
        count = 0
        Dim count6 As [Double]
        count6 = 0
        Try
        ' The fill pass sets a positive polygon offset to push the faces slightly back in depth,
        ' so the black outlines drawn later with the opposite offset are not hidden by them.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0.0F, offset(perspectiveView))
        ' The first vertex always ends this empty Quads batch and starts a new one, so the opening
        ' Begin exists only to keep Begin and End paired.
        GL.Begin(PrimitiveType.Quads)
        Dim delimiter() As String = {" "}
        While line <> " END"
            vertex = line.Split(delimiter, System.StringSplitOptions.RemoveEmptyEntries)
            If vertex(0) = "v" Or vertex(0) = "vst" Then
                count += 1
                ' The count runs 1, 2, 3, 4, 5, and a new Quads batch starts at 1 and at 5.
                ' Grouping therefore assumes the v and vst rows come in uninterrupted sets of
                ' four; a t row in between switches the open batch to Triangles.
                If (count Mod 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                ' rgbColor is called for its effect on the shared result array, which must hold
                ' the colour for this value before Color3 reads it.
                Call rgbColor(Convert.ToDouble(vertex(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(vertex(1)), Convert.ToDouble(vertex(2)), Convert.ToDouble(vertex(3)))
            ElseIf vertex(0) = "t" Then
                count6 += 1
                ' Triangle batches restart at t counts 1, 4, 7, and so on, so t rows are expected
                ' in groups of three.
                If (count6 Mod 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                Call rgbColor(Convert.ToDouble(vertex(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(vertex(1)), Convert.ToDouble(vertex(2)), Convert.ToDouble(vertex(3)))
            End If
            line = reader.ReadLine
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetFill)
        Finally
        ' The reader is closed here even when a GL call or number conversion in the fill pass
        ' throws.
        reader.Close()
        End Try
        'let's other information to the screen
        'let's in the Boundary lines
        Dim reader2 As StreamReader = New StreamReader(FileName7)
        Dim line2 As String
        line2 = reader2.ReadLine
        GL.LineWidth(1.0F)
        GL.Begin(PrimitiveType.Lines)
        Dim vertex2() As String
        Dim delimiter2() As String = {" "}
        While line2 <> " END"
            vertex2 = line2.Split(delimiter2, System.StringSplitOptions.RemoveEmptyEntries)
            If vertex2(0) = "l" Or vertex2(0) = "lt" Then
                Call rgbColor(Convert.ToDouble(vertex2(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(vertex2(1)), Convert.ToDouble(vertex2(2)), Convert.ToDouble(vertex2(3)))
            End If
            line2 = reader2.ReadLine
        End While
        GL.End()
        reader2.Close()
        'let's draw in everything
        Dim reader3 As StreamReader = New StreamReader(FileName7)
        Dim line3 As String
        Dim vertex3() As String
        Dim delimiter3() As String = {" "}
        line3 = reader3.ReadLine
        ' The wireframe pass uses the same quad and triangle grouping as the fill pass, but in
        ' line mode and with a negative offset, so the black edges draw in front of the filled
        ' faces. Polygon mode is left as Line when the method returns; the fill pass sets Fill
        ' itself on the next call.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0.0F, -offset(perspectiveView))
        GL.Begin(PrimitiveType.Quads)
        ' Both counters restart so that the batch boundaries fall at the same vertices as in the
        ' fill pass.
        count = 0.0
        count6 = 0.0
        While line3 <> " END"
            vertex3 = line3.Split(delimiter3, System.StringSplitOptions.RemoveEmptyEntries)
            If vertex3(0) = "v" Or vertex3(0) = "vst" Then
                count += 1.0
                If (count Mod 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Drawing.Color.Black)
                GL.Vertex3(Convert.ToDouble(vertex3(1)), Convert.ToDouble(vertex3(2)), Convert.ToDouble(vertex3(3)))
            ElseIf vertex3(0) = "t" Then
                count6 += 1
                If (count6 Mod 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Drawing.Color.Black)
                GL.Vertex3(Convert.ToDouble(vertex3(1)), Convert.ToDouble(vertex3(2)), Convert.ToDouble(vertex3(3)))
            End If
            line3 = reader3.ReadLine
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        reader3.Close()
        'let's draw in the rollers
        If displaySupports = 1 Then
            Dim reader4 As StreamReader = New StreamReader(FileName7)
            Dim line4 As String
            Dim vertex4() As String
            Dim delimiter4() As String = {" "}
            line4 = reader4.ReadLine
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -offset(perspectiveView))
            ' One batch holds every s3 vertex, so GL groups them three at a time in file order; a
            ' count that is not a multiple of three leaves the last vertices undrawn.
            GL.Begin(PrimitiveType.Triangles)
            While line4 <> " END"
                vertex4 = line4.Split(delimiter4, System.StringSplitOptions.RemoveEmptyEntries)
                If vertex4(0) = "s3" Then
                    GL.Color3(Drawing.Color.Red)
                    GL.Vertex3(Convert.ToDouble(vertex4(1)), Convert.ToDouble(vertex4(2)), Convert.ToDouble(vertex4(3)))
                End If
                line4 = reader4.ReadLine
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            reader4.Close()
            'let's draw in the fixed
            Dim reader5 As StreamReader = New StreamReader(FileName7)
            Dim line5 As String
            Dim vertex5() As String
            Dim delimiter5() As String = {" "}
            line5 = reader5.ReadLine
            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -offset(perspectiveView))
            ' s4 vertices likewise form quads four at a time within a single batch, so each fixed
            ' support needs exactly four consecutive s4 rows.
            GL.Begin(PrimitiveType.Quads)
            While line5 <> " END"
                vertex5 = line5.Split(delimiter4, System.StringSplitOptions.RemoveEmptyEntries)
                If vertex5(0) = "s4" Then
                    GL.Color3(Drawing.Color.Red)
                    GL.Vertex3(Convert.ToDouble(vertex5(1)), Convert.ToDouble(vertex5(2)), Convert.ToDouble(vertex5(3)))
                End If
                line5 = reader5.ReadLine
            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            reader5.Close()
        End If
    End Sub

End Module
End Namespace
