Public Class ExternalStiffeners

End Class
