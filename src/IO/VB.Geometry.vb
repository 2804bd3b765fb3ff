' Draws a geometry described in a text file with OpenGL immediate mode, reading the file again
' from its start for each layer. Each pass reads lines until one equals " END", splits on spaces,
' picks lines by their first token, and sends tokens 1 to 3 as one vertex. Blue and purple filled
' faces come first, then green edges, then black outlines of the same faces pulled toward the
' viewer by the opposite polygon offset. Red support shapes, green load shapes and orange support
' lines follow only when displaySupports or displayPointLoads equal 1.
Imports OpenTK.Graphics.OpenGL
Imports System.IO

Namespace IO
Partial Module VB

    ''' <summary>
    ''' Each pass needs a line exactly " END", with its leading space, and every line before it must
    ''' hold at least one token, because element 0 of the split is read without a check. With both
    ''' display flags set, the file is opened nine times in all.
    ''' </summary>
    Public Sub ReadGEOMFile(ByRef FileName As String)
        Dim line As String
        Dim splittedLine() As String
        ' Vertex counters are Doubles, and a new primitive batch starts when IEEERemainder(n, 4)
        ' or IEEERemainder(n, 3) is 1. This holds only for n = 1, 5, 9… or 1, 4, 7…; for example,
        ' IEEERemainder(3, 4) is -1 and IEEERemainder(2, 3) is -1.
        Dim nDoubleVertices As Double = 0
        Dim nTriples As Double = 0
        Dim DelimiterChars() As String = {" "}
        Dim theReader As StreamReader
        Dim StrArray() As String

        'II. SOLID
        theReader = New StreamReader(FileName)
        ' The first line is read before the loop, so it is parsed like any other line; a file
        ' whose first line is " END" draws nothing in this pass.
        line = theReader.ReadLine

        'Walls' properties
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        ' A positive units value from Functions.offset pushes the filled faces back in depth, so
        ' the black outlines drawn later with the negated value pass the depth test over them.
        GL.PolygonOffset(0.0F, Functions.offset(perspectiveView))

        ' The batch is opened here so that the GL.End at the first vertex closes an empty batch
        ' instead of an unopened one.
        GL.Begin(PrimitiveType.Quads)

        While line <> " END"
            splittedLine = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
            ' "v" and "vst" share one counter, so any four consecutive lines of either kind form
            ' one quad. Quad and triangle lines must come in whole groups of 4 and 3, or vertices
            ' fall into the other kind of open batch.
            If splittedLine(0) = "v" Then
                nDoubleVertices = nDoubleVertices + 1
                If Math.IEEERemainder(nDoubleVertices, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Color.Blue)
                GL.Vertex3(Convert.ToDouble(splittedLine(1)), Convert.ToDouble(splittedLine(2)), Convert.ToDouble(splittedLine(3)))
            ElseIf splittedLine(0) = "vst" Then
                nDoubleVertices = nDoubleVertices + 1
                If Math.IEEERemainder(nDoubleVertices, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Color.Purple)
                GL.Vertex3(Convert.ToDouble(splittedLine(1)), Convert.ToDouble(splittedLine(2)), Convert.ToDouble(splittedLine(3)))
            ElseIf splittedLine(0) = "t" Then
                nTriples = nTriples + 1
                ' Every third "t" vertex starts a Triangles batch; the next "v" or "vst" vertex at
                ' a count of 1 modulo 4 switches back to Quads.
                If Math.IEEERemainder(nTriples, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Color.Blue)
                GL.Vertex3(Convert.ToDouble(splittedLine(1)), Convert.ToDouble(splittedLine(2)), Convert.ToDouble(splittedLine(3)))
            End If
            line = theReader.ReadLine
        End While
        GL.End()
        theReader.Close()

        theReader = New StreamReader(FileName)
        line = theReader.ReadLine

        GL.LineWidth(1)
        ' "l" and "lt" vertices go into one Lines batch, so each consecutive pair of such lines,
        ' counted across both tokens, forms one segment.
        GL.Begin(PrimitiveType.Lines)

        While line <> " END"
            splittedLine = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
            If splittedLine(0) = "l" Or splittedLine(0) = "lt" Then
                GL.Color3(Color.Green)
                GL.Vertex3(Convert.ToDouble(splittedLine(1)), Convert.ToDouble(splittedLine(2)), Convert.ToDouble(splittedLine(3)))

            End If
            line = theReader.ReadLine
        End While
        GL.End()
        theReader.Close()


        theReader = New StreamReader(FileName)
        line = theReader.ReadLine
        ' The counters are reset so that this outline pass groups vertices exactly as the fill
        ' pass did.
        nDoubleVertices = 0
        nTriples = 0

        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        ' With the polygon mode set to Line, the same faces are drawn as outlines; the negated
        ' units pull them toward the viewer.
        GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))

        GL.Begin(PrimitiveType.Quads)

        While line <> " END"
            StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
            If StrArray(0) = "v" Or StrArray(0) = "vst" Then
                nDoubleVertices = nDoubleVertices + 1
                If Math.IEEERemainder(nDoubleVertices, 4) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Quads)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
            ElseIf StrArray(0) = "t" Then
                nTriples = nTriples + 1
                If Math.IEEERemainder(nTriples, 3) = 1 Then
                    GL.End()
                    GL.Begin(PrimitiveType.Triangles)
                End If
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
            End If
            line = theReader.ReadLine
        End While
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        theReader.Close()

        ' Support triangles ("s3") and support quads ("s4") are each sent in one batch that is
        ' never restarted, so their vertices must come in consecutive threes and fours.
        If displaySupports = 1 Then
            'Supports
            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))
            GL.Begin(PrimitiveType.Triangles)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While

            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()

            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))

            GL.Begin(PrimitiveType.Quads)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While


            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()
        End If

        'Load arrows
        If displayPointLoads = 1 Then


            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))
            ' Load shapes are drawn in the same way as the support shapes: "p3" as triangles, "p4"
            ' as quads and "p2" as line pairs, all green and in line polygon mode.
            GL.Begin(PrimitiveType.Triangles)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "p3" Then
                    GL.Color3(Color.Green)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While

            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()

            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))

            GL.Begin(PrimitiveType.Quads)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "p4" Then
                    GL.Color3(Color.Green)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While


            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()


            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0.0F, -Functions.offset(perspectiveView))

            GL.Begin(PrimitiveType.Lines)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "p2" Then
                    GL.Color3(Color.Green)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While


            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()
        End If
        'Supports
        If displaySupports = 1 Then
            theReader = New StreamReader(FileName)
            line = theReader.ReadLine

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            ' Unlike the earlier passes, this one uses a factor of 1 and four times the negated
            ' units.
            GL.PolygonOffset(1, -Functions.offset(perspectiveView) * 4)
            ' Each consecutive pair of "sp" vertices forms one orange segment.
            GL.Begin(PrimitiveType.Lines)

            While line <> " END"
                StrArray = line.Split(DelimiterChars, StringSplitOptions.RemoveEmptyEntries)
                If StrArray(0) = "sp" Then
                    GL.Color3(Color.DarkOrange)
                    GL.Vertex3(Convert.ToDouble(StrArray(1)), Convert.ToDouble(StrArray(2)), Convert.ToDouble(StrArray(3)))
                End If
                line = theReader.ReadLine
            End While


            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            theReader.Close()
        End If

    End Sub


End Module
End Namespace
