''' <summary>
''' Declares a class that has no members of its own here.
''' </summary>
Public Class Tangency_Help

End Class
