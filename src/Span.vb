Public Class Span

End Class
