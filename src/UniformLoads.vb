''' <summary>
''' Uniform loads per girder: each load runs from a start to an end location along the girder (ft),
''' acts on the left (1) or right (2) top flange, the only flanges the combinations form names for
''' uniform loads, and has a magnitude in ksf, which the solver input receives divided by 144.
''' </summary>
Public Class UniformLoads

    Dim hasError1 As Int32
    Dim hasError2 As Int32

    Private Sub UniformLoads_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Both buttons copy girder 1's values to the others, so they are hidden when there is
            ' only one girder.
            If Ngirders > 1 Then
                Button2.Show()
                Button4.Show()
            Else
                Button2.Hide()
                Button4.Hide()
            End If
        Catch ex As Exception

        End Try

        If SaveUniformLoads > 0 Then
            'Fill in the current table (saved here before, or read from the model file)
            Try
                DataGridView1.RowCount = Ngirders
                Dim i As Integer
                For i = 1 To Ngirders
                    DataGridView1.Item(0, i - 1).Value = i
                Next
                For i = 0 To Ngirders - 1
                    DataGridView1.Item(1, i).Value = NuniformLoads(i)
                Next

                Dim newPage3 As New TabPage
                TabControl1.TabPages.Clear()
                For i = 1 To Ngirders
                    newPage3.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Adding the first tab selects it, and its SelectedIndexChanged may already have
                ' filled the rows; they are filled once, below.
                DataGridView2.Rows.Clear()

                Dim k As Integer
                ' Only girder 0's rows are restored here, since tab 0 is selected. Other girders
                ' fill in when their tab is selected.
                For k = 0 To NuniformLoads(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, k).Value = k + 1
                    DataGridView2.Item(1, k).Value = Variables.UniformLoads(0, k, 0)
                    DataGridView2.Item(2, k).Value = Variables.UniformLoads(0, k, 1)
                    DataGridView2.Item(3, k).Value = UniformLoads_XS(0, k)
                    DataGridView2.Item(4, k).Value = UniformLoads_Mag(0, k)
                Next

            Catch ex As Exception
            End Try
        ElseIf SaveUniformLoads = 0 Then
            'Fill in with default values when opening for the first time
            Try
                ' Builds the girder rows and one tab per girder before the defaults are written
                ' into them.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            Try
                For j As Integer = 1 To Ngirders
                    ' The default is one uniform load per girder.
                    DataGridView1.Item(1, j - 1).Value = 1
                Next
            Catch ex As Exception
            End Try

            Try
                ' The hidden Continue handler allocates the stored arrays and creates the single
                ' row of DataGridView2 for tab 0.
                Button3_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            Try
                ' The default load of every girder covers its whole length on the left top flange
                ' with -0.05 ksf (downward). Girder 0's is shown; the others show when their tab is
                ' selected. The stored counts stay as they are until a save, so a visit without
                ' one adds no load to the model.
                For g As Integer = 0 To Ngirders - 1
                    Variables.UniformLoads(g, 0, 0) = 0.0
                    Variables.UniformLoads(g, 0, 1) = Lengths(g)
                    UniformLoads_XS(g, 0) = 1
                    UniformLoads_Mag(g, 0) = -0.05
                Next
                DataGridView2.Item(1, 0).Value = Variables.UniformLoads(0, 0, 0)
                DataGridView2.Item(2, 0).Value = Variables.UniformLoads(0, 0, 1)
                DataGridView2.Item(3, 0).Value = UniformLoads_XS(0, 0)
                DataGridView2.Item(4, 0).Value = UniformLoads_Mag(0, 0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders
        '' Fill in the girders numbers to the DataGridview1
        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next

        '' Automatically create the right number of pages for the entire different girders
        Dim newPage As New TabPage
        TabControl1.TabPages.Clear()
        For i = 1 To Ngirders
            newPage.Text = Convert.ToString(i)
            TabControl1.TabPages.Add(Convert.ToString(i))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

    End Sub

    ''' <summary>
    ''' True when every girder's count in DataGridView1 is a whole number of zero or more.
    ''' </summary>
    Private Function CountsAreValid() As Boolean
        Try
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    Return False
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'Continue

        If Not CountsAreValid() Then
            Dim message = "Please enter positive whole numbers of uniform loads"
            MessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        AllocateArrays()

        Dim j As Integer
        Dim i As Integer
        Dim nUniform As Integer
        Dim k As Integer
        i = TabControl1.SelectedIndex 'get the current tab
        nUniform = DataGridView1.Item(1, i).Value 'get the current number of uniform loads
        DataGridView2.Rows.Clear()
        For j = 1 To nUniform
            DataGridView2.Rows.Add(1)
            DataGridView2.Item(0, j - 1).Value = j
        Next

        'Fill in the stored uniform loads..
        Try
            ' Every row shows its stored slot: a saved load, a default not saved yet, or zeros.
            Do While k < nUniform
                DataGridView2.Item(1, k).Value = Variables.UniformLoads(i, k, 0)
                DataGridView2.Item(2, k).Value = Variables.UniformLoads(i, k, 1)
                DataGridView2.Item(3, k).Value = UniformLoads_XS(i, k)
                DataGridView2.Item(4, k).Value = UniformLoads_Mag(i, k)
                k = k + 1
            Loop
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the stored arrays on first use, or again when the girder count changed, as ReadFile
    ''' sizes them: slots 0-100 per girder, start and end in the last index of UniformLoads. Arrays
    ''' of the right size keep the stored loads.
    ''' </summary>
    Private Sub AllocateArrays()
        If NuniformLoads Is Nothing OrElse UBound(NuniformLoads) <> Ngirders - 1 Then
            ReDim NuniformLoads(Ngirders - 1)
            ReDim Variables.UniformLoads(Ngirders - 1, 100, 1)
            ReDim UniformLoads_XS(Ngirders - 1, 100)
            ReDim UniformLoads_Mag(Ngirders - 1, 100)
        End If
    End Sub

    ''' <summary>
    ''' Checks the rows of the selected girder and returns the message for the first rule broken,
    ''' or Nothing when all rows pass. A cell that cannot be compared as a number breaks the rule
    ''' being checked.
    ''' </summary>
    Private Function RowsError() As String
        Dim g As Integer = TabControl1.SelectedIndex
        Dim j As Integer

        hasError2 = 0
        Try
            For j = 0 To DataGridView1.Item(1, g).Value - 1
                ' 0 <= start < end <= length of the girder. Typed cells hold text, so the two
                ' locations are compared as numbers.
                If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(2, j).Value <= Lengths(g) _
                        And CDbl(DataGridView2.Item(1, j).Value) < CDbl(DataGridView2.Item(2, j).Value)) Then
                    hasError2 = hasError2 + 1
                End If
            Next
        Catch ex As Exception
            hasError2 = hasError2 + 1
        End Try
        If hasError2 > 0 Then
            Return "The uniform loads must start and end between the ends of the girder, and end after they start"
        End If

        Try
            For j = 0 To DataGridView1.Item(1, g).Value - 1
                If Not (DataGridView2.Item(3, j).Value = 1 Or DataGridView2.Item(3, j).Value = 2) Then
                    hasError2 = hasError2 + 1
                End If
            Next
        Catch ex As Exception
            hasError2 = hasError2 + 1
        End Try
        If hasError2 > 0 Then
            Return "The flange must be either '1' (left top flange) or '2' (right top flange)"
        End If

        Try
            For j = 0 To DataGridView1.Item(1, g).Value - 1
                ' Zero is rejected; any magnitude above or below zero passes.
                If Not (DataGridView2.Item(4, j).Value > 0 Or DataGridView2.Item(4, j).Value < 0) Then
                    hasError2 = hasError2 + 1
                End If
            Next
        Catch ex As Exception
            hasError2 = hasError2 + 1
        End Try
        If hasError2 > 0 Then
            Return "The uniform loads magnitude must be strictly positive or negative"
        End If

        Return Nothing
    End Function

    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        ' Each finished cell edit saves silently, so the stored arrays follow the grid without
        ' pressing Save.
        Button5_Click(New Object, New EventArgs)

    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click

        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover

        ' Hovering over the tabs validates with messages and then saves, so the current girder is
        ' stored before the user switches.
        Button9_Click(New Object, New EventArgs)

        Button5_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Rows are rebuilt from the stored loads, as many as DataGridView1 gives the girder (the
        ' stored count when a count there is not valid).
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        Dim i As Integer = TabControl1.SelectedIndex
        Dim k As Integer
        Try
            Dim n As Integer = NuniformLoads(i)
            If CountsAreValid() Then n = DataGridView1.Item(1, i).Value
            ' A girder with zero loads leaves DataGridView2 empty.
            For k = 0 To n - 1
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, k).Value = k + 1
                DataGridView2.Item(1, k).Value = Variables.UniformLoads(i, k, 0)
                DataGridView2.Item(2, k).Value = Variables.UniformLoads(i, k, 1)
                DataGridView2.Item(3, k).Value = UniformLoads_XS(i, k)
                DataGridView2.Item(4, k).Value = UniformLoads_Mag(i, k)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            For j As Integer = 1 To Ngirders - 1
                ' This copies girder 1's count only in the grid. The stored counts change at the
                ' next successful save.
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Button9_Click(New Object, New EventArgs)
        ' The save writes only the selected tab's girder. Girder 0's stored loads, not the grid,
        ' are what get copied below, with its count. The flat lists are rebuilt afterwards.
        Button5_Click(New Object, New EventArgs)
        If hasError1 > 0 Or hasError2 > 0 Then Exit Sub
        Try
            'Copy uniform loads from girder 1 to ... Ngirders
            For i As Integer = 1 To Ngirders - 1
                NuniformLoads(i) = NuniformLoads(0)
                DataGridView1.Item(1, i).Value = NuniformLoads(0)
                For j As Integer = 0 To 100
                    Variables.UniformLoads(i, j, 0) = Variables.UniformLoads(0, j, 0)
                    Variables.UniformLoads(i, j, 1) = Variables.UniformLoads(0, j, 1)
                    UniformLoads_XS(i, j) = UniformLoads_XS(0, j)
                    UniformLoads_Mag(i, j) = UniformLoads_Mag(0, j)
                Next
            Next
            FlattenUniformLoads()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler repeats the checks of Button9_Click without messages and stores nothing unless
    ''' all of them pass. Callers run Button9_Click first so the user sees the reason.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click 'save

        hasError1 = If(CountsAreValid(), 0, 1)
        If hasError1 > 0 Then Exit Sub
        If RowsError() IsNot Nothing Then Exit Sub

        Try
            AllocateArrays()

            Dim i As Integer
            For i = 0 To Ngirders - 1
                ' All counts are stored, although only the selected girder's loads are written
                ' below.
                NuniformLoads(i) = DataGridView1.Item(1, i).Value
            Next

            Dim k As Integer
            Dim nUniform As Integer
            i = TabControl1.SelectedIndex
            nUniform = DataGridView1.Item(1, i).Value
            ' All slots of this girder are zeroed first, so saving fewer loads than before leaves
            ' no old entries behind.
            For k = 0 To 100
                Variables.UniformLoads(i, k, 0) = 0
                Variables.UniformLoads(i, k, 1) = 0
                UniformLoads_XS(i, k) = 0
                UniformLoads_Mag(i, k) = 0
            Next
            For k = 0 To nUniform - 1
                Variables.UniformLoads(i, k, 0) = DataGridView2.Item(1, k).Value
                Variables.UniformLoads(i, k, 1) = DataGridView2.Item(2, k).Value
                UniformLoads_XS(i, k) = DataGridView2.Item(3, k).Value
                UniformLoads_Mag(i, k) = DataGridView2.Item(4, k).Value
            Next

            ' Any value above zero makes the Load handler restore the stored table instead of
            ' writing the defaults.
            SaveUniformLoads = SaveUniformLoads + 1

            ' HasUniformLoads becomes 1 when at least one girder has a load, and 0 when every
            ' stored count is zero.
            NuniformLoadsAll = 0
            For i = 0 To Ngirders - 1
                NuniformLoadsAll = NuniformLoadsAll + NuniformLoads(i)
            Next
            If NuniformLoadsAll > 0 Then
                HasUniformLoads = 1
            Else
                HasUniformLoads = 0
            End If

            FlattenUniformLoads()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the girder-major lists the solver input and the combinations form read, one entry
    ''' per uniform load. Girder numbers are stored 1-based, as InputFileMain writes them as they
    ''' are.
    ''' </summary>
    Private Sub FlattenUniformLoads()
        ReDim UniformLoads_Y(NuniformLoadsAll - 1, 1)
        ReDim UniformLoads_GL(NuniformLoadsAll - 1)
        ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)
        ReDim UniformLoads_XS_G(NuniformLoadsAll - 1)
        ReDim UniformLoads_Mag_G(NuniformLoadsAll - 1)
        Dim h As Integer = 0
        For i As Integer = 0 To Ngirders - 1
            For j As Integer = 0 To NuniformLoads(i) - 1
                UniformLoads_Y(h, 0) = Variables.UniformLoads(i, j, 0)
                UniformLoads_Y(h, 1) = Variables.UniformLoads(i, j, 1)
                UniformLoads_GL(h) = i + 1
                UniformLoads_GL_G(h) = i + 1
                UniformLoads_XS_G(h) = UniformLoads_XS(i, j)
                UniformLoads_Mag_G(h) = UniformLoads_Mag(i, j)
                h = h + 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Checks, with messages, then saves the selected girder; then checks every girder's stored
    ''' loads, so a count raised on a girder whose loads were never entered is caught. Returns
    ''' False, with the offending girder's tab selected, when anything is refused.
    ''' </summary>
    Private Function CheckAndSaveAll() As Boolean
        Button9_Click(New Object, New EventArgs)
        If hasError1 > 0 Or hasError2 > 0 Then Return False
        Button5_Click(New Object, New EventArgs)

        Try
            For g As Integer = 0 To Ngirders - 1
                For j As Integer = 0 To NuniformLoads(g) - 1
                    If Not (Variables.UniformLoads(g, j, 0) >= 0 And Variables.UniformLoads(g, j, 1) <= Lengths(g) _
                            And Variables.UniformLoads(g, j, 0) < Variables.UniformLoads(g, j, 1) _
                            And (UniformLoads_XS(g, j) = 1 Or UniformLoads_XS(g, j) = 2) And UniformLoads_Mag(g, j) <> 0) Then
                        ' Showing that girder's rows lets Button9 name the rule they break.
                        TabControl1.SelectTab(g)
                        Button9_Click(New Object, New EventArgs)
                        Return False
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return True
    End Function

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        'Next
        If Not CheckAndSaveAll() Then Exit Sub

        Me.Close()
        ' The next window is thermal loads when they are enabled, and otherwise the combinations
        ' window.
        If HasThermalLoads = 1 Then
            ThermalLoads.Show()
        Else
            Combinations.Show()
        End If

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        'Back
        If Not CheckAndSaveAll() Then Exit Sub

        Me.Close()

        ' The previous window is the nearest earlier load form, then the erection activation
        ' forms, checked in this order; it falls back to Assignation.
        If HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasPointLoads = 1 Then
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

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' A new count rebuilds the rows of the selected girder, filled from the stored loads.
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        'Verify the constraints...

        hasError1 = If(CountsAreValid(), 0, 1)
        If hasError1 > 0 Then
            Dim message = "Please enter positive whole numbers of uniform loads"
            MessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim rowsMessage = RowsError()
        If rowsMessage IsNot Nothing Then
            MessageBox.Show(rowsMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Try
            Dim s = Clipboard.GetText()
            Dim lines = s.TrimEnd(ControlChars.Lf).Split(vbCrLf)
            Dim r = DataGridView2.SelectedCells(0).RowIndex
            Dim c = DataGridView2.SelectedCells(0).ColumnIndex
            Dim i As Integer
            For i = 0 To lines.Length - 1
                If lines(i) <> "" Then
                    Dim cells = lines(i).Split(vbTab)

                    Dim j = c
                    ' Pasting that starts in column 0, the read-only load number, is ignored.
                    ' Cells past the last column are dropped, and the paste stops at the last
                    ' existing row.
                    If j > 0 Then
                        Dim iCol As Integer
                        For iCol = 0 To cells.Length - 1
                            If j > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            If r > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            DataGridView2.Item(j, r).Value = cells(iCol).TrimStart()
                            j += 1
                        Next
                        r += 1
                    End If
                End If
            Next
        Catch

        End Try
    End Sub

End Class
