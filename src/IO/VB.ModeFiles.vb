' Draws a mesh description file with immediate-mode OpenGL by rereading the same text file once
' per primitive kind, each pass keeping only the lines whose first token matches. Records "v" and
' "vst" become colour-mapped filled quads and then black quad outlines, "l" and "lt" become
' colour-mapped segments, and when displaySupports is 1 "s3" and "s4" records become red triangle
' and quad outlines. Every pass stops at the line " END", so the file must contain it. Both public
' routines run the same passes on the file name they are given and need a current GL context.
Imports OpenTK
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports OpenTK.Input
Imports System.IO
Imports System.Math


Namespace IO
Partial Module VB


    ''' <summary>
    ''' Vertices are sent in file order and OpenGL groups them by the open primitive, so every four
    ''' consecutive v/vst records make one quad, every two l/lt records one segment and every three
    ''' s3 records one triangle; leftover vertices that do not complete a group are not drawn.
    ''' </summary>
    Public Sub ReadMODEFile(ByRef FileName2 As String)
        Dim MODEReader As New StreamReader(FileName2)
        Dim Line1 As String 'Meshes v st
        Dim words1() As String
        Dim Line2 As String 'line lt
        Dim words2() As String
        Dim Line3 As String 'mesh hiddenmesh
        Dim words3() As String

        'Read meshes factices
        Line1 = MODEReader.ReadLine()

        ' Filled faces get a positive depth offset of offset(perspectiveView) units, which pushes
        ' them back so the black outlines drawn later with the negated offset win the depth test
        ' instead of flickering against the same surface.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0, offset(perspectiveView))


        GL.Begin(PrimitiveType.Quads)
        Dim del1(0) As String
        del1(0) = " "

        ' The Finally ends the Begin block, switches the fill offset off and releases the file
        ' even when a line fails to parse, so later GL calls are not issued inside an open Begin.
        Try
        ' The terminator must match exactly, leading space included; every line before it needs at
        ' least one token because words1(0) is read unconditionally, and v/vst lines need five
        ' tokens.
        Do While Line1 <> " END"
            words1 = Line1.Split(del1, StringSplitOptions.RemoveEmptyEntries)
            If words1(0) = "v" Or words1(0) = "vst" Then
                ' The colour is read from result right after rgbColor runs, so nothing may change
                ' result between these two calls.
                rgbColor(Convert.ToDouble(words1(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(words1(1)), Convert.ToDouble(words1(2)), Convert.ToDouble(words1(3)))
            End If
            Line1 = MODEReader.ReadLine()
        Loop
        Finally
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetFill)
            MODEReader.Close()
        End Try
        'Read lines
        Dim LineReader As New StreamReader(FileName2)
        ' A fresh reader restarts at the top of the file, so l/lt records may sit anywhere before
        ' " END", mixed with the other record kinds.
        Line2 = LineReader.ReadLine()

        GL.LineWidth(1)
        ' Each pair of consecutive l/lt vertices forms one segment, coloured per vertex from field
        ' 4 just like the filled quads.
        GL.Begin(PrimitiveType.Lines)
        Dim del2(0) As String
        del2(0) = " "
        Do While Line2 <> " END"
            words2 = Line2.Split(del2, StringSplitOptions.RemoveEmptyEntries)
            If words2(0) = "l" Or words2(0) = "lt" Then
                rgbColor(Convert.ToDouble(words2(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(words2(1)), Convert.ToDouble(words2(2)), Convert.ToDouble(words2(3)))
            End If
            Line2 = LineReader.ReadLine()
        Loop
        GL.End()
        LineReader.Close()
        'Read mesh sans property
        Dim MeshReader As New StreamReader(FileName2)
        Line3 = MeshReader.ReadLine()
        ' The same v/vst vertices are replayed as black wireframe quads; PolygonOffsetLine affects
        ' only polygons rasterised in Line mode, hence the mode switch, and the negative offset
        ' keeps the edges in front of the faces filled in the first pass.
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0, -offset(perspectiveView))
        GL.Begin(PrimitiveType.Quads)

        Dim del3(0) As String
        del3(0) = " "
        Do While Line3 <> " END"
            words3 = Line3.Split(del3, StringSplitOptions.RemoveEmptyEntries)
            If words3(0) = "v" Or words3(0) = "vst" Then
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(words3(1)), Convert.ToDouble(words3(2)), Convert.ToDouble(words3(3)))
            End If
            Line3 = MeshReader.ReadLine()
        Loop
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        MeshReader.Close()

        ' Supports are drawn only when displaySupports equals exactly 1; s3 and s4 need separate
        ' passes because one Begin block holds a single primitive type.
        If displaySupports = 1 Then
            Dim SupportReader As New StreamReader(FileName2)
            Dim Line4 As String
            Dim words4() As String
            Line4 = SupportReader.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -offset(perspectiveView))
            ' Each three consecutive s3 records form one red outlined triangle, offset forward
            ' like the mesh outlines.
            GL.Begin(PrimitiveType.Triangles)
            Dim del4(0) As String
            del4(0) = " "

            Do While Line4 <> " END"
                words4 = Line4.Split(del4, StringSplitOptions.RemoveEmptyEntries)
                If words4(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(words4(1)), Convert.ToDouble(words4(2)), Convert.ToDouble(words4(3)))
                End If
                Line4 = SupportReader.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            SupportReader.Close()

            Dim SupportReader2 As New StreamReader(FileName2)
            Dim Line5 As String
            Dim words5() As String
            Line5 = SupportReader2.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -offset(perspectiveView))
            ' Each four consecutive s4 records form one red outlined quad, drawn with the same
            ' negative line offset.
            GL.Begin(PrimitiveType.Quads)
            Dim del5(0) As String
            del5(0) = " "

            Do While Line5 <> " END"
                words5 = Line5.Split(del5, StringSplitOptions.RemoveEmptyEntries)
                If words5(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(words5(1)), Convert.ToDouble(words5(2)), Convert.ToDouble(words5(3)))
                End If
                Line5 = SupportReader2.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            SupportReader2.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same five passes as ReadMODEFile line for line, so a change to the record format,
    ''' colours or pass order has to be made in both routines for them to keep drawing alike.
    ''' </summary>
    Public Sub ReadMODEDYNFile(ByRef FileName9 As String)
        Dim MODEReader As New StreamReader(FileName9)
        Dim Line1 As String 'Meshes v st
        Dim words1() As String
        Dim Line2 As String 'line lt
        Dim words2() As String
        Dim Line3 As String 'mesh hiddenmesh
        Dim words3() As String

        'Read meshes factices
        Line1 = MODEReader.ReadLine()

        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill)
        GL.Enable(EnableCap.PolygonOffsetFill)
        GL.PolygonOffset(0, offset(perspectiveView))


        GL.Begin(PrimitiveType.Quads)
        Dim del1(0) As String
        del1(0) = " "

        Try
        Do While Line1 <> " END"
            words1 = Line1.Split(del1, StringSplitOptions.RemoveEmptyEntries)
            If words1(0) = "v" Or words1(0) = "vst" Then
                rgbColor(Convert.ToDouble(words1(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(words1(1)), Convert.ToDouble(words1(2)), Convert.ToDouble(words1(3)))
            End If
            Line1 = MODEReader.ReadLine()
        Loop
        Finally
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetFill)
            MODEReader.Close()
        End Try
        'Read lines
        Dim LineReader As New StreamReader(FileName9)
        Line2 = LineReader.ReadLine()

        GL.LineWidth(1)
        GL.Begin(PrimitiveType.Lines)
        Dim del2(0) As String
        del2(0) = " "
        Do While Line2 <> " END"
            words2 = Line2.Split(del2, StringSplitOptions.RemoveEmptyEntries)
            If words2(0) = "l" Or words2(0) = "lt" Then
                rgbColor(Convert.ToDouble(words2(4)))
                GL.Color3(result(0), result(1), result(2))
                GL.Vertex3(Convert.ToDouble(words2(1)), Convert.ToDouble(words2(2)), Convert.ToDouble(words2(3)))
            End If
            Line2 = LineReader.ReadLine()
        Loop
        GL.End()
        LineReader.Close()

        'Read mesh sans property
        Dim MeshReader As New StreamReader(FileName9)
        Line3 = MeshReader.ReadLine()
        GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
        GL.Enable(EnableCap.PolygonOffsetLine)
        GL.PolygonOffset(0, -offset(perspectiveView))
        GL.Begin(PrimitiveType.Quads)

        Dim del3(0) As String
        del3(0) = " "
        Do While Line3 <> " END"
            words3 = Line3.Split(del3, StringSplitOptions.RemoveEmptyEntries)
            If words3(0) = "v" Or words3(0) = "vst" Then
                GL.Color3(Color.Black)
                GL.Vertex3(Convert.ToDouble(words3(1)), Convert.ToDouble(words3(2)), Convert.ToDouble(words3(3)))
            End If
            Line3 = MeshReader.ReadLine()
        Loop
        GL.End()
        GL.Disable(EnableCap.PolygonOffsetLine)
        MeshReader.Close()

        If displaySupports = 1 Then
            Dim SupportReader As New StreamReader(FileName9)
            Dim Line4 As String
            Dim words4() As String
            Line4 = SupportReader.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -offset(perspectiveView))
            GL.Begin(PrimitiveType.Triangles)
            Dim del4(0) As String
            del4(0) = " "

            Do While Line4 <> " END"
                words4 = Line4.Split(del4, StringSplitOptions.RemoveEmptyEntries)
                If words4(0) = "s3" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(words4(1)), Convert.ToDouble(words4(2)), Convert.ToDouble(words4(3)))
                End If
                Line4 = SupportReader.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            SupportReader.Close()

            Dim SupportReader2 As New StreamReader(FileName9)
            Dim Line5 As String
            Dim words5() As String
            Line5 = SupportReader2.ReadLine()

            GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line)
            GL.Enable(EnableCap.PolygonOffsetLine)
            GL.PolygonOffset(0, -offset(perspectiveView))
            GL.Begin(PrimitiveType.Quads)
            Dim del5(0) As String
            del5(0) = " "

            Do While Line5 <> " END"
                words5 = Line5.Split(del5, StringSplitOptions.RemoveEmptyEntries)
                If words5(0) = "s4" Then
                    GL.Color3(Color.Red)
                    GL.Vertex3(Convert.ToDouble(words5(1)), Convert.ToDouble(words5(2)), Convert.ToDouble(words5(3)))
                End If
                Line5 = SupportReader2.ReadLine()
            Loop
            GL.End()
            GL.Disable(EnableCap.PolygonOffsetLine)
            SupportReader2.Close()
        End If
    End Sub


End Module
End Namespace
