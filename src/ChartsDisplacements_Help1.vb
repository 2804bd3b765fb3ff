Public Class ChartsDisplacements_Help1

End Class
