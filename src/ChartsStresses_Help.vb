Public Class ChartsStresses_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub ChartsStresses_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ChartsStresses.vb reads location n as the n-th element corner node of each block of the
        ' result file (lines 2n - 1 for 4 web and 4 bottom flange elements; 1, 3, 5, then every
        ' fourth line, then 55, 57 for 8 and 8): two top flange elements with the web node between
        ' them, as the profiles' interior/exterior top flange width ratio implies, then the web and
        ' bottom flange quarter points. The label auto-sizes from x=12 and the picture starts at x=482.
        Label1.Text = "Location on the cross-section: the stress is charted along every girder" + vbNewLine +
        "at one of the 17 points of the figure, numbered from left to right" + vbNewLine +
        "across the tub:" + vbNewLine + vbNewLine +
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
        "The quarter points divide each web and the bottom flange into four" + vbNewLine +
        "equal parts. Location '9' is shown first."

    End Sub
End Class
