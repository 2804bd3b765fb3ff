Public Class PointLoads_Help

End Class
