''' <summary>
''' Lets the user enter girder cross-section dimensions for each section in a grid, checks them, and
''' saves them into the shared arrays TFW, TFT, WD, WT, BFW, BFT, TW and WidthRatio and the section
''' count Nxsections. On load, the grid is refilled from those arrays once SaveDefinition is above
''' zero; otherwise it is seeded with one row of default values. Button1_Click sizes the grid to the
''' spinner's count, and the load and spinner events reuse it. Button2_Click checks the grid and
''' saves it, leaving the error count in hasError, which Button4 and Button5 read right after
''' calling it. Ctrl+V pastes tab-separated clipboard text starting at the selected cell.
''' </summary>
Public Class Definition
    ''' <summary>
    ''' Number of failed checks from the last Button2_Click run; zero means the values were saved.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Definition_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SaveDefinition only grows on a successful save, so a value above zero means the arrays
        ' hold Nxsections saved values to restore.
        If SaveDefinition > 0 Then
            ' Any exception stops the refill and leaves the rows written so far.
            Try
                NumericUpDown1.Value = Nxsections
                DataGridView1.RowCount = Nxsections
                ' Column 0 holds 1-based section numbers; for example, three sections give 1, 2
                ' and 3.
                For i = 0 To Nxsections - 1 Step 1
                    DataGridView1.Item(0, i).Value = i + 1
                Next
                For j = 0 To Nxsections - 1 Step 1
                    DataGridView1.Item(1, j).Value = TFW(j)
                    DataGridView1.Item(2, j).Value = TFT(j)
                    DataGridView1.Item(3, j).Value = WD(j)
                    DataGridView1.Item(4, j).Value = WT(j)
                    DataGridView1.Item(5, j).Value = BFW(j)
                    DataGridView1.Item(6, j).Value = BFT(j)
                    DataGridView1.Item(7, j).Value = TW(j)
                    DataGridView1.Item(8, j).Value = WidthRatio(j)
                Next
            Catch ex As Exception

            End Try
        ElseIf SaveDefinition = 0 Then
            ' With nothing saved yet, the grid starts with one section, and Button1_Click then
            ' sets Nxsections and the row count to 1.
            NumericUpDown1.Value = "1"
            Try
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception

            End Try
            Try
                ' Each row gets the same defaults in columns 1 to 8, with a width ratio of 1.
                For i = 0 To Nxsections - 1 Step 1
                    DataGridView1.Item(1, i).Value = 12.0F
                    DataGridView1.Item(2, i).Value = 0.4375F
                    DataGridView1.Item(3, i).Value = 36.0F
                    DataGridView1.Item(4, i).Value = 0.4375F
                    DataGridView1.Item(5, i).Value = 45.0F
                    DataGridView1.Item(6, i).Value = 0.4375F
                    DataGridView1.Item(7, i).Value = 63.0F
                    DataGridView1.Item(8, i).Value = 1.0F
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The shared section count changes here, before any save, so it can differ from the
        ' lengths of the saved arrays.
        Nxsections = Convert.ToInt32(NumericUpDown1.Value)
        ' Changing RowCount adds or removes rows at the end; for example, going from 3 to 5 keeps
        ' the first three rows' values.
        DataGridView1.RowCount = Nxsections
        For i = 0 To Nxsections - 1 Step 1
            DataGridView1.Item(0, i).Value = i + 1
        Next
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' Copies columns 1 to 8 of the first row into every later row; with one section the
            ' loop does not run.
            For j = 1 To Nxsections - 1 Step 1
                For i = 1 To 8 Step 1
                    DataGridView1.Item(i, j).Value = DataGridView1.Item(i, 0).Value
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'VALID DIMENSION INPUT

        Try
            ' Columns 1 to 7 must be positive. An empty or zero cell counts as one error; text
            ' that cannot be compared throws, which ends the scan and adds one more.
            hasError = 0
            For j = 1 To 7 Step 1
                For i As Integer = 0 To NumericUpDown1.Value - 1 Step 1
                    If Not DataGridView1.Item(j, i).Value > 0 Then
                        hasError = hasError + 1
                    End If
                Next
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("Please enter positive cross-sectional dimensions", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


        'VALID RATIO INPUT

        Try
            hasError = 0
            ' Column 8 is checked the same way, with the counter reset so this message reflects
            ' only the ratio.
            For i As Integer = 0 To NumericUpDown1.Value - 1 Step 1
                If Not DataGridView1.Item(8, i).Value > 0 Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("Please enter a positive number for the interior over exterior top flange width ratio", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            ' Both checks run again on one fresh counter, so hasError covers dimensions and ratio
            ' together; the earlier passes only chose which messages to show.
            hasError = 0
            For j = 1 To 7 Step 1
                For i As Integer = 0 To NumericUpDown1.Value - 1 Step 1
                    If DataGridView1.Item(j, i).Value > 0 Then
                    Else
                        hasError = hasError + 1
                    End If
                Next
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        Try
            For i As Integer = 0 To NumericUpDown1.Value - 1 Step 1
                If DataGridView1.Item(8, i).Value > 0 Then
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try


        'SAVE VALUES
        If hasError = 0 Then
            ' ReDim discards old values and gives Nxsections + 1 elements (indices 0 to
            ' Nxsections), of which the loop fills the first Nxsections.
            ReDim TFW(Nxsections)
            ReDim TFT(Nxsections)
            ReDim WD(Nxsections)
            ReDim WT(Nxsections)
            ReDim BFW(Nxsections)
            ReDim BFT(Nxsections)
            ReDim TW(Nxsections)
            ReDim WidthRatio(Nxsections)
            Try
                For i = 0 To Nxsections - 1 Step 1
                    TFW(i) = Convert.ToDouble(DataGridView1.Item(1, i).Value)
                    TFT(i) = Convert.ToDouble(DataGridView1.Item(2, i).Value)
                    WD(i) = Convert.ToDouble(DataGridView1.Item(3, i).Value)
                    WT(i) = Convert.ToDouble(DataGridView1.Item(4, i).Value)
                    BFW(i) = Convert.ToDouble(DataGridView1.Item(5, i).Value)
                    BFT(i) = Convert.ToDouble(DataGridView1.Item(6, i).Value)
                    TW(i) = Convert.ToDouble(DataGridView1.Item(7, i).Value)
                    WidthRatio(i) = Convert.ToDouble(DataGridView1.Item(8, i).Value)
                Next
                ' Reached only if every row converts; a failure partway leaves the arrays partly
                ' filled and SaveDefinition unchanged.
                SaveDefinition = SaveDefinition + 1
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' The form stays open when the checks fail, so the grid can be corrected before navigating.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Button2_Click sets hasError, which decides whether the form closes and the next one
        ' opens.
        Button2_Click(New Object, New EventArgs)
        If hasError > 0 Then Exit Sub
        Me.Close()
        Create.Show()
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Same check-then-navigate sequence as Button4, leading to the assignment form.
        Button2_Click(New Object, New EventArgs)
        If hasError > 0 Then Exit Sub
        Me.Close()
        Assignation.Show()
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Definition_Help.Show()
    End Sub
    Private Sub NumericUpDown1_MouseClick(sender As Object, e As EventArgs) Handles NumericUpDown1.MouseClick
        ' Each click, key press or focus loss on the spinner resizes the grid, so the new count
        ' takes effect without pressing Button1.
        Button1_Click(New Object, New EventArgs)
    End Sub
    Private Sub NumericUpDown1_KeyPress(sender As Object, e As EventArgs) Handles NumericUpDown1.KeyPress
        Button1_Click(New Object, New EventArgs)
    End Sub
    Private Sub NumericUpDown1_Leave(sender As Object, e As EventArgs) Handles NumericUpDown1.Leave
        ' A typed number may not be in Value yet during KeyPress, so resizing again on Leave picks
        ' it up.
        Button1_Click(New Object, New EventArgs)
    End Sub
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            ' Only Ctrl+V is intercepted; other keys keep the grid's default handling.
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim myStr As String
        Dim i As Integer, j As Integer
        Dim iRowIndex As Integer, iColIndex As Integer
        Dim aryLine() As String, aryChar1() As String
        Dim selectedCell As DataGridViewCell
        Try
            myStr = Clipboard.GetText
            ' Trailing line feeds are trimmed, and the text is split at carriage returns only. For
            ' "1<tab>2 CR LF 3<tab>4", the second line becomes "LF 3<tab>4", and TrimStart on its
            ' first value removes that line feed.
            aryLine = myStr.TrimEnd(CChar(vbLf)).Split(CChar(vbCrLf))
            ' The paste is anchored at the first entry of SelectedCells.
            selectedCell = DataGridView1.SelectedCells.Item(0)
            iRowIndex = selectedCell.RowIndex
            iColIndex = selectedCell.ColumnIndex
            For i = 0 To aryLine.Length - 1 Step 1
                If aryLine(i) <> "" Then
                    aryChar1 = aryLine(i).Split(CChar(vbTab))
                    j = iColIndex

                    ' When the anchor is column 0, the section numbers, nothing is written and the
                    ' row does not advance.
                    If j > 0 Then
                        For k = 0 To aryChar1.Length - 1 Step 1
                            ' Values past the last column are dropped, and a line past the last
                            ' row ends the paste, since no rows are added.
                            If j > DataGridView1.ColumnCount - 1 Then Exit For
                            If iRowIndex > DataGridView1.Rows.Count - 1 Then Exit Sub
                            With DataGridView1.Item(j, iRowIndex)
                                .Value = aryChar1(k).TrimStart
                            End With
                            j = j + 1
                        Next
                        iRowIndex = iRowIndex + 1
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        MessageBox.Show("The interior over exterior top flange width ratio is for most cases equal to 1. However, a ratio higher than 1 may ease the installation of interior bracing. In those cases, local flange buckling may be an issue and must be checked.", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
