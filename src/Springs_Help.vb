Public Class Springs_Help

End Class
