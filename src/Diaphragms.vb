''' <summary>
''' A form for entering, per girder, how many diaphragms it has and each diaphragm's location and
''' thickness, kept in the shared arrays Ndiaphragms, Variables.Diaphragms and Diaphragms_Thickness.
''' DataGridView1 holds one row per girder with its count, TabControl1 has one tab per girder, and
''' DataGridView2 shows the diaphragms of the girder whose tab is selected. Button2 checks the
''' counts and rebuilds DataGridView2, Button9 checks and warns, and Button3 checks silently and
''' writes DataGridView2 into the arrays for the selected girder. The navigation buttons run Button9
''' then Button3 and move on only when both error counters are zero. Load either restores saved
''' arrays or, on a first visit, seeds two diaphragms per girder and copies girder 1's layout to the
''' rest.
''' </summary>
Public Class Diaphragms

    ''' <summary>
    ''' hasError1 counts invalid counts in DataGridView1 and hasError2 counts out-of-range locations
    ''' for the selected girder; both are form fields so the navigation buttons can read them after
    ''' Button9 and Button3 return.
    ''' </summary>
    Dim hasError1, hasError2 As Integer

    Private Sub Diaphragms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Ngirders > 1 Then
                Button5.Show()
                Button6.Show()
            Else
                Button5.Hide()
                Button6.Hide()
            End If
        Catch ex As Exception
        End Try
        ' Each successful Button3 save adds one to SaveDiaphragms, so a positive value means the
        ' arrays already hold data to show, and zero means nothing has been saved yet.
        If SaveDiaphragms > 0 Then
            Try

                ' Girders numbers and number of diaphragms per girder
                DataGridView1.RowCount = Ngirders
                Dim i As Integer
                For i = 1 To Ngirders   'Girder #
                    DataGridView1.Item(0, i - 1).Value = i
                Next
                Dim j As Integer
                For j = 0 To Ngirders - 1   'Number of diaphragms per girder
                    DataGridView1.Item(1, j).Value = Ndiaphragms(j)
                Next
                ' tabs and diaphragm data per girder
                Dim tb As New TabPage
                TabControl1.TabPages.Clear()
                Dim z As Integer
                For z = 1 To Ngirders
                    tb.Text = Convert.ToString(z)
                    TabControl1.TabPages.Add(Convert.ToString(z))
                Next

                ' DataGridView2 is filled from index 0 of the arrays, which matches the first tab
                ' selected here; a zero count for girder 1 leaves it empty.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                DataGridView2.Rows.Clear()
                For L = 0 To Ndiaphragms(0) - 1  'Number of diaphragms per girder
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, L).Value = L + 1
                Next
                For M = 0 To Ndiaphragms(0) - 1
                    DataGridView2.Item(1, M).Value = Variables.Diaphragms(0, M)
                    DataGridView2.Item(2, M).Value = Diaphragms_Thickness(0, M)

                Next
            Catch ex As Exception
            End Try
        ElseIf SaveDiaphragms = 0 Then
            Try
                ' Defaults: Button1 builds the girder rows and tabs, every girder gets a count of
                ' 2, Button2 allocates the arrays and adds two rows, and the two diaphragms are
                ' placed at 0 and at Lengths(0) with thickness 0.4375.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                For i = 1 To Ngirders
                    DataGridView1.Item(1, i - 1).Value = 2
                Next
                'diaphragm numbers and locations
            Catch ex As Exception
            End Try
            Try
                Button2_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                DataGridView2.Item(1, 0).Value = 0.0F
                DataGridView2.Item(1, 1).Value = Lengths(0)
                DataGridView2.Item(2, 0).Value = 0.4375F
                DataGridView2.Item(2, 1).Value = 0.4375F
            Catch ex As Exception
            End Try
            ' Button6 saves girder 1's defaults through Button3 and then copies them to every
            ' other girder.
            Button6_Click(New Object, New EventArgs) 'set all girders with the same thickness
        End If
    End Sub

    ''' <summary>
    ''' With Ngirders at zero there are no tabs, so SelectTab(0) throws; on the load path that
    ''' exception is caught.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders
        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next
        Dim tb As New TabPage
        TabControl1.TabPages.Clear()
        Dim z As Integer
        For z = 1 To Ngirders
            tb.Text = Convert.ToString(z)
            TabControl1.TabPages.Add(Convert.ToString(z))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    ''' <summary>
    ''' Arrays are allocated only when still Nothing, with a second index of 0 to 100, so a change
    ''' in Ngirders after the first allocation does not resize them.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Ndiaphragms Is Nothing Then
            ReDim Ndiaphragms(Ngirders - 1)
        End If
        'Diaphragms are ordered from smallest to biggest distance
        If Variables.Diaphragms Is Nothing Then
            ReDim Variables.Diaphragms(Ngirders - 1, 100)
        End If
        If Diaphragms_Thickness Is Nothing Then
            ReDim Diaphragms_Thickness(Ngirders - 1, 100)
        End If
        Try


            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1   '#
                ' A count must be whole and not negative: 2 passes, while -1 and 2.5 fail because
                ' Int(2.5) is 2; a value that cannot be compared throws and the Catch counts it as
                ' an error.
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of diaphragms)", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Try

            ' The counts are checked a second time with a reset counter, and this result alone
            ' decides whether they are stored.
            hasError1 = 0
            Dim j As Integer
            For j = 0 To Ngirders - 1   '#
                If DataGridView1.Item(1, j).Value >= 0 And DataGridView1.Item(1, j).Value = Int(DataGridView1.Item(1, j).Value) Then
                Else
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 = 0 Then
            Try
                Dim j As Integer
                For j = 0 To Ngirders - 1   ' #
                    ' Counts reach Ndiaphragms only when every row passed, so one bad row leaves
                    ' all stored counts unchanged.
                    Ndiaphragms(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception
            End Try

            'Diaphragm locations
            Dim ordenNdiaphg As Integer
            ' The selected tab index is used as the girder index into DataGridView1 and the
            ' arrays.
            ordenNdiaphg = TabControl1.SelectedIndex
            Dim Ndiaphg As Integer
            Ndiaphg = DataGridView1.Item(1, ordenNdiaphg).Value
            DataGridView2.Rows.Clear()  'reinicio de la tabla de diafragmas

            Dim q As Integer  ' add rows to the table
            For q = 1 To Ndiaphg
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, q - 1).Value = q
            Next
            Dim i As Integer
            Try
                ' i starts at 0; stored values fill the new rows up to the stored count, and a
                ' count above 101 runs past the array and the Catch stops the filling, leaving
                ' later rows blank.
                While i < Ndiaphragms(ordenNdiaphg)
                    DataGridView2.Item(1, i).Value = Variables.Diaphragms(ordenNdiaphg, i)
                    DataGridView2.Item(2, i).Value = Diaphragms_Thickness(ordenNdiaphg, i)
                    i += 1
                End While
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        ' Every finished edit in DataGridView2 is validated and saved at once, so the arrays
        ' follow the grid for the selected girder.
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        ' Hovering over the tabs runs the warning check and then saves the current grid into the
        ' selected girder's arrays.
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Any pending cell edit is dropped before the rows are cleared; nothing is saved here, so
        ' values not yet written by Button3 are lost when the tab changes.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()  'reinicio de la tabla de diafragmas

        Dim ordenNdiaphg As Integer
        ordenNdiaphg = TabControl1.SelectedIndex
        Dim y As Integer
        Dim z As Integer
        y = 0
        z = 0

        Try
            ' The rows come from the stored count, not from DataGridView1, so a count typed but
            ' not yet saved is not reflected; a count of zero leaves the grid empty.
            If Ndiaphragms(ordenNdiaphg) > 0 Then
                While y < Ndiaphragms(ordenNdiaphg)
                    DataGridView2.Rows.Add(1)
                    y += 1
                End While
                Do Until z >= (Ndiaphragms(ordenNdiaphg))

                    DataGridView2.Item(0, z).Value = z + 1
                    DataGridView2.Item(1, z).Value = Variables.Diaphragms(ordenNdiaphg, z)
                    DataGridView2.Item(2, z).Value = Diaphragms_Thickness(ordenNdiaphg, z)
                    z += 1
                Loop
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try


            Dim j As Integer
            ' Only the grid cells change: values set in code raise no CellEndEdit, so Ndiaphragms
            ' is updated on the next Button2 or Button3 run.
            For j = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The selected tab is saved first, but the copy below always takes girder 1 (index 0) as
        ' the source, whichever tab is selected, and runs even when the checks failed.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Dim j As Integer
        Dim i As Integer
        Try
            For j = 1 To Ngirders - 1
                i = 0
                ' Slots 0 to 99 are copied; the counts are not, since each girder's count comes
                ' from DataGridView1.
                Do
                    Variables.Diaphragms(j, i) = Variables.Diaphragms(0, i)
                    Diaphragms_Thickness(j, i) = Diaphragms_Thickness(0, i)
                    i = i + 1
                Loop Until (i > 99)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same count check as Button9 but without messages, then a range check and the save.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        Try
            hasError1 = 0

            For i = 0 To Ngirders - 1   '#
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then  'number of diaphragms
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                Dim j As Integer
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1  ' # of diaphragms
                    ' A location must lie between 0 and the selected girder's length, ends
                    ' included: with Lengths = 100, both 0 and 100 pass while -1 and 100.5 fail.
                    ' Fewer grid rows than the count makes Item throw, which is counted as one
                    ' error.
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next


            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
        End If
        If hasError1 = 0 And hasError2 = 0 Then
            ' save number of diaphragms per girder
            Try
                Dim j As Integer
                For j = 0 To Ngirders - 1   ' #
                    Ndiaphragms(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception
            End Try
            Try ' general number of diaphragm
                ' NdiaphragmsAll is the total over all girders, for example counts 2, 2 and 0 give
                ' 4.
                NdiaphragmsAll = 0
                Dim q As Integer
                For q = 0 To Ngirders - 1
                    NdiaphragmsAll = NdiaphragmsAll + Ndiaphragms(q)
                Next
            Catch ex As Exception

            End Try
            'Diaphragm locations
            Try
                Dim ordenNdiaphg As Integer
                ordenNdiaphg = TabControl1.SelectedIndex   ' # of girder
                Dim Ndiaphg As Integer
                Ndiaphg = DataGridView1.Item(1, ordenNdiaphg).Value  ' # of diaphragms
                Dim j As Integer
                j = 0
                ' Slots 0 to 99 of the selected girder are zeroed first, so values left from an
                ' earlier, larger count do not survive a smaller one.
                While j < 100
                    Try
                        Variables.Diaphragms(ordenNdiaphg, j) = 0.0  'The array is reset
                        Diaphragms_Thickness(ordenNdiaphg, j) = 0.0
                    Catch ex As Exception
                    End Try
                    j = j + 1

                End While
                j = 0
                ' A cell that cannot be converted throws to the outer Catch: earlier rows are
                ' already written, but the SaveDiaphragms increment and the HasDiaphragms update
                ' below are skipped.
                While j < Ndiaphg
                    Variables.Diaphragms(ordenNdiaphg, j) = DataGridView2.Item(1, j).Value
                    Diaphragms_Thickness(ordenNdiaphg, j) = DataGridView2.Item(2, j).Value
                    j += 1
                End While

                SaveDiaphragms = SaveDiaphragms + 1  'Line to indicate information has been saved

                Try
                    Dim y As Integer
                    y = 0

                    ' y counts girders with at least one diaphragm, so counts 0, 0 and 3 give y =
                    ' 1 and HasDiaphragms = 1; only all-zero counts give 0.
                    For i = 0 To Ngirders - 1
                        If Ndiaphragms(i) > 0 Then
                            y = y + 1
                        ElseIf Ndiaphragms(i) = 0 Then
                            y = y + 0
                        End If
                    Next

                    If y > 0 Then
                        HasDiaphragms = 1
                    ElseIf y = 0 Then
                        HasDiaphragms = 0
                    End If

                Catch ex As Exception

                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The form stays open when the checks fail; invalid entries are reported but not stored. The
    ''' next screen is the first enabled one in this fixed order, with Segments as the fallback.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        ' Button3 resets hasError1 and, when the counts pass, hasError2, so the sum reflects this
        ' final check.
        If hasError1 + hasError2 > 0 Then Exit Sub
        ' The form is closed before the next screen is shown.
        Me.Close()
        If HasKframes = 1 Then
            Kframes.Show()
        ElseIf HasXframes = 1 Then
            Xframes2.Show()
        ElseIf HasLateralT = 1 Then
            LateralTrusses.Show()
        ElseIf HasStruts = 1 Then
            Struts.Show()
        ElseIf HasExtStiffeners = 1 Then
            ExternalStiffeners.Show()
        ElseIf HasExtDiaphragms = 1 Then
            ExternalDiaphragms.Show()
        ElseIf HasExtKframes = 1 Then
            ExternalKframes.Show()
        ElseIf HasTempSupports = 1 Then
            TempSupports.Show()
        ElseIf HasDappedEnds = 1 Then
            DappedEnds.Show()
        ElseIf HasSprings = 1 Then
            Springs.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Deck_Placement.Show()
        ElseIf HasAdditionalSupports = 1 Then
            Additional_Supports.Show()
        ElseIf HasAdditionalKeyPoints = 1 Then
            AdditionalKeyPoints.Show()
        Else
            Segments.Show()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        ' The same gate as Button4; here the order is Stiffeners, Splices, Supports, with Define
        ' as the fallback.
        If hasError1 + hasError2 > 0 Then Exit Sub
        Me.Close()
        If HasStiffeners = 1 Then
            Stiffeners.Show()
        ElseIf HasSplices = 1 Then
            Splices.Show()
        ElseIf HasSupports = 1 Then
            Supports.Show()
        Else
            Define.Show()
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        ' Each finished count edit re-runs Button2, so the counts are checked and the diaphragm
        ' table is rebuilt at once.
        Button2_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Runs the same checks as Button3 but shows messages and stores nothing; the location warning
    ''' can appear only after the counts pass.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1   '#
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of diaphragms)", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                Dim j As Integer
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1  ' # of diaphragms
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next


            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The diaphragms must be located somewhere between the ends of the girder", "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V in the diaphragm table pastes clipboard text into the grid cells instead of into
        ' a single cell.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Clipboard text is split into rows and tab-separated cells and written from the first
    ''' selected cell. "1&lt;TAB&gt;0.5&lt;CR&gt;&lt;LF&gt;2&lt;TAB&gt;0.5&lt;CR&gt;&lt;LF&gt;"
    ''' loses its final LF and splits on CR into "1&lt;TAB&gt;0.5", "&lt;LF&gt;2&lt;TAB&gt;0.5" and
    ''' an empty last row, which is skipped; TrimStart removes the leading LF.
    ''' </summary>
    Private Sub PasteClipboard()

        Try
            Dim s As String
            Dim insertRow As Integer
            Dim insertCol As Integer
            Dim pastedRows() As String

            s = Clipboard.GetText()

            Dim r As Integer
            Dim myCells() As String
            Dim i As Integer
            ' With no selected cell this index throws and the Catch ends the paste silently.
            insertRow = DataGridView2.SelectedCells(0).RowIndex
            insertCol = DataGridView2.SelectedCells(0).ColumnIndex
            pastedRows = s.TrimEnd(Chr(10)).Split(Chr(13))


            For r = 0 To pastedRows.Length - 1
                If pastedRows(r) = "" Then
                Else
                    myCells = pastedRows(r).Split(Chr(9))
                    i = insertCol
                    ' Pasting from column 0 writes nothing, so the numbering column is never
                    ' overwritten.
                    If i > 0 Then

                        For c = 0 To myCells.Length - 1

                            ' Cells past the last column are dropped, and rows past the end of the
                            ' grid stop the paste, since no rows are added.
                            If i > DataGridView2.ColumnCount - 1 Then Exit For
                            If insertRow > DataGridView2.Rows.Count - 1 Then Exit Sub
                            With DataGridView2.Item(i, insertRow)
                                ' Values set here raise no CellEndEdit, so they reach the arrays
                                ' only when Button3 next runs.
                                .Value = myCells(c).TrimStart
                            End With

                            i = i + 1

                        Next
                        insertRow = insertRow + 1

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
