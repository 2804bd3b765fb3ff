Public Class Kframes

End Class
