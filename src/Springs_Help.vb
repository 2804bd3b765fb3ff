Public Class Springs_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub Springs_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The rules are those Springs.vb checks before it stores a spring. The locations follow the
        ' order in which the chart forms step through a block of the result file: two elements per
        ' top flange with the web node between them, as the profiles' interior/exterior top flange
        ' width ratio implies. The label auto-sizes from x=12 and the picture starts at x=482.
        Label1.Text = "Each row of a girder's table is one spring:" + vbNewLine + vbNewLine +
        "Location along the girder (ft): the distance from the start of the girder," + vbNewLine +
        "between 0 and the girder length." + vbNewLine + vbNewLine +
        "Location on the cross-section: one of the 17 points of the figure, numbered" + vbNewLine +
        "from left to right across the tub:" + vbNewLine +
        "'1'  the left top flange exterior tip" + vbNewLine +
        "'2'  the left top flange to web node" + vbNewLine +
        "'3'  the left top flange interior tip" + vbNewLine +
        "'4'  the left web upper quarter point" + vbNewLine +
        "'5'  the left web mid-depth" + vbNewLine +
        "'6'  the left web lower quarter point" + vbNewLine +
        "'7'  the left web to bottom flange node" + vbNewLine +
        "'8'  the bottom flange left quarter point" + vbNewLine +
        "'9'  the bottom flange mid-width" + vbNewLine +
        "'10' the bottom flange right quarter point" + vbNewLine +
        "'11' the right web to bottom flange node" + vbNewLine +
        "'12' the right web lower quarter point" + vbNewLine +
        "'13' the right web mid-depth" + vbNewLine +
        "'14' the right web upper quarter point" + vbNewLine +
        "'15' the right top flange interior tip" + vbNewLine +
        "'16' the right top flange to web node" + vbNewLine +
        "'17' the right top flange exterior tip" + vbNewLine + vbNewLine +
        "Stiffness: a positive number, in k/in for a translational spring" + vbNewLine +
        "and in k*in/rad for a rotational spring." + vbNewLine + vbNewLine +
        "Direction: '1' (translation, x-direction), '2' (translation, y-direction)," + vbNewLine +
        "'3' (translation, z-direction) or '5' (rotation about the y-axis)." + vbNewLine + vbNewLine +
        "A rotational spring ('5') may only be placed at the locations" + vbNewLine +
        "'2', '4', '5', '6' or '8'."

    End Sub
End Class
