Public Class Start

End Class
