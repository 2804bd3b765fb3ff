Public Class Elevation_Help

    ''' <summary>
    ''' Replaces the designer placeholder "Label1" each time the form loads.
    ''' </summary>
    Private Sub Elevation_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The columns are those Elevation.vb fills; the two elevations of each segment go to the
        ' ELEVATION block of the solver input. The default rule is its Button10 and the angle its
        ' Button7. The label auto-sizes from x=12 and the picture starts at x=482.
        Label1.Text = "Each girder (one tab per girder) is divided into segments between" + vbNewLine +
        "consecutive key points; each row is one segment, from its start location" + vbNewLine +
        "to its end location along the girder (ft)." + vbNewLine + vbNewLine +
        "Left elevation (in): the elevation of the girder at the start of the segment." + vbNewLine +
        "Right elevation (in): the elevation of the girder at the end of the segment." + vbNewLine +
        "Elevations may be positive, zero or negative; the girder runs straight" + vbNewLine +
        "from the left to the right elevation of each segment, as in the figure." + vbNewLine + vbNewLine +
        "Inclination angle (deg): the slope of the segment, derived by" + vbNewLine +
        "'Derive inclination' as" + vbNewLine +
        "atan((right elevation - left elevation) / (12 x (end - start location)))." + vbNewLine + vbNewLine +
        "'Default' sets, for every girder, the first segment to start at 0. Along" + vbNewLine +
        "each segment the elevation changes by the web depth of its profile minus" + vbNewLine +
        "the web depth of the next segment's profile; at the start of the next" + vbNewLine +
        "segment it changes by the bottom flange thickness of the previous profile" + vbNewLine +
        "minus its own. The last segment stays level, unless the girder is tapered." + vbNewLine + vbNewLine +
        "'Uniform' copies the elevations of segment 1 to the other segments of the" + vbNewLine +
        "girder shown; 'All girders uniform' copies girder 1 to every girder."

    End Sub
End Class
