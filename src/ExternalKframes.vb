Public Class ExternalKframes

End Class
