''' <summary>
''' First step of the setup wizard: the project name and the designer, one line each as SaveFile
''' writes them. Next checks both entries, stores them and opens Features.
''' </summary>
Public Class Start
    ''' <summary>
    ''' Set to 1 by any failed check of the current click; only zero lets the form proceed.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Start_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For an existing project, or a return to this step, the stored values are restored. A new
        ' project starts with empty boxes.
        If NewOrExisting = 2 Or SaveStart > 0 Then
            TextBox1.Text = ProjectName
            TextBox2.Text = Designer
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The boxes are single-line, so each entry fits on the one line the file keeps for it.
        hasError = 0
        If TextBox1.Text.Trim() = "" Then
            hasError = 1
            MessageBox.Show("Please enter a project name", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If TextBox2.Text.Trim() = "" Then
            hasError = 1
            MessageBox.Show("Please enter the name of the designer", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError = 0 Then
            ProjectName = TextBox1.Text
            Designer = TextBox2.Text
            ' A nonzero SaveStart makes Start_Load restore the stored values on the next visit.
            SaveStart += 1
            Me.Close()
            Features.Show()
        End If
    End Sub
End Class
