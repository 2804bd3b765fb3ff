Public Class ChartsDisplacements_Help2

End Class
