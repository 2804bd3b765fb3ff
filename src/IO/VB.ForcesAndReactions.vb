' Reads two per-step result text files from Variables.Directory, picked by Variables.analysis, and
' loads their tagged rows into shared arrays in Variables. ReadXFForces keeps rows tagged xf, kf,
' lt or st in XFForces and XFType, sets Nbraces, and draws each row as a dark green line. It needs
' a current GL context and must not run inside another GL.Begin. ReadReactions keeps rows tagged r
' in Reactions and sets Nreactions.
Imports System.IO
Imports OpenTK.Graphics.OpenGL
Imports System.Drawing

Namespace IO
Module VB

    Sub ReadXFForces()
        Dim s As String
        ' For example, analysis 2 opens "\CROSS-FRAME-FORCES-STEP2.txt".
        Dim reader As StreamReader = New StreamReader(Variables.Directory & "\CROSS-FRAME-FORCES-STEP" & Convert.ToString(Variables.analysis) & ".txt")
        s = reader.ReadLine

        Dim ssplit() As String
        Dim delimiter(0) As String : delimiter(0) = " "
        Dim index As Integer

        GL.LineWidth(1.0F)
        ' The Finally block closes this batch even if parsing throws, so GL is never left inside
        ' Begin.
        GL.Begin(PrimitiveType.Lines)  'Lines with two vertices

        ' Room for 500 rows of 9 values. A 501st tagged row throws after the Finally block runs,
        ' and Nbraces is then left unchanged.
        Variables.XFForces = New Single(499, 8) {}
        Variables.XFType = New String(499) {}
        index = 0
        Try
        ' The loop stops only at a line that is exactly " END", with its leading space. If the
        ' file ends first, Split on Nothing throws.
        Do While s <> " END"
            ssplit = s.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)

            If ssplit(0) = "xf" Or ssplit(0) = "kf" Or ssplit(0) = "lt" Or ssplit(0) = "st" Then
                'draws the diagonal of cross-frame from the left and top connection points
                GL.Color3(Color.DarkGreen)

                ' Columns 3 to 5 and 6 to 8 are the two line endpoints, and they are also stored
                ' below.
                GL.Vertex3(Convert.ToDouble(ssplit(3)), Convert.ToDouble(ssplit(4)), Convert.ToDouble(ssplit(5)))
                GL.Vertex3(Convert.ToDouble(ssplit(6)), Convert.ToDouble(ssplit(7)), Convert.ToDouble(ssplit(8)))

                Variables.XFType(index) = ssplit(0)
                Variables.XFForces(index, 0) = Convert.ToSingle(ssplit(1))
                Variables.XFForces(index, 1) = Convert.ToSingle(ssplit(2))
                Variables.XFForces(index, 2) = Convert.ToSingle(ssplit(3))
                Variables.XFForces(index, 3) = Convert.ToSingle(ssplit(4))
                Variables.XFForces(index, 4) = Convert.ToSingle(ssplit(5))
                Variables.XFForces(index, 5) = Convert.ToSingle(ssplit(6))
                Variables.XFForces(index, 6) = Convert.ToSingle(ssplit(7))
                Variables.XFForces(index, 7) = Convert.ToSingle(ssplit(8))
                Variables.XFForces(index, 8) = Convert.ToSingle(ssplit(9))
                index = index + 1
            End If
            s = reader.ReadLine
        Loop
        Variables.Nbraces = index
        Finally
        GL.End()
        reader.Close()
        End Try

    End Sub

    Sub ReadReactions()
        Try
            Dim s As String
            Using reader As StreamReader = New StreamReader(Variables.Directory & "\REACTIONS-STEP" & Convert.ToString(Variables.analysis) & ".txt")
            s = reader.ReadLine

            Dim ssplit() As String
            Dim index As Integer
            Dim delimiter(0) As String : delimiter(0) = " "
            ' Room for 50 rows of 7 values.
            Variables.Reactions = New Single(49, 6) {}

            index = 0
            Do While s <> " END"
                ssplit = s.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)

                If ssplit(0) = "r" Then
                    Variables.Reactions(index, 0) = Convert.ToSingle(ssplit(1))
                    Variables.Reactions(index, 1) = Convert.ToSingle(ssplit(2))
                    Variables.Reactions(index, 2) = Convert.ToSingle(ssplit(3))
                    ' Column 4 is skipped, so slots 3 to 6 come from columns 5 to 8.
                    Variables.Reactions(index, 3) = Convert.ToSingle(ssplit(5))
                    Variables.Reactions(index, 4) = Convert.ToSingle(ssplit(6))
                    Variables.Reactions(index, 5) = Convert.ToSingle(ssplit(7))
                    Variables.Reactions(index, 6) = Convert.ToSingle(ssplit(8))
                    index = index + 1
                End If
                s = reader.ReadLine
            Loop


            Variables.Nreactions = index
            End Using
        Catch ex As Exception
            ' Any failure, including a missing file or too many rows, reports zero reactions, even
            ' if some rows were already stored.
            Variables.Nreactions = 0
        End Try
    End Sub

End Module
End Namespace
