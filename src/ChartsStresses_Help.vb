Public Class ChartsStresses_Help

End Class
