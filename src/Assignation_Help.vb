Public Class Assignation_Help

End Class
