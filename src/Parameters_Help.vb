''' <summary>
''' Help form that, once shown, fills a single label with fixed guidance on choosing the eigenvalue
''' search interval and subspace size for the buckling eigensolver.
''' </summary>
Public Class Parameters_Help

    ''' <summary>
    ''' Creates the controls, including Label1, so they exist before the Load handler writes to
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Parameters_Help_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each doubled ControlChars.CrLf leaves a blank line between paragraphs, while a single
        ' one only starts a new line.
        Label1.Text = "An eigenvalue search interval and a subspace size dimension are automatically generated and updated until convergence unless the user prefers to specify his own." + ControlChars.CrLf + ControlChars.CrLf + "Using the default option, at least the first buckling mode will be found. In case the user wants to find higher modes, it is recommended to enter a specific and larger search interval." + ControlChars.CrLf + ControlChars.CrLf + "The subspace size shall be at least equal to the number of modes found in the search interval, but it is best to specify it equal to at least 1.5 times that number." + ControlChars.CrLf + "For large structures or structures with many brace points, the overall number of modes, global and local, may be significant, so it is recommended to specify a large value for the" + ControlChars.CrLf + "subspace size." + ControlChars.CrLf + ControlChars.CrLf + "A future version of the eigensolver, currently in development at Intel, will include the ability to internally estimate the size of the subspace and therefore the search interval as well." + ControlChars.CrLf
    End Sub

End Class
