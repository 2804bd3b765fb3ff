Public Class Define_Help

End Class
