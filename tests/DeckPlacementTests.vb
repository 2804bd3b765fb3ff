''' <summary>
''' The deck placement form on a new two-girder model, driven through its own handlers.
''' </summary>
Public Class DeckPlacementTests
    Inherits ModelTest

    ''' <summary>The form shown on a new model of two 200 ft girders.</summary>
    Private Shared Function ShowOnTwoGirdersOf200Feet() As Deck_Placement
        StartTwoGirderModel()
        Lengths(0) = 200.0 : Lengths(1) = 200.0
        Dim form As New Deck_Placement()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Two pours, at 0 and 8 h, over the first and second half of each 200 ft girder: Next closes
    ''' the form, which Mono validates on close, and the reopened form shows the same pours.
    ''' </summary>
    <Fact>
    Public Sub PoursEnteredAreKeptAfterNextAndClose()
        Dim form = ShowOnTwoGirdersOf200Feet()
        form.NumericUpDown1.Value = 2
        Press(form, "NumericUpDown1_Validated")
        form.DataGridView2.Item(1, 1).Value = 8.0
        Press(form, "DataGridView2_CellEndEdit")
        Dim girders = form.DataGridView1
        For p = 0 To 1
            form.TabControl1.SelectedIndex = p
            For g = 0 To 1
                girders.Item(1, g).Value = 100.0 * p
                girders.Item(2, g).Value = 100.0 * (p + 1)
            Next
            Press(form, "DataGridView1_CellEndEdit")
        Next
        Press(form, "Button4_Click")
        Assert.True(form.IsDisposed)

        Dim again As New Deck_Placement()
        again.Show()
        Assert.Equal(2D, again.NumericUpDown1.Value)
        Assert.Equal(8.0, CDbl(again.DataGridView2.Item(1, 1).Value))
        Assert.Equal({0.0, 100.0, 100.0, 200.0}, {Pour(1, 0, 0), Pour(1, 0, 1), Pour(1, 1, 0), Pour(1, 1, 1)})
        again.Close()
        Assert.Equal(2, Npours)
    End Sub

    ''' <summary>
    ''' The first visit opens with the default 3 pours, each with its tab and one row per girder, and
    ''' the pours typed on the tabs are kept through a later pour-time edit and Next.
    ''' </summary>
    <Fact>
    Public Sub FirstVisitHasTabsAndGirderRowsForTheDefaultPours()
        Dim form = ShowOnTwoGirdersOf200Feet()
        Assert.Equal(3, form.TabControl1.TabCount)
        Assert.Equal(2, form.DataGridView1.RowCount)
        Dim ends = {0.0, 60.0, 120.0, 200.0}
        For p = 0 To 2
            form.TabControl1.SelectedIndex = p
            For g = 0 To 1
                form.DataGridView1.Item(1, g).Value = ends(p)
                form.DataGridView1.Item(2, g).Value = ends(p + 1)
            Next
            Press(form, "DataGridView1_CellEndEdit")
        Next
        ' A pour time edited after the girder locations keeps them.
        form.DataGridView2.Item(1, 2).Value = 14.0
        Press(form, "DataGridView2_CellEndEdit")
        Assert.Empty(Press(form, "Button4_Click"))
        Assert.Equal({60.0, 120.0, 120.0, 200.0}, {Pour(1, 1, 0), Pour(1, 1, 1), Pour(1, 2, 0), Pour(1, 2, 1)})
    End Sub

    ''' <summary>
    ''' A girder row copied from a spreadsheet ends with a line break: Ctrl+V on the first girder fills
    ''' its row and leaves the second girder's row as it was.
    ''' </summary>
    <Fact>
    Public Sub PastedRowEndingInALineBreakLeavesTheNextRow()
        Dim form = ShowOnTwoGirdersOf200Feet()
        form.DataGridView1.Item(1, 1).Value = 50.0
        form.DataGridView1.CurrentCell = form.DataGridView1.Item(1, 0)
        FormDriver.Paste(form, "0" & vbTab & "60" & vbCrLf)
        Assert.Equal("60", form.DataGridView1.Item(2, 0).Value)
        Assert.Equal(50.0, form.DataGridView1.Item(1, 1).Value)
    End Sub

    ''' <summary>
    ''' Zero typed as the pour count and left is raised to one pour, whose tab the form keeps.
    ''' </summary>
    <Fact>
    Public Sub ZeroPoursTypedIsRaisedToOnePour()
        Dim form = ShowOnTwoGirdersOf200Feet()
        form.NumericUpDown1.Text = "0"
        Press(form, "NumericUpDown1_Validated")
        Assert.Equal(1D, form.NumericUpDown1.Value)
        Assert.Equal(1, form.TabControl1.TabCount)
        Assert.Equal(1, Npours)
    End Sub

    ''' <summary>
    ''' A girder row pasted on pour 1, then copied to girder 2 with Uniform, is kept when another pour's
    ''' tab is chosen without the hover that saves.
    ''' </summary>
    <Fact>
    Public Sub PastedAndCopiedDownPoursAreKeptOnATabChange()
        Dim form = ShowOnTwoGirdersOf200Feet()
        form.DataGridView1.CurrentCell = form.DataGridView1.Item(1, 0)
        FormDriver.Paste(form, "0" & vbTab & "60")
        form.TabControl1.SelectedIndex = 1
        form.TabControl1.SelectedIndex = 0
        Assert.Equal(60.0, Pour(0, 0, 1))

        Press(form, "Button2_Click")
        form.TabControl1.SelectedIndex = 1
        form.TabControl1.SelectedIndex = 0
        Assert.Equal(60.0, Pour(1, 0, 1))
    End Sub

End Class
