' Helpers that map a scalar in 0 to 1 onto an RGB color ramp, rotate a point about a vertical axis
' through a pivot, and pick a polygon offset from the current view mode.
Imports OpenTK
Module Functions

#Region "Funktionen zur Farbgebung"
    ''' <summary>
    ''' Each band is one eighth wide with linear ramps, so x=0.5 falls in 3/8..5/8 and gives red
    ''' (0.5-3/8)*4=0.5, green 1, blue 1-0.5=0.5.
    ''' </summary>
    Function rgbColor(ByVal x As Double) As Double()
        If x < 0 Then
            result(0) = 0
            result(1) = 0
            result(2) = 0
        ElseIf x < 1 / 8 Then
            ' med blue
            result(0) = 0
            result(1) = 0
            result(2) = 0.5 + 0.5 / (1 / 8 - 0) * (x - 0)
        ElseIf x < 3 / 8 Then
            result(0) = 0
            result(1) = 0 + 1 / (3 / 8 - 1 / 8) * (x - 1 / 8)
            result(2) = 1
        ElseIf x < 5 / 8 Then
            result(0) = 0 + 1 / (5 / 8 - 3 / 8) * (x - 3 / 8)
            result(1) = 1
            result(2) = 1 + 1 / (3 / 8 - 5 / 8) * (x - 3 / 8)
        ElseIf x < 7 / 8 Then
            result(0) = 1
            result(1) = 1 + 1 / (5 / 8 - 7 / 8) * (x - 5 / 8)
            result(2) = 0
        ElseIf x <= 1 Then
            ' Red fades from 1 at x=7/8 to 0.5 at x=1.
            result(0) = 1 + 0.5 / (7 / 8 - 1) * (x - 7 / 8)
            result(1) = 0
            result(2) = 0
        Else
            ' Values above 1 get the background color when viewVonMises is 1, otherwise black.
            If viewVonMises = 1 Then
                If blackBackground = 1 Then
                    result(0) = 0
                    result(1) = 0
                    result(2) = 0
                Else
                    result(0) = 1
                    result(1) = 1
                    result(2) = 1
                End If
            Else
                result(0) = 0
                result(1) = 0
                result(2) = 0
            End If
        End If
        Return result
    End Function
#End Region

#Region "Funktion zum drehen von Vektoren um Rotation um die z-Achse: x -> Vektor; p -> Verschiebungsvktor; theta -> Winkel in rad"
    Function rotateArrow(ByVal x() As Double, ByVal p() As Double, ByVal theta As Double) As Double()
        ' Equivalent to subtracting p, rotating by theta, then adding p back.
        r(0) = Math.Cos(theta) * x(0) - Math.Sin(theta) * x(1) - p(0) * Math.Cos(theta) + p(1) * Math.Sin(theta) + p(0)
        r(1) = Math.Sin(theta) * x(0) + Math.Cos(theta) * x(1) - p(0) * Math.Sin(theta) - p(1) * Math.Cos(theta) + p(1)
        r(2) = x(2)

        Return r
    End Function
#End Region

    ''' <summary>
    ''' The argument x is not read.
    ''' </summary>
    Function offset(ByVal x As Integer) As Single
        If perspectiveView = 1 Then
            polygonOffset = 0.7F
        Else
            polygonOffset = 0.8F
        End If
        Return polygonOffset
    End Function
End Module
