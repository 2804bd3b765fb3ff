''' <summary>
''' Lists the support reactions of one construction step, as IO.VB.ReadReactions reads them from
''' the step's REACTIONS file into Variables.Reactions: the position of the reaction and its
''' components.
''' </summary>
Public Class Reactions

    Private Sub Reactions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Button1_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Reads the reactions of the step the viewer shows (step 1 before the viewer has been opened)
    ''' and fills one row per reaction. A missing file leaves the list empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If Variables.analysis < 1 Then
            Variables.analysis = 1
        End If
        Label1.Text = "Construction step: " & Convert.ToString(Variables.analysis)

        ' ReadReactions leaves the list empty when the file cannot be read.
        Variables.Nreactions = 0
        IO.VB.ReadReactions()

        DataGridView1.RowCount = Variables.Nreactions
        Dim i, j As Integer
        For i = 0 To Variables.Nreactions - 1
            DataGridView1.Item(0, i).Value = i + 1
            For j = 0 To 6
                DataGridView1.Item(j + 1, i).Value = Variables.Reactions(i, j)
            Next
        Next

    End Sub

End Class
