''' <summary>
''' When the form loads, fills its label with fixed help text giving the codes for the nine
''' cross-section points and the three directions at which fixities may be applied.
''' </summary>
Public Class Additional_Supports_Help

    Private Sub Additional_Supports_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Point codes climb from bottom flange (1-3) through web (4-6) to top flange (7-9), each
        ' flange ordered left tip, web node, right tip; the leading blank lines push the text
        ' down.
        Label1.Text = vbNewLine + vbNewLine + vbNewLine +
        "The fixities may be applied at nine different points on the cross-section:" + vbNewLine + vbNewLine +
        "the bottom flange left tip ('1')" + vbNewLine +
        "the bottom flange to web node ('2')" + vbNewLine +
        "the bottom flange right tip ('3')" + vbNewLine +
        "the web lower quarter point ('4')" + vbNewLine +
        "the web mid-depth ('5')" + vbNewLine +
        "the web upper quarter point ('6')" + vbNewLine +
        "the top flange left tip ('7')" + vbNewLine +
        "the top flange to web node ('8')" + vbNewLine +
        "the top flange right tip ('9')." + vbNewLine + vbNewLine +
        "The fixities may be defined in the x-direction ('1')," + vbNewLine +
        "y-direction ('2') or z-direction ('3')."

    End Sub
End Class
