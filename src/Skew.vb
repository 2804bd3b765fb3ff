Public Class Skew

End Class
