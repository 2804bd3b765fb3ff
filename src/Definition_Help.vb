Public Class Definition_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub Definition_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The columns are those Definition.vb stores in TFW, TFT, WD, WT, BFW, BFT, TW and
        ' WidthRatio, written as the cross-sectional profiles of the solver input; its Save checks
        ' that all of them are positive. The label auto-sizes from x=12 and the picture starts at
        ' x=442.
        Label1.Text = "Each row of the table defines one cross-sectional profile of the tub," + vbNewLine +
        "with its dimensions in inches, as shown in the figure:" + vbNewLine + vbNewLine +
        "Top flange width: the full width of each of the two top flanges" + vbNewLine +
        "Top flange thickness: the thickness of the top flanges" + vbNewLine +
        "Web depth: the depth of each of the two webs" + vbNewLine +
        "Web thickness: the thickness of the webs" + vbNewLine +
        "Bottom flange width: the width of the bottom flange" + vbNewLine +
        "Bottom flange thickness: the thickness of the bottom flange" + vbNewLine +
        "Top width: the width of the tub across its top, between the two webs" + vbNewLine +
        "Interior / Exterior flange width ratio: the width of each top flange" + vbNewLine +
        "inside the tub over its width outside the tub, on either side of the web;" + vbNewLine +
        "a ratio of 1 puts the web at the middle of the top flange." + vbNewLine + vbNewLine +
        "Every dimension and the ratio must be positive." + vbNewLine + vbNewLine +
        "'Uniform' copies profile 1 to every other profile. The profiles are then" + vbNewLine +
        "assigned to the segments of each girder on the next screen."

    End Sub
End Class
