Public Class Large_Displacement

End Class
