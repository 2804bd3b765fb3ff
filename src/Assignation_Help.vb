Public Class Assignation_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub Assignation_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The rule is the one Assignation.vb checks before it stores Segment_Xsection, written as
        ' the assignation to each segment in the solver input. The label auto-sizes from x=12 and
        ' the picture starts at x=442.
        Label1.Text = "Each girder (one tab per girder) is divided into segments between" + vbNewLine +
        "consecutive key points; each row is one segment, from its start location" + vbNewLine +
        "to its end location along the girder (ft), as in the figure." + vbNewLine + vbNewLine +
        "Profile number: the cross-sectional profile of the segment, a whole" + vbNewLine +
        "number from 1 to N, where N is the number of profiles defined on the" + vbNewLine +
        "previous screen. A girder's profiles are stored only when every one" + vbNewLine +
        "of its segments has a valid number." + vbNewLine + vbNewLine +
        "'Prismatic girder' gives every segment of the girder shown the profile" + vbNewLine +
        "of segment 1; 'All girders uniform' copies the profiles of girder 1" + vbNewLine +
        "to every girder."

    End Sub
End Class
