Public Class UniformLoads

End Class
