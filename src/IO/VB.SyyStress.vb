' Converts one analysis step's SIGYY results into three normalized result files (bottom, top,
' envelope) and draws such a file with OpenGL. WriteSyyStress reads the scaled solution geometry
' twice and the SIGYY value file once. It records per-step minimum and maximum values in
' Variables, then writes each geometry line followed by its value scaled against that range.
' ReadSyyFile later reads one of those files several times, one pass per kind of drawing: colored
' faces, colored lines, black outlines and, optionally, red support shapes. Every reader loop
' stops only at a line that is exactly " END", with a leading space.
Option Strict Off
Option Explicit On
Imports OpenTK
Imports OpenTK.Graphics.OpenGL

Namespace IO
Partial Module VB


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                    WRITE SYY STRESS FILES                          ''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub WriteSyyStress()
        ' Exceptions from any step end the method here with their message.
        Dim myIOB As System.IO.StreamReader = Nothing
        Dim myIOB2 As System.IO.StreamReader = Nothing
        Dim myIOB3 As System.IO.StreamReader = Nothing
        Dim myOB As System.IO.StreamWriter = Nothing
        Dim myOB2 As System.IO.StreamWriter = Nothing
        Dim myOB3 As System.IO.StreamWriter = Nothing
        ' The six streams are declared before Try so that Finally can close whichever ones were
        ' opened before an exception. On success they are closed in the body first, and Finally
        ' closes them again.
        Try

            ''This is for scaled displacements and stresses files
            Dim readLine, StrArray2(), readLine2, StrArray(), readLine3, StrArray3() As String
            Dim steps, steps_s2, steps_s3 As Integer
            Dim incorrect As String
            ' The same geometry file is opened here and again in myIOB3 because it is read twice
            ' from the start: once to count entries and once to copy the coordinates into the
            ' outputs.
            myIOB = New System.IO.StreamReader(Variables.Directory + "\" + "LINEAR_ELASTIC_SLN_scaled-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            ' Columns 1, 2 and 3 of each SIGYY line hold the bottom, top and envelope values that
            ' go into the three outputs below, in that order.
            myIOB2 = New System.IO.StreamReader(Variables.Directory + "\" + "SIGYY-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            myIOB3 = New System.IO.StreamReader(Variables.Directory + "\" + "LINEAR_ELASTIC_SLN_scaled-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            myOB = New System.IO.StreamWriter(Variables.Directory + "\" + "SIGYY_scaled_bottom-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            myOB2 = New System.IO.StreamWriter(Variables.Directory + "\" + "SIGYY_scaled_top-STEP" + Convert.ToString(Variables.analysis) + ".txt")
            myOB3 = New System.IO.StreamWriter(Variables.Directory + "\" + "SIGYY_scaled_envelope-STEP" + Convert.ToString(Variables.analysis) + ".txt")


            'read the first line
            readLine = myIOB.ReadLine()
            ' steps counts face vertices (v, vst, t) and steps_s2 counts line vertices (l, lt).
            ' Their sum sets the number of value rows to keep.
            steps = 0
            steps_s2 = 0

            'CALCULATE THE NUMBER OF NODES
            Do While (readLine <> " END")
                ' Each line must have at least one field, and the file must reach " END". Reading
                ' past the end returns Nothing, and Split on it throws, which the Catch reports.
                StrArray2 = readLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
                If StrArray2(0) = "v" Or StrArray2(0) = "vst" Or StrArray2(0) = "t" Then
                    steps = steps + 1
                ElseIf StrArray2(0) = "l" Or StrArray2(0) = "lt" Then
                    steps_s2 = steps_s2 + 1
                End If
                readLine = myIOB.ReadLine()
            Loop
            myIOB.Close()

            ' One row is kept per counted entry, with columns 0..2 for bottom, top and envelope.
            ' If nothing was counted, the bounds are (-1, 2), which gives an empty array.
            Dim tempArray1(steps + steps_s2 - 1, 2) As Single 'Store the s1, s2, and s3 values

            readLine2 = myIOB2.ReadLine()
            ' incorrect is the row cursor into tempArray1. Under Option Strict Off the string is
            ' converted to an integer wherever it indexes or is incremented.
            incorrect = 0

            ' The ranges are stored per step at index analysis - 1. Starting every bound at 0
            ' means each max ends up at least 0 and each min at most 0, even if all values share
            ' one sign.
            Variables.syyBottomMax(Variables.analysis - 1) = 0
            Variables.syyTopMax(Variables.analysis - 1) = 0
            Variables.syyEnvelopeMax(Variables.analysis - 1) = 0
            Variables.syyBottomMin(Variables.analysis - 1) = 0
            Variables.syyTopMin(Variables.analysis - 1) = 0
            Variables.syyEnvelopeMin(Variables.analysis - 1) = 0

            ' Only tagged lines are stored, but the min/max checks below run on every line before
            ' " END". So every such line needs at least four fields, and its columns 1..3 must
            ' convert to numbers.
            Do While (readLine2 <> " END")

                StrArray = readLine2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above

                If StrArray(0) = "v" Or StrArray(0) = "vst" Or StrArray(0) = "t" Then
                    tempArray1(incorrect, 0) = StrArray(1)
                    tempArray1(incorrect, 1) = StrArray(2)
                    tempArray1(incorrect, 2) = StrArray(3)
                    incorrect = incorrect + 1

                ElseIf StrArray(0) = "l" Or StrArray(0) = "lt" Then
                    tempArray1(incorrect, 0) = StrArray(1)
                    tempArray1(incorrect, 1) = StrArray(2)
                    tempArray1(incorrect, 2) = StrArray(3)
                    incorrect = incorrect + 1
                End If

                ' The string is compared with the stored Single numerically through implicit
                ' conversion. A new maximum is taken first and then capped. For example, with
                ' MaxVtoDisplay 5 and values 3, 8, 6, the max goes 3, then 8 capped to 5, then 6
                ' capped to 5.
                If StrArray(1) > Variables.syyBottomMax(Variables.analysis - 1) Then
                    Variables.syyBottomMax(Variables.analysis - 1) = StrArray(1)

                    ' A MaxVtoDisplay of 0 or less disables the cap. Minimums are never capped.
                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.syyBottomMax(Variables.analysis - 1) Then
                            Variables.syyBottomMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If

                If StrArray(2) > Variables.syyTopMax(Variables.analysis - 1) Then
                    Variables.syyTopMax(Variables.analysis - 1) = StrArray(2)

                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.syyTopMax(Variables.analysis - 1) Then
                            Variables.syyTopMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If

                If StrArray(3) > Variables.syyEnvelopeMax(Variables.analysis - 1) Then
                    Variables.syyEnvelopeMax(Variables.analysis - 1) = StrArray(3)

                    If Variables.MaxVtoDisplay > 0 Then
                        If Variables.MaxVtoDisplay < Variables.syyEnvelopeMax(Variables.analysis - 1) Then
                            Variables.syyEnvelopeMax(Variables.analysis - 1) = Variables.MaxVtoDisplay
                        End If
                    End If
                End If

                ' Minimums start at 0, so they only move when a value is negative.
                If StrArray(1) < Variables.syyBottomMin(Variables.analysis - 1) Then
                    Variables.syyBottomMin(Variables.analysis - 1) = StrArray(1)
                End If

                If StrArray(2) < Variables.syyTopMin(Variables.analysis - 1) Then
                    Variables.syyTopMin(Variables.analysis - 1) = StrArray(2)
                End If

                If StrArray(3) < Variables.syyEnvelopeMin(Variables.analysis - 1) Then
                    Variables.syyEnvelopeMin(Variables.analysis - 1) = StrArray(3)
                End If

                'read next line and finish while loop
                readLine2 = myIOB2.ReadLine()
            Loop

            ' Nothing compares equal to 0 for a Single, so this catches a component whose values
            ' were all zero. Raising max to 0.0001 keeps max - min from being 0 in the division
            ' below, and each such value then scales to 0.
            If Variables.syyTopMax(Variables.analysis - 1) = Nothing And Variables.syyTopMin(Variables.analysis - 1) = Nothing Then
                Variables.syyTopMin(Variables.analysis - 1) = Nothing
                Variables.syyTopMax(Variables.analysis - 1) = 0.0001
            End If
            If Variables.syyBottomMax(Variables.analysis - 1) = Nothing And Variables.syyBottomMin(Variables.analysis - 1) = Nothing Then
                Variables.syyBottomMin(Variables.analysis - 1) = Nothing
                Variables.syyBottomMax(Variables.analysis - 1) = 0.0001
            End If
            If Variables.syyEnvelopeMax(Variables.analysis - 1) = Nothing And Variables.syyEnvelopeMin(Variables.analysis - 1) = Nothing Then
                Variables.syyEnvelopeMin(Variables.analysis - 1) = Nothing
                Variables.syyEnvelopeMax(Variables.analysis - 1) = 0.0001
            End If


            myIOB2.Close()
            ' Second pass over the geometry file. steps_s3 advances on every handled tag and picks
            ' the tempArray1 row for the tagged entries.
            readLine3 = myIOB3.ReadLine()

            steps_s3 = 0
            Do While (readLine3 <> " END")
                StrArray3 = readLine3.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
                ' The written value is (value - min) / (max - min). For example, with min -2, max
                ' 6 and value 2 it is 4 / 8 = 0.5. Values above a capped max give more than 1.
                If StrArray3(0) = "v" Then
                    myOB.WriteLine("v    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 0) - Variables.syyBottomMin(Variables.analysis - 1)) / (Variables.syyBottomMax(Variables.analysis - 1) - Variables.syyBottomMin(Variables.analysis - 1))))
                    myOB2.WriteLine("v    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 1) - Variables.syyTopMin(Variables.analysis - 1)) / (Variables.syyTopMax(Variables.analysis - 1) - Variables.syyTopMin(Variables.analysis - 1))))
                    myOB3.WriteLine("v    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 2) - Variables.syyEnvelopeMin(Variables.analysis - 1)) / (Variables.syyEnvelopeMax(Variables.analysis - 1) - Variables.syyEnvelopeMin(Variables.analysis - 1))))
                    steps_s3 = steps_s3 + 1
                ElseIf StrArray3(0) = "vst" Then
                    myOB.WriteLine("vst    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 0) - Variables.syyBottomMin(Variables.analysis - 1)) / (Variables.syyBottomMax(Variables.analysis - 1) - Variables.syyBottomMin(Variables.analysis - 1))))
                    myOB2.WriteLine("vst    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 1) - Variables.syyTopMin(Variables.analysis - 1)) / (Variables.syyTopMax(Variables.analysis - 1) - Variables.syyTopMin(Variables.analysis - 1))))
                    myOB3.WriteLine("vst    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 2) - Variables.syyEnvelopeMin(Variables.analysis - 1)) / (Variables.syyEnvelopeMax(Variables.analysis - 1) - Variables.syyEnvelopeMin(Variables.analysis - 1))))
                    steps_s3 = steps_s3 + 1
                ElseIf StrArray3(0) = "t" Then
                    myOB.WriteLine("t    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 0) - Variables.syyBottomMin(Variables.analysis - 1)) / (Variables.syyBottomMax(Variables.analysis - 1) - Variables.syyBottomMin(Variables.analysis - 1))))
                    myOB2.WriteLine("t    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 1) - Variables.syyTopMin(Variables.analysis - 1)) / (Variables.syyTopMax(Variables.analysis - 1) - Variables.syyTopMin(Variables.analysis - 1))))
                    myOB3.WriteLine("t    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 2) - Variables.syyEnvelopeMin(Variables.analysis - 1)) / (Variables.syyEnvelopeMax(Variables.analysis - 1) - Variables.syyEnvelopeMin(Variables.analysis - 1))))
                    steps_s3 = steps_s3 + 1
                ElseIf StrArray3(0) = "l" Or StrArray3(0) = "lt" Then
                    ' Both l and lt are written with the tag "l", so ReadSyyFile draws all of them
                    ' in its line pass.
                    myOB.WriteLine("l    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 0) - Variables.syyBottomMin(Variables.analysis - 1)) / (Variables.syyBottomMax(Variables.analysis - 1) - Variables.syyBottomMin(Variables.analysis - 1))))
                    myOB2.WriteLine("l    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 1) - Variables.syyTopMin(Variables.analysis - 1)) / (Variables.syyTopMax(Variables.analysis - 1) - Variables.syyTopMin(Variables.analysis - 1))))
                    myOB3.WriteLine("l    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3) + "    " + CStr((tempArray1(steps_s3, 2) - Variables.syyEnvelopeMin(Variables.analysis - 1)) / (Variables.syyEnvelopeMax(Variables.analysis - 1) - Variables.syyEnvelopeMin(Variables.analysis - 1))))
                    steps_s3 = steps_s3 + 1
                ElseIf StrArray3(0) = "s3" Then
                    ' Support shapes (s3, s4) keep their coordinates but get no value column,
                    ' because ReadSyyFile draws them in a fixed color.
                    myOB.WriteLine("s3    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    myOB2.WriteLine("s3    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    myOB3.WriteLine("s3    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    steps_s3 = steps_s3 + 1
                ElseIf StrArray3(0) = "s4" Then
                    myOB.WriteLine("s4    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    myOB2.WriteLine("s4    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    myOB3.WriteLine("s4    " + StrArray3(1) + "    " + StrArray3(2) + "    " + StrArray3(3))
                    steps_s3 = steps_s3 + 1
                End If

                readLine3 = myIOB3.ReadLine()
            Loop
            myIOB3.Close()

            ' The " END" marker is what every reader loop in this module stops on. Without it,
            ' reading the file fails at end of stream.
            myOB.WriteLine(" END")
            myOB2.WriteLine(" END")
            myOB3.WriteLine(" END")

            myOB.Close()
            myOB2.Close()
            myOB3.Close()

        Catch ex As Exception
            ' Any failure, such as a missing file, a short line or an unparsable number, shows its
            ' message and stops. Output files opened so far are still closed by Finally, possibly
            ' partly written.
            MessageBox.Show(ex.Message)
        Finally
            If myIOB IsNot Nothing Then myIOB.Close()
            If myIOB2 IsNot Nothing Then myIOB2.Close()
            If myIOB3 IsNot Nothing Then myIOB3.Close()
            If myOB IsNot Nothing Then myOB.Close()
            If myOB2 IsNot Nothing Then myOB2.Close()
            If myOB3 IsNot Nothing Then myOB3.Close()
        End Try


    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                    READ UNDEFORMED SUP RES FILE                    ''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub ReadSyyFile(ByRef FileName6 As String)
        ' Draws one scaled result file in up to five passes, each reopening the file from the
        ' start. The passes are filled faces colored by the fifth field, colored line segments,
        ' black face outlines, and, when enabled, red triangles for s3 and red quads for s4.
        Dim readLine As String
        Dim StrArray2() As String
        Dim readLine2 As String
        Dim StrArray() As String
        Dim counter4 As Double = 0
        Dim readLine3 As String
        Dim StrArray3() As String
        Dim counter5 As Double = 0
        ' Fields 1..3 of each line are x, y, z, and field 4 is the normalized value that
        ' WriteSyyStress appended.
        Dim myIOB As New System.IO.StreamReader(FileName6)

        ''get first line of reaction file
        readLine = myIOB.ReadLine()

        'Enable the cap for polygon offset to work
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        ' Polygon offset uses a positive units value for the fills and a negative one for the
        ' outlines later. This pushes faces back and pulls edges forward so the outlines are not
        ' lost in depth fighting with the faces.
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0.0F, Functions.offset(Variables.perspectiveView))
        GL.Begin(PrimitiveType.Quads)
        ' Finally guarantees that GL.End, the offset disable and the reader close run even if a
        ' line fails to parse. This keeps the GL Begin/End pairing intact for later drawing.
        Try

        Do While readLine <> " END"
            StrArray2 = readLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
            If StrArray2(0) = "v" Or StrArray2(0) = "vst" Then
                counter4 = counter4 + 1
                ' Math.IEEERemainder(n, 4) is 1 exactly at n = 1, 5, 9 and so on. A new Quads
                ' batch therefore starts before every fourth vertex. The first hit closes the
                ' empty Begin issued above.
                If Math.IEEERemainder(counter4, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                ' rgbColor is called with the value and its color is read back from
                ' Variables.result right after, so the two calls must stay in this order.
                Functions.rgbColor(Convert.ToDouble(StrArray2(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(StrArray2(1)), Convert.ToDouble(StrArray2(2)), Convert.ToDouble(StrArray2(3)))
            ElseIf StrArray2(0) = "t" Then
                counter5 = counter5 + 1
                ' For triangles the same test fires at n = 1, 4, 7 and so on. For example,
                ' IEEERemainder(4, 3) = 4 - 3*1 = 1, while IEEERemainder(2, 3) = 2 - 3*1 = -1.
                If Math.IEEERemainder(counter5, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                Functions.rgbColor(Convert.ToDouble(StrArray2(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(StrArray2(1)), Convert.ToDouble(StrArray2(2)), Convert.ToDouble(StrArray2(3)))
            End If
            readLine = myIOB.ReadLine()
        Loop
        Finally
        'End drawing
        GL.End()
        'Disable the cap from polygon offset
        GL.Disable(EnableCap.PolygonOffsetFill)
        ' This closes only the first reader. Each later pass opens its own reader on FileName6.
        myIOB.Close()
        End Try

        'draw lines over the cylinders
        Dim myIOB1 As New System.IO.StreamReader(FileName6)
        ''get first line of reaction file
        readLine2 = myIOB1.ReadLine()

        'Changes line width
        GL.LineWidth(1.0F)

        ' In Lines mode every two consecutive l/lt vertices form one segment, so these entries
        ' must appear in pairs in file order.
        GL.Begin(PrimitiveType.Lines)
        Do While readLine2 <> " END"
            StrArray = readLine2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
            If StrArray(0) = "l" Or StrArray(0) = "lt" Then
                Functions.rgbColor(Convert.ToDouble(StrArray(4)))
                GL.Color3(Variables.result(0), Variables.result(1), Variables.result(2))
                GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
            End If
            readLine2 = myIOB1.ReadLine()
        Loop
        'End drawing
        GL.End()
        myIOB1.Close()


        Dim myIOB2 As New System.IO.StreamReader(FileName6)
        'get first line of reaction file
        readLine3 = myIOB2.ReadLine()

        ' Same vertex batching as the fill pass, but drawn in Line mode and black, which gives the
        ' face outlines. The counters are reset below so the batch boundaries line up with the
        ' fill pass.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        ' A negative units offset moves the outline depth toward the viewer, the opposite of the
        ' fill pass.
        GL.PolygonOffset(0.0F, -Functions.offset(Variables.perspectiveView))
        GL.Begin(PrimitiveType.Quads)
        counter4 = 0
        counter5 = 0

        Do While readLine3 <> " END"
            StrArray3 = readLine3.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
            If StrArray3(0) = "v" Or StrArray3(0) = "vst" Then
                counter4 = counter4 + 1

                If Math.IEEERemainder(counter4, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If

                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(StrArray3(1)), Convert.ToDouble(StrArray3(2)), Convert.ToDouble(StrArray3(3)))

            ElseIf StrArray3(0) = "t" Then
                counter5 = counter5 + 1

                If Math.IEEERemainder(counter5, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If

                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(StrArray3(1)), Convert.ToDouble(StrArray3(2)), Convert.ToDouble(StrArray3(3)))

            End If
            readLine3 = myIOB2.ReadLine()
        Loop
        ''End drawing
        GL.End()
        ' Only the offset is disabled here. PolygonMode stays at Line after this method returns,
        ' so later drawing inherits wireframe mode unless it resets it.
        GL.Disable(EnableCap.PolygonOffsetLine)
        myIOB2.Close()


        ' Supports are drawn only when displaySupports is exactly 1. Each of the two support
        ' passes reopens the file.
        If Variables.displaySupports = 1 Then

            Dim myIOBa As New System.IO.StreamReader(FileName6)

            ''get first line of reaction file
            readLine = myIOBa.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(Variables.perspectiveView))
            ' No batch restarts happen here, so every three s3 vertices in file order form one red
            ' triangle outline.
            GL.Begin(PrimitiveType.Triangles)

            Do While readLine <> " END"
                StrArray2 = readLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
                If StrArray2(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(StrArray2(1)), Convert.ToDouble(StrArray2(2)), Convert.ToDouble(StrArray2(3)))
                End If
                readLine = myIOBa.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            myIOBa.Close()

            Dim myIOBb As New System.IO.StreamReader(FileName6)

            ''get first line of reaction file
            readLine = myIOBb.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(Variables.perspectiveView))
            ' Likewise, every four s4 vertices in file order form one red quad outline.
            GL.Begin(PrimitiveType.Quads)

            Do While readLine <> " END"
                StrArray2 = readLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries) 'Removes extra spaces between data above
                If StrArray2(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(StrArray2(1)), Convert.ToDouble(StrArray2(2)), Convert.ToDouble(StrArray2(3)))
                End If
                readLine = myIOBb.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            myIOBb.Close()

        End If


    End Sub

End Module
End Namespace
