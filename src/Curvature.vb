Public Class Curvature

End Class
