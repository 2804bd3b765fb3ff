Public Class Xframes2

End Class
