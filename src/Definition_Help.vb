Public Class Definition_Help

End Class
