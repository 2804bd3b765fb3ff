Public Class Deck

End Class
