Public Class ExternalDiaphragms

End Class
