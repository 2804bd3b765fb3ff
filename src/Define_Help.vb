Public Class Define_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub Define_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The rules are those Define.vb checks on Next and Back and in its Advanced button; the
        ' number goes unchanged to the MATERIAL block of the solver input. The label auto-sizes
        ' from x=12 and the picture starts at x=402.
        Label1.Text = "Direction of gravity: the direction in which gravity acts, numbered" + vbNewLine +
        "as in the figure:" + vbNewLine + vbNewLine +
        "'1'  the default orientation, used by every model unless changed here" + vbNewLine +
        "'2'  and '3'  the two other orientations" + vbNewLine + vbNewLine +
        "Orientations '2' and '3' may only be used for single girder systems;" + vbNewLine +
        "with several girders, Next and Back refuse them." + vbNewLine + vbNewLine +
        "Pressing 'Advanced' again hides the option and sets the direction" + vbNewLine +
        "back to '1'."

    End Sub
End Class
