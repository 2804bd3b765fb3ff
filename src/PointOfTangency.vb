''' <summary>
''' Edits one value per girder in a two-column grid and stores it in the shared array
''' Y_Tangent_Girder. Column 0 numbers the rows from 1 to Ngirders, and column 1 holds a value that
''' must be greater than 0 and no more than Lengths(i). On load, the grid is either refilled from
''' Y_Tangent_Girder or rebuilt with defaults of half each length. Button3 validates, saves,
''' increments SaveTangency and opens Spacing or Define. Button4 saves without checking and opens
''' Span, and Ctrl+V pastes tab-separated clipboard text into the grid.
''' </summary>
Public Class PointOfTangency
    Dim hasError As Integer

    Private Sub PointOfTangency_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Once Button3 or Button4 has raised SaveTangency above zero, reopening the form shows the
        ' stored values rather than the defaults.
        If NewOrExisting = 2 Or SaveTangency > 0 Then
            Try
                ' If Y_Tangent_Girder has fewer than Ngirders entries, the index error is
                ' swallowed and the remaining rows stay blank.
                DataGridView1.RowCount = Ngirders
                For i As Integer = 0 To Ngirders - 1
                    DataGridView1.Item(0, i).Value = i + 1
                Next
                For i As Integer = 0 To Ngirders - 1
                    DataGridView1.Item(1, i).Value = Y_Tangent_Girder(i)
                Next
            Catch ex As Exception

            End Try
        ElseIf NewOrExisting = 1 And SaveTangency = 0 Then
            ' This branch runs only when NewOrExisting is 1 and nothing has been saved yet. Any
            ' other NewOrExisting value with SaveTangency at 0 leaves the grid untouched.
            Try
                Button2_Click(New System.Object(), New System.EventArgs())

            Catch ex As Exception

            End Try
            Try
                For i As Integer = 1 To Ngirders
                    ' The default is half of each girder's length, so a length of 120 gives 60,
                    ' which lies within the range Button3 accepts.
                    DataGridView1.Item(1, i - 1).Value = Lengths(i - 1) / 2
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            DataGridView1.RowCount = Ngirders
            For i As Integer = 0 To Ngirders - 1
                DataGridView1.Item(0, i).Value = i + 1
            Next
            ' ReDim without Preserve discards any stored values, so every entry becomes 0.
            ReDim Y_Tangent_Girder(Ngirders - 1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            For i As Integer = 1 To Ngirders - 1
                ' Copies whatever is in the first row's value cell into every other row.
                DataGridView1.Item(1, i).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        hasError = 0
        If hasError = 0 Then
            Try
                For i = 0 To Ngirders - 1
                    ' Cell values are compared as Object. A blank or non-numeric cell throws, and
                    ' the Catch counts one error and skips the remaining rows.
                    If Not (DataGridView1.Item(1, i).Value > 0 And DataGridView1.Item(1, i).Value <= Lengths(i)) Then
                        hasError = hasError + 1
                    End If
                Next
            Catch
                hasError = hasError + 1
            End Try
            If hasError > 0 Then
                MessageBox.Show("The length of the straight segments must be positive and smaller than the girders length", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        ' The check runs again with hasError reset, so the save decision below depends on this
        ' pass; the first pass only decides whether the message appears.
        Try
            hasError = 0
            If hasError = 0 Then
                Try
                    For i = 0 To Ngirders - 1
                        If Not (DataGridView1.Item(1, i).Value > 0 And DataGridView1.Item(1, i).Value <= Lengths(i)) Then
                            hasError = hasError + 1
                        End If
                    Next
                Catch
                    hasError = hasError + 1
                End Try

            End If
        Catch
            hasError = hasError + 1
        End Try


        If hasError = 0 Then
            Try
                ' Any exception while copying is swallowed, and the form still closes and moves
                ' on.
                ReDim Y_Tangent_Girder(Ngirders - 1)
                For i As Integer = 0 To Ngirders - 1
                    Y_Tangent_Girder(i) = Convert.ToDouble(DataGridView1.Item(1, i).Value)
                Next
            Catch ex As Exception

            End Try
            ' A nonzero SaveTangency makes the next load read back from Y_Tangent_Girder.
            SaveTangency = SaveTangency + 1
            Me.Close()
            If HasMultipleGirders = 1 Then
                Spacing.Show()
            Else
                Define.Show()
            End If

        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Try
            ReDim Y_Tangent_Girder(Ngirders - 1)
            Dim i = 0
            ' Writes 100 slots. Indices beyond Ngirders - 1 throw inside the inner Try and are
            ' ignored, so the net effect is zeroing the resized array.
            Do While i < 100
                Try
                    Y_Tangent_Girder(i) = 0
                Catch ex As Exception

                End Try
                i = i + 1
            Loop
            i = 0
            Do While i < Ngirders
                ' There is no range check here. A cell that cannot be converted ends the loop, and
                ' the later entries stay 0.
                Y_Tangent_Girder(i) = Convert.ToDouble(DataGridView1.Item(1, i).Value)
                i = i + 1
            Loop
        Catch ex As Exception

        End Try
        ' The result of an earlier Next click does not hold Back.
        hasError = 0
        If hasError = 0 Then
            SaveTangency = SaveTangency + 1
            Me.Close()
            Span.Show()

        End If

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control = True AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Try
            Dim s As String = Clipboard.GetText()
            ' For "1\r\n2\r\n", trimming the final LF and splitting on CR gives "1", "\n2" and "".
            ' The empty line is skipped, and the TrimStart below removes the leading LF.
            Dim lines As String() = s.TrimEnd(ControlChars.Lf).Split(ControlChars.Cr)
            Dim iRow As Integer = DataGridView1.SelectedCells(0).RowIndex
            Dim iCol As Integer = DataGridView1.SelectedCells(0).ColumnIndex
            Dim dr As DataGridViewRow
            Dim line As String
            For Each line In lines
                If line <> "" Then
                    Dim sCells As String() = line.Split(ControlChars.Tab)
                    Dim iColTmp As Integer = iCol
                    ' Pasting starts at the selected cell, and only when it lies past column 0, so
                    ' the row numbers are not overwritten.
                    If (iColTmp > 0) Then
                        For Each sCell As String In sCells
                            ' Cells beyond the last column are dropped, and reaching a row past
                            ' the end stops the whole paste.
                            If iColTmp > DataGridView1.ColumnCount - 1 Then
                                Exit For
                            End If
                            If iRow > DataGridView1.Rows.Count - 1 Then
                                Return
                            Else
                                dr = DataGridView1.Rows(iRow)
                            End If
                            dr.Cells(iColTmp).Value = sCell.TrimStart()
                            iColTmp = iColTmp + 1
                        Next
                        iRow = iRow + 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Tangency_Help2.Show()
    End Sub
End Class
