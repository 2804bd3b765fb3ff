' Renders a result file with immediate-mode OpenGL by reading it from the start several times,
' with each pass picking different record tags and stopping at the line " END". Each record is
' split on spaces into a tag, then x, y and z, and coloured records carry a fifth value that
' rgbColor turns into the shared result array, which GL.Color3 then reads. The first pass fills
' quads and triangles pushed back by a positive polygon offset, and the second draws coloured line
' segments. The third redraws the same faces as black outlines pulled forward by a negative
' offset, so edges stay visible over the fill. When displaySupports is 1, two more passes outline
' s3 triangles and s4 quads in red, and the two public subs carry out the same steps.
Option Explicit On
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Decimal
Imports OpenTK
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports System.IO
Namespace IO
Partial Module VB

    ''' <summary>
    ''' Must be called with a GL context current and outside any Begin/End block, since it opens and
    ''' closes its own blocks. The file is opened by name up to five times, so it must stay readable
    ''' across all passes.
    ''' </summary>
    Public Sub ReadLINFile(ByRef FileName3 As String)
        Dim line As String
        Dim splitStr() As String
        Dim line1 As String
        Dim splitStr1() As String
        Dim line2 As String
        Dim splitStr2() As String
        Dim file1 As System.IO.StreamReader
        Dim file2 As System.IO.StreamReader
        Dim file3 As System.IO.StreamReader
        ' These count vertex records, not shapes: four v/vst records make one quad and three t
        ' records make one triangle.
        Dim ctr1 As Double = 0
        Dim ctr3 As Double = 0
        file1 = New System.IO.StreamReader(FileName3)
        ' Only this first pass sits inside Try/Finally, so its reader is closed even when a
        ' malformed record throws. The later readers are closed only when their loops finish
        ' normally.
        Try
        line = file1.ReadLine()
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0, Functions.offset(perspectiveView))
        ' Opening a Quads block here keeps Begin/End balanced, because the first v or t record
        ' immediately ends this empty block and opens the primitive it needs.
        GL.Begin(PrimitiveType.Quads)
        Dim delimiter() As String = {" "}
        ' The loop ends only on a line exactly equal to " END", leading space included. If that
        ' line is missing, the null line read past the end fails at Split, and a blank line fails
        ' at splitStr(0).
        While line <> " END"
            splitStr = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)

            If splitStr(0) = "v" Or splitStr(0) = "vst" Then
                ctr1 = ctr1 + 1
                ' IEEERemainder(n, 4) is 1 for n = 1, 5, 9 and so on; for example, 5/4 = 1.25
                ' rounds to 1 and 5 - 4 = 1. For n = 2, 3 and 4 it gives 2, -1 and 0, so a new
                ' Quads block starts at each group of four. The four records of a group must be
                ' consecutive, with no t record between them.
                If Math.IEEERemainder(ctr1, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                ' rgbColor must run before GL.Color3, which reads the colour it leaves in result;
                ' the fifth field is the value being coloured.
                rgbColor(Convert.ToDouble(splitStr(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr(1)), Convert.ToDouble(splitStr(2)), Convert.ToDouble(splitStr(3)))
            ElseIf splitStr(0) = "t" Then
                ctr3 = ctr3 + 1
                ' Triangles use the same scheme with a remainder by 3, which is 1 for ctr3 = 1, 4,
                ' 7 and so on (4/3 rounds to 1, and 4 - 3 = 1).
                If Math.IEEERemainder(ctr3, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                rgbColor(Convert.ToDouble(splitStr(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr(1)), Convert.ToDouble(splitStr(2)), Convert.ToDouble(splitStr(3)))
            End If

            line = file1.ReadLine()

        End While
        GL.End()
        ' The positive offset used for the fill pushes the faces back in depth, so the outlines
        ' drawn later with a negative offset pass the depth test along shared edges.
        GL.Disable(EnableCap.PolygonOffsetFill)
        Finally
        file1.Close()
        End Try
        ' In the second pass, l and lt records feed GL_LINES in file order, so each consecutive
        ' pair forms one segment; with an odd count, the last vertex draws nothing.
        file2 = New System.IO.StreamReader(FileName3)
        line1 = file2.ReadLine()
        GL.LineWidth(1.0)
        GL.Begin(PrimitiveType.Lines)
        Dim delimiter1() As String = {" "}
        While line1 <> " END"
            splitStr1 = line1.Split(delimiter1, StringSplitOptions.RemoveEmptyEntries)

            If splitStr1(0) = "l" Or splitStr1(0) = "lt" Then
                rgbColor(Convert.ToDouble(splitStr1(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr1(1)), Convert.ToDouble(splitStr1(2)), Convert.ToDouble(splitStr1(3)))
            End If
            line1 = file2.ReadLine()
        End While
        GL.End()

        file2.Close()
        file3 = New System.IO.StreamReader(FileName3)
        line2 = file3.ReadLine()
        ' The third pass walks the same v/vst/t records as the fill pass but in line polygon mode,
        ' so only the edges appear, in black.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0, -Functions.offset(perspectiveView))

        GL.Begin(PrimitiveType.Quads)
        ' The counters restart so that groups of four and three line up with exactly the same
        ' records as in the fill pass.
        ctr1 = 0
        ctr3 = 0
        Dim delimiter2() As String = {" "}
        While line2 <> " END"
            splitStr2 = line2.Split(delimiter2, StringSplitOptions.RemoveEmptyEntries)

            If splitStr2(0) = "v" Or splitStr2(0) = "vst" Then
                ctr1 = ctr1 + 1

                If Math.IEEERemainder(ctr1, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(splitStr2(1)), Convert.ToDouble(splitStr2(2)), Convert.ToDouble(splitStr2(3)))

            ElseIf splitStr2(0) = "t" Then
                ctr3 = ctr3 + 1
                If Math.IEEERemainder(ctr3, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(splitStr2(1)), Convert.ToDouble(splitStr2(2)), Convert.ToDouble(splitStr2(3)))
            End If

            line2 = file3.ReadLine()
        End While

        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        file3.Close()

        ' Support geometry is drawn only when displaySupports is exactly 1, using two extra passes
        ' over the file.
        If displaySupports = 1 Then

            Dim file4 As System.IO.StreamReader
            Dim line4 As String
            Dim splitStr4() As String
            file4 = New System.IO.StreamReader(FileName3)
            line4 = file4.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)

            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(perspectiveView))

            ' s3 records go into a single Triangles block with no counter, so each three
            ' consecutive s3 vertices form one triangle.
            GL.Begin(PrimitiveType.Triangles)
            Dim delimiter4() As String = {" "}

            While line4 <> " END"
                splitStr4 = line4.Split(delimiter4, StringSplitOptions.RemoveEmptyEntries)
                If splitStr4(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(splitStr4(1)), Convert.ToDouble(splitStr4(2)), Convert.ToDouble(splitStr4(3)))
                End If
                line4 = file4.ReadLine()

            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            file4.Close()
            Dim file5 As System.IO.StreamReader
            Dim line5 As String
            Dim splitStr5() As String
            file5 = New System.IO.StreamReader(FileName3)
            line5 = file5.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(perspectiveView))

            ' s4 records likewise go into a single Quads block, taken four at a time in file
            ' order.
            GL.Begin(PrimitiveType.Quads)
            Dim delimiter5() As String = {" "}

            While line5 <> " END"
                splitStr5 = line5.Split(delimiter4, StringSplitOptions.RemoveEmptyEntries)
                If splitStr5(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(splitStr5(1)), Convert.ToDouble(splitStr5(2)), Convert.ToDouble(splitStr5(3)))
                End If
                line5 = file5.ReadLine()

            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            file5.Close()
        End If

    End Sub
    ''' <summary>
    ''' Repeats ReadLINFile step for step, with the same tags, the same five passes and the same
    ''' offsets, so a drawing change made in one sub affects only that sub unless it is repeated
    ''' here.
    ''' </summary>
    Public Sub ReadNLFile(ByRef FileName3 As String)
        Dim line As String
        Dim splitStr() As String
        Dim line1 As String
        Dim splitStr1() As String
        Dim line2 As String
        Dim splitStr2() As String
        Dim file1 As System.IO.StreamReader
        Dim file2 As System.IO.StreamReader
        Dim file3 As System.IO.StreamReader
        Dim ctr1 As Double = 0
        Dim ctr3 As Double = 0

        file1 = New System.IO.StreamReader(FileName3)
        Try
        line = file1.ReadLine()
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0, Functions.offset(perspectiveView))
        GL.Begin(PrimitiveType.Quads)
        Dim delimiter() As String = {" "}
        ' As in ReadLINFile, the only exit is the exact line " END", and every line before it
        ' needs at least a tag.
        While line <> " END"
            splitStr = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)

            If splitStr(0) = "v" Or splitStr(0) = "vst" Then
                ctr1 = ctr1 + 1
                ' A new Quads block starts when ctr1 is 1, 5, 9 and so on, and a new Triangles
                ' block when ctr3 is 1, 4, 7 and so on.
                If Math.IEEERemainder(ctr1, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                rgbColor(Convert.ToDouble(splitStr(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr(1)), Convert.ToDouble(splitStr(2)), Convert.ToDouble(splitStr(3)))
            ElseIf splitStr(0) = "t" Then
                ctr3 = ctr3 + 1
                If Math.IEEERemainder(ctr3, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                ' The colour comes from the fifth field through rgbColor and result, so these two
                ' lines must stay in this order.
                rgbColor(Convert.ToDouble(splitStr(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr(1)), Convert.ToDouble(splitStr(2)), Convert.ToDouble(splitStr(3)))
            End If

            line = file1.ReadLine()

        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetFill)
        Finally
        file1.Close()
        End Try
        ' Line segments are read in a separate pass, so l/lt records may appear anywhere before "
        ' END" without disturbing the face grouping.
        file2 = New System.IO.StreamReader(FileName3)
        line1 = file2.ReadLine()
        GL.LineWidth(1.0)

        GL.Begin(PrimitiveType.Lines)
        Dim delimiter1() As String = {" "}
        While line1 <> " END"
            splitStr1 = line1.Split(delimiter1, StringSplitOptions.RemoveEmptyEntries)

            If splitStr1(0) = "l" Or splitStr1(0) = "lt" Then
                rgbColor(Convert.ToDouble(splitStr1(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(splitStr1(1)), Convert.ToDouble(splitStr1(2)), Convert.ToDouble(splitStr1(3)))
            End If
            line1 = file2.ReadLine()
        End While
        GL.End()

        file2.Close()
        file3 = New System.IO.StreamReader(FileName3)
        line2 = file3.ReadLine()

        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0, -Functions.offset(perspectiveView))
        GL.Begin(PrimitiveType.Quads)
        ' The counters are reset so the outline pass groups the same records into the same quads
        ' and triangles as the fill pass.
        ctr1 = 0
        ctr3 = 0
        Dim delimiter2() As String = {" "}
        While line2 <> " END"
            splitStr2 = line2.Split(delimiter2, StringSplitOptions.RemoveEmptyEntries)

            If splitStr2(0) = "v" Or splitStr2(0) = "vst" Then
                ctr1 = ctr1 + 1

                If Math.IEEERemainder(ctr1, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(splitStr2(1)), Convert.ToDouble(splitStr2(2)), Convert.ToDouble(splitStr2(3)))

            ElseIf splitStr2(0) = "t" Then
                ctr3 = ctr3 + 1
                If Math.IEEERemainder(ctr3, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(splitStr2(1)), Convert.ToDouble(splitStr2(2)), Convert.ToDouble(splitStr2(3)))
            End If

            line2 = file3.ReadLine()
        End While

        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        file3.Close()

        ' The red support outlines are skipped unless displaySupports equals 1.
        If displaySupports = 1 Then

            Dim file4 As System.IO.StreamReader
            Dim line4 As String
            Dim splitStr4() As String
            file4 = New System.IO.StreamReader(FileName3)
            line4 = file4.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)

            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(perspectiveView))
            ' Consecutive s3 vertices are grouped in threes.
            GL.Begin(PrimitiveType.Triangles)
            Dim delimiter4() As String = {" "}

            While line4 <> " END"
                splitStr4 = line4.Split(delimiter4, StringSplitOptions.RemoveEmptyEntries)
                If splitStr4(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(splitStr4(1)), Convert.ToDouble(splitStr4(2)), Convert.ToDouble(splitStr4(3)))
                End If
                line4 = file4.ReadLine()

            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            file4.Close()
            Dim file5 As System.IO.StreamReader
            Dim line5 As String
            Dim splitStr5() As String
            file5 = New System.IO.StreamReader(FileName3)
            line5 = file5.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -Functions.offset(perspectiveView))

            ' Consecutive s4 vertices are grouped in fours.
            GL.Begin(PrimitiveType.Quads)
            Dim delimiter5() As String = {" "}

            While line5 <> " END"
                splitStr5 = line5.Split(delimiter4, StringSplitOptions.RemoveEmptyEntries)
                If splitStr5(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(splitStr5(1)), Convert.ToDouble(splitStr5(2)), Convert.ToDouble(splitStr5(3)))
                End If
                line5 = file5.ReadLine()

            End While
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            file5.Close()
        End If

    End Sub

End Module
End Namespace
