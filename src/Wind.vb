''' <summary>
''' Edits the wind loads, one grid row each with pressure, girder number and direction in degrees,
''' and keeps them in shared arrays. On load the grid is filled from those arrays if a save has
''' happened, or else with one default row. Button1 checks every row and copies the grid into the
''' arrays only when all rows pass. Button2 and Button3 run that save first and stay on this screen
''' if it fails; otherwise they close it and open another screen picked from the shared load and
''' erection flags. Ctrl+V pastes tab-separated text into the grid.
''' </summary>
Public Class Wind
    ''' <summary>
    ''' Count of rows that failed the last check, read by Button2 and Button3 right after they call
    ''' Button1.
    ''' </summary>
    Dim hasError As Integer
    Private Sub Wind_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SaveWindLoad counts successful saves, so any value above zero means the arrays hold data
        ' to show.
        If SaveWindLoad > 0 Then                    'Previously data saved
            Try
                DomainUpDown2.Text = Convert.ToString(NWindLoads)
                DataGridView1.RowCount = NWindLoads
                For i = 1 To NWindLoads
                    DataGridView1.Item(0, i - 1).Value = i
                    DataGridView1.Item(1, i - 1).Value = WindPressure(i - 1)
                    DataGridView1.Item(2, i - 1).Value = WindGirder(i - 1)
                    DataGridView1.Item(3, i - 1).Value = WindDirection(i - 1)
                Next
            Catch ex As Exception

            End Try
        ElseIf SaveWindLoad = 0 Then     'No wind load saved
            DomainUpDown2.Text = "1"
            Try
                ' Sizing the grid to the "1" just set gives one row, which then gets the defaults
                ' of 50, girder 1 and 0 degrees.
                Button4_Click(New Object(), New EventArgs())
            Catch ex As Exception

            End Try
            Try
                For i = 1 To NWindLoads
                    DataGridView1.Item(1, i - 1).Value = 50.0F
                    DataGridView1.Item(2, i - 1).Value = 1
                    DataGridView1.Item(3, i - 1).Value = 0.0F

                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The row count comes from the spin box, not the grid. If it names more rows than the grid
        ' has, reading a missing row throws, and the Catch counts that as an error.
        NWindLoads = DomainUpDown2.Text
        Try
            hasError = 0
            For i = 1 To NWindLoads
                ' A row passes when the pressure is nonzero, the girder is a whole number from 1
                ' to Ngirders, and the direction is from 0 to 360 inclusive. Pressure 0, girder
                ' 2.5 (Int gives 2) or direction 361 each fail.
                If Not ((DataGridView1.Item(1, i - 1).Value > 0 Or DataGridView1.Item(1, i - 1).Value < 0) And _
                   Int(DataGridView1.Item(2, i - 1).Value) = DataGridView1.Item(2, i - 1).Value And _
                   (DataGridView1.Item(2, i - 1).Value >= 1 And DataGridView1.Item(2, i - 1).Value <= Ngirders) And _
                   (DataGridView1.Item(3, i - 1).Value >= 0.0F And DataGridView1.Item(3, i - 1).Value <= 360.0F)) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("The wind pressure must be strictly positive or negative and be properly applied to one of the bridge girders", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' This pass applies the same test again. The count it leaves decides whether the values
        ' are stored and is what the calling buttons read.
        Try
            hasError = 0
            For i = 1 To NWindLoads
                If (DataGridView1.Item(1, i - 1).Value > 0 Or DataGridView1.Item(1, i - 1).Value < 0) And _
                   Int(DataGridView1.Item(2, i - 1).Value) = DataGridView1.Item(2, i - 1).Value And _
                   (DataGridView1.Item(2, i - 1).Value >= 1 And DataGridView1.Item(2, i - 1).Value <= Ngirders) And _
                   (DataGridView1.Item(3, i - 1).Value >= 0.0F And DataGridView1.Item(3, i - 1).Value <= 360.0F) Then
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError = 0 Then
            ' ReDim throws away the old values. A count of 0 gives empty arrays, since the upper
            ' bound is -1.
            ReDim WindPressure(NWindLoads - 1), WindGirder(NWindLoads - 1), WindDirection(NWindLoads - 1)
            Try
                For i = 1 To NWindLoads
                    WindPressure(i - 1) = DataGridView1.Item(1, i - 1).Value
                    WindGirder(i - 1) = DataGridView1.Item(2, i - 1).Value
                    WindDirection(i - 1) = DataGridView1.Item(3, i - 1).Value
                Next
            Catch ex As Exception

            End Try
            If NWindLoads > 0 Then
                HasWindLoad = 1
            ElseIf NWindLoads = 0 Then
                HasWindLoad = 0
            End If
            ' Raising the count makes the next Wind_Load show the stored rows instead of the
            ' defaults.
            SaveWindLoad = SaveWindLoad + 1
        ElseIf SaveWindLoad > 0 Then
            ' Keep the shared count in step with the values that were last saved.
            NWindLoads = WindPressure.Length
        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The screen stays open when the save fails validation.
        Button1_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub
        Me.Close()
        If HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf HasThermalLoads = 1 Then
            ThermalLoads.Show()
        Else
            Combinations.Show()
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button1_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub
        Me.Close()
        ' The checks run in order, and the first flag that matches picks the screen, so point
        ' loads come before any erection screen.
        If HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf IsErectionAnalysis = 1 And HasSprings = 1 Then
            ActivateSprings.Show()
        ElseIf IsErectionAnalysis = 1 And HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasXframes = 1 Then
            ActivateXframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasKframes = 1 Then
            ActivateKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasTempSupports = 1 Then
            Activation.Show()
        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        Else
            Assignation.Show()
        End If
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Convert.ToInt32 throws on text that is not a number. Wind_Load wraps this call in a Try
        ' for that reason.
        NWindLoads = Convert.ToInt32(DomainUpDown2.Text)
        ' Setting RowCount keeps the rows that stay and only adds or removes rows at the end, and
        ' every row is numbered again from 1.
        DataGridView1.RowCount = NWindLoads
        For i = 1 To NWindLoads
            DataGridView1.Item(0, i - 1).Value = i
        Next
    End Sub

    'Allow pasting data from excel
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If

    End Sub
    Private Sub PasteClipboard()

        Try
            Dim s As String
            s = Clipboard.GetText()
            ' Rows are split at carriage returns only. For "1\t2\r\n3\t4" the second piece starts
            ' with a line feed, which the check below trims away before testing for an empty line.
            Dim lines As String() = s.Split(vbCr)
            Dim cells() As String

            Dim iRow, iCol, iRowSource, iColSource, iCell As Integer

            ' The paste starts at the first entry in SelectedCells. With no cell selected this
            ' throws, the Catch takes it, and nothing is pasted.
            iRow = DataGridView1.SelectedCells.Item(0).RowIndex
            iCol = DataGridView1.SelectedCells.Item(0).ColumnIndex
            For iRowSource = 0 To lines.Length - 1

                If lines(iRowSource).TrimStart(ControlChars.Lf) <> "" Then
                    cells = lines(iRowSource).Split(vbTab)
                    iColSource = iCol
                    ' Starting in column 0, the numbering column, writes nothing and does not
                    ' advance the row.
                    If iColSource > 0 Then
                        For iCell = 0 To cells.Length - 1
                            ' Cells past the last column are dropped for that line. A line past
                            ' the last row ends the paste, so the grid never grows.
                            If iColSource > DataGridView1.ColumnCount - 1 Then
                                Exit For
                            Else
                                If iRow > DataGridView1.Rows.Count - 1 Then
                                    Exit Sub
                                Else
                                    With DataGridView1.Item(iColSource, iRow)
                                        .Value = cells(iCell).TrimStart

                                    End With
                                End If
                                iColSource = iColSource + 1
                            End If
                        Next
                        iRow = iRow + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

End Class
