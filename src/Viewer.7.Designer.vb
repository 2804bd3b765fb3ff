Partial Class Viewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label484 As Label
    Friend WithEvents Label485 As Label
    Friend WithEvents Label486 As Label
    Friend WithEvents Label487 As Label
    Friend WithEvents Label488 As Label
    Friend WithEvents Label489 As Label
    Friend WithEvents Label490 As Label
    Friend WithEvents Label491 As Label
    Friend WithEvents Label492 As Label
    Friend WithEvents Label493 As Label
    Friend WithEvents Label494 As Label
    Friend WithEvents Label495 As Label
    Friend WithEvents Label496 As Label
    Friend WithEvents Label497 As Label
    Friend WithEvents Label498 As Label
    Friend WithEvents Label499 As Label
    Friend WithEvents Label500 As Label
    Friend WithEvents Label501 As Label
    Friend WithEvents Label502 As Label
    Friend WithEvents Label503 As Label
    Friend WithEvents Label504 As Label
    Friend WithEvents Label505 As Label
    Friend WithEvents Label506 As Label
    Friend WithEvents Label507 As Label
    Friend WithEvents Label508 As Label
    Friend WithEvents Label509 As Label
    Friend WithEvents Label510 As Label
    Friend WithEvents Label511 As Label
    Friend WithEvents Label512 As Label
    Friend WithEvents Label513 As Label
    Friend WithEvents Label514 As Label
    Friend WithEvents Label515 As Label
End Class
