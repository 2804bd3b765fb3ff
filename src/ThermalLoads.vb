''' <summary>
''' Collects a thermal expansion coefficient and a list of temperature changes, keeping them in the
''' shared variables AlphaTH, NThermalLoads and DeltaT that live outside this class. On load, the
''' form refills its text box and grid from those variables when SaveThermalLoads is positive, or
''' seeds defaults when it is zero. Changing the count in NumericUpDown1 resizes the grid through
''' Button1_Click, and Ctrl+V pastes tab-separated clipboard text into the grid. Button2 and Button3
''' each check that every temperature is nonzero, copy the inputs back into the shared variables,
''' set HasThermalLoads, increment SaveThermalLoads and close the form, then each opens a different
''' next form.
''' </summary>
Public Class ThermalLoads
    ''' <summary>
    ''' Counts failed checks during the current button click; any value above zero blocks saving.
    ''' </summary>
    Dim hasError As Int32

    Private Sub ThermalLoads_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A positive SaveThermalLoads means at least one save has happened, so the stored values
        ' are shown; a negative value matches neither branch and leaves the designer defaults.
        If SaveThermalLoads > 0 Then
            ' Any failure ends the fill silently, such as DeltaT holding fewer entries than
            ' NThermalLoads or a count outside the NumericUpDown range, and the remaining cells
            ' stay unfilled.
            Try
                ' The text box shows the coefficient in units of 1e-6, so a stored AlphaTH of
                ' 1.2E-5 displays as about 12.
                TextBox1.Text = Convert.ToString((AlphaTH) / (1.0E-6F))
                NumericUpDown1.Value = NThermalLoads
                DataGridView1.RowCount = NThermalLoads

                For i = 0 To NThermalLoads - 1
                    DataGridView1(0, i).Value = i + 1
                Next
                For i = 0 To NThermalLoads - 1
                    DataGridView1(1, i).Value = DeltaT(i)
                Next
            Catch ex As Exception

            End Try
        ElseIf SaveThermalLoads = 0 Then
            NumericUpDown1.Value = 1
            NThermalLoads = 1
            ReDim DeltaT(0 To NThermalLoads - 1)
            ' These defaults reach AlphaTH and DeltaT only when a button saves them; until then
            ' DeltaT holds the zero from the ReDim.
            TextBox1.Text = "10"
            AlphaTH = 1.0E-6F
            DataGridView1.RowCount = NThermalLoads
            For i = 0 To NThermalLoads - 1
                DataGridView1(0, i).Value = i + 1
            Next
            For i = 0 To NThermalLoads - 1
                DataGridView1(1, i).Value = 30
            Next
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        hasError = 0
        If hasError = 0 Then
            Try
                For i = 0 To Convert.ToInt32(NumericUpDown1.Value - 1)
                    ' A cell passes only if it compares greater or less than zero, so a zero or
                    ' empty cell adds one; a value that cannot be compared throws, and the Catch
                    ' adds one and ends the scan.
                    If Not (DataGridView1(1, i).Value > 0 Or DataGridView1(1, i).Value < 0) Then
                        hasError = hasError + 1
                    End If
                Next
            Catch ex As Exception
                hasError = hasError + 1
            End Try
            If hasError > 0 Then
                MessageBox.Show("Please enter positive or negative values for the temperature loads", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Try
            ' The same scan runs again with the counter reset, and only this second result decides
            ' whether saving goes ahead.
            hasError = 0
            If hasError = 0 Then
                Try
                    For i = 0 To Convert.ToInt32(NumericUpDown1.Value - 1)
                        If Not (DataGridView1(1, i).Value > 0 Or DataGridView1(1, i).Value < 0) Then
                            hasError = hasError + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError = hasError + 1
                End Try

            End If
        Catch ex As Exception
            hasError = hasError + 1

        End Try

        If hasError = 0 Then
            Try
                ' The typed coefficient is scaled by 1e-6, so typing 12 stores 1.2E-5.
                AlphaTH = Convert.ToDouble(TextBox1.Text) * 1.0E-6F
                NThermalLoads = Convert.ToInt32(NumericUpDown1.Value)
                ' ReDim discards the previous temperatures; if a conversion below fails, a warning
                ' shows and the form stays open with DeltaT only partly refilled.
                ReDim DeltaT(0 To NThermalLoads - 1)
                For i = 0 To NThermalLoads - 1
                    DeltaT(i) = Convert.ToDouble(DataGridView1(1, i).Value)
                Next

            Catch ex As Exception
                MessageBox.Show("Please enter numeric values for the thermal coefficient and temperature loads", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            ' A count of zero gives ReDim an upper bound of -1, which yields an empty array and
            ' sets HasThermalLoads to 0.
            If NThermalLoads > 0 Then
                HasThermalLoads = 1
            Else
                HasThermalLoads = 0
            End If
            ' Raising SaveThermalLoads makes the next ThermalLoads_Load take the restore branch.
            SaveThermalLoads = SaveThermalLoads + 1

            Me.Close()
            Combinations.Show()
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        hasError = 0
        If hasError = 0 Then
            Try
                For i = 0 To Convert.ToInt32(NumericUpDown1.Value - 1)
                    If Not (DataGridView1(1, i).Value > 0 Or DataGridView1(1, i).Value < 0) Then
                        hasError = hasError + 1
                    End If
                Next
            Catch ex As Exception
                hasError = hasError + 1
            End Try
            If hasError > 0 Then
                MessageBox.Show("Please enter positive or negative values for the temperature loads", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Try
            hasError = 0
            If hasError = 0 Then
                Try
                    For i = 0 To Convert.ToInt32(NumericUpDown1.Value - 1)
                        If Not (DataGridView1(1, i).Value > 0 Or DataGridView1(1, i).Value < 0) Then
                            hasError = hasError + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError = hasError + 1
                End Try

            End If
        Catch ex As Exception
            hasError = hasError + 1

        End Try

        If hasError = 0 Then
            Try
                AlphaTH = Convert.ToDouble(TextBox1.Text) * 1.0E-6F
                NThermalLoads = Convert.ToInt32(NumericUpDown1.Value)
                ReDim DeltaT(0 To NThermalLoads - 1)
                For i = 0 To NThermalLoads - 1
                    DeltaT(i) = Convert.ToDouble(DataGridView1(1, i).Value)
                Next

            Catch ex As Exception
                MessageBox.Show("Please enter numeric values for the thermal coefficient and temperature loads", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            If NThermalLoads > 0 Then
                HasThermalLoads = 1
            Else
                HasThermalLoads = 0
            End If
            SaveThermalLoads = SaveThermalLoads + 1
            Me.Close()

            ' Opens the first form whose flag equals 1, checked in this fixed order, and falls
            ' back to Erection_Sequence when no flag is set.
            If HasUniformLoads = 1 Then
                UniformLoads.Show()
            ElseIf HasWindLoad = 1 Then
                Wind.Show()
            ElseIf HasPointLoads = 1 Then
                PointLoads.Show()
            ElseIf HasSprings = 1 Then
                ActivateSprings.Show()
            ElseIf HasTempSupports = 1 Then
                Activation.Show()
            ElseIf HasKframes = 1 Then
                ActivateKframes.Show()
            ElseIf HasXframes = 1 Then
                ActivateXframes.Show()
            Else
                Erection_Sequence.Show()
            End If
        End If
    End Sub

    Private Sub NumericUpDown1_KeyPress(sender As Object, e As EventArgs) Handles NumericUpDown1.KeyPress
        ' KeyPress can fire before the typed digit is committed to Value, so Leave repeats the
        ' resize once focus moves away.
        Button1_Click(New Object, New EventArgs)
    End Sub

    Private Sub NumericUpDown1_Leave(sender As Object, e As EventArgs) Handles NumericUpDown1.Leave
        Button1_Click(New Object, New EventArgs)
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.KeyEventArgs) _
         Handles DataGridView1.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            ' Ctrl+V is intercepted so that multi-cell text copied from a spreadsheet spreads
            ' across cells.
            PasteClipboard()
        End If
    End Sub
    Private Sub PasteClipboard()
        Dim s As String
        Dim cells() As String
        Dim c, r, i, iR, iC As Int32
        Dim lines() As String

        Try
            s = Clipboard.GetText
            ' Trailing line feeds are trimmed and rows are split on carriage returns; with CRLF
            ' text, every row after the first keeps a leading line feed, which TrimStart removes
            ' from its first cell.
            lines = s.TrimEnd(ControlChars.Lf).Split(vbCr)

            ' The paste anchors on the first entry of SelectedCells; with no selection the index
            ' throws, and the Catch ends the paste silently.
            iR = DataGridView1.SelectedCells(0).RowIndex
            iC = DataGridView1.SelectedCells(0).ColumnIndex
            For r = 0 To lines.Length - 1
                If lines(r) <> "" Then
                    cells = lines(r).Split(vbTab)
                    c = iC
                    ' A paste anchored in column 0, the row-number column, writes nothing and does
                    ' not advance the row.
                    If c > 0 Then
                        For i = 0 To cells.Length - 1
                            ' Fields beyond the last column are dropped, and reaching the last
                            ' grid row stops the paste, so pasting never adds rows; three lines
                            ' pasted at row 1 of a two-row grid fill row 1 and then stop.
                            If c > DataGridView1.ColumnCount - 1 Then Exit For
                            If iR > DataGridView1.Rows.Count - 1 Then Exit Sub
                            With DataGridView1(c, iR)
                                .Value = cells(i).TrimStart
                            End With
                            c += 1
                        Next
                        iR += 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        NThermalLoads = Convert.ToInt32(NumericUpDown1.Value)
        ' DeltaT is reallocated empty here, while the grid keeps values in surviving rows, so
        ' temperatures live only in the grid until a save button copies them back.
        ReDim DeltaT(0 To NThermalLoads - 1)

        DataGridView1.RowCount = NThermalLoads
        For i = 0 To NThermalLoads - 1
            DataGridView1(0, i).Value = i + 1
        Next
    End Sub
End Class
