Public Class Elevation_Help

End Class
