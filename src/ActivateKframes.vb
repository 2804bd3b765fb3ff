Public Class ActivateKframes

End Class
