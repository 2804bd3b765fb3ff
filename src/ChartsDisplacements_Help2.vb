Public Class ChartsDisplacements_Help2

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub ChartsDisplacements_Help2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ChartsDisplacements.vb plots field 1 + n of each result line for component n and, for
        ' 4, the square root of the sum of the squares of fields 2 to 4. The label auto-sizes from
        ' x=12 and the picture starts at x=402.
        Label1.Text = "Displacement component: the displacement charted along every girder" + vbNewLine +
        "at the chosen location on the cross-section, in inches:" + vbNewLine + vbNewLine +
        "'1'  the displacement in the x-direction" + vbNewLine +
        "'2'  the displacement in the y-direction" + vbNewLine +
        "'3'  the displacement in the z-direction" + vbNewLine +
        "'4'  the total displacement, the square root of the sum" + vbNewLine +
        "      of the squares of the three components above" + vbNewLine + vbNewLine +
        "Component '3' is shown first."

    End Sub
End Class
