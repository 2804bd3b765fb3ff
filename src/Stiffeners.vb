Public Class Stiffeners

End Class
