Public Class Segments

End Class
