Public Class Reactions

End Class
