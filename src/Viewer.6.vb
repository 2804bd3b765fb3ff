Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports OpenTK
Imports OpenTK.Input
Imports System.Threading.Thread
Imports System.Drawing
Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    Dim maximized As Integer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Maximized layout: the GL view height follows the form height with a 50-pixel margin, and its
    ''' width keeps a 4:3 ratio. Labels are placed from the view's right and bottom edges so they
    ''' stay in its corners.
    ''' </summary>
    Private Sub Viewer_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        If WindowState = FormWindowState.Maximized Then
            GlControl1.Location = New Point(5, 5)
            GlControl1.Height = Me.Height - 50                      '965
            ' For example, a form height of 1010 gives a view of 960 by 1280.
            GlControl1.Width = GlControl1.Height * 4 / 3            '1280
            GroupBox1.Location = New Point(GlControl1.Width + 8, GroupBox1.Location.Y)
            Label16.Location = New Point(GlControl1.Width - 144, GlControl1.Height - 21)
            Label10.Location = New Point(GlControl1.Width - 64, 11)
            Label1224.Location = New Point(GlControl1.Width - 143, 24)
            Try
                ' Label1224 moves 6 pixels further left only in this state. Any exception keeps
                ' the unshifted position.
                If viewNLSln = 1 AndAlso loadIncr = NloadIncrements Then
                    Label1224.Location = New Point(GlControl1.Width - 143 - 6, 24)
                End If
            Catch ex As Exception
            End Try

            ' This flag makes the fixed layout below run only on the first resize after leaving
            ' the maximized state.
            maximized = 1
        ElseIf maximized = 1 Then
            GlControl1.Location = New Point(5, 5)
            ' The fixed size 860 by 645 also keeps the 4:3 ratio.
            GlControl1.Height = 645                                 '645   
            GlControl1.Width = 860
            GroupBox1.Location = New Point(870, -1)
            Label16.Location = New Point(GlControl1.Width - 144, GlControl1.Height - 21)
            Label10.Location = New Point(GlControl1.Width - 64, 11)
            Label1224.Location = New Point(GlControl1.Width - 143, 24)
            Try
                If viewNLSln = 1 AndAlso loadIncr = NloadIncrements Then
                    Label1224.Location = New Point(GlControl1.Width - 143 - 6, 24)
                End If
            Catch ex As Exception
            End Try

            maximized = 0
        End If
     
    End Sub
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        Track_DOF.Show()
    End Sub

End Class
