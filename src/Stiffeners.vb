Public Class Stiffeners

    ''' <summary>
    ''' hasError1 counts invalid stiffener counts in grid 1, hasError2 invalid locations, hasError3
    ''' invalid web codes and hasError4 invalid thicknesses or widths in grid 2. Every check resets
    ''' the one it uses, so a value is only valid right after that check runs.
    ''' </summary>
    Dim hasError1, hasError2, hasError3, hasError4 As Integer

    Private Sub Stiffeners_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        ' After Open, or once Button3 has stored data, the stored values are shown instead of the
        ' defaults.
        If NewOrExisting = 2 Or SaveStiffeners > 0 Then
            Try
                ' Girders numbers and number of stiffeners per girder
                DataGridView1.RowCount = Ngirders
                Dim i As Integer
                For i = 1 To Ngirders   'Girder #
                    DataGridView1.Item(0, i - 1).Value = i
                Next
                Dim j As Integer
                For j = 0 To Ngirders - 1   'Number of stiffeners per girder
                    DataGridView1.Item(1, j).Value = Nstiffeners(j)
                Next
                ' tabs and stiffener data per girder
                TabControl1.TabPages.Clear()
                Dim z As Integer
                For z = 1 To Ngirders
                    TabControl1.TabPages.Add(Convert.ToString(z))
                Next

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Only girder 1's rows are filled here because tab 0 is selected; the other
                ' girders load when their tab is selected.
                DataGridView2.Rows.Clear()
                For L = 0 To Nstiffeners(0) - 1  'Number of stiffeners per girder
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, L).Value = L + 1
                Next
                For M = 0 To Nstiffeners(0) - 1
                    DataGridView2.Item(1, M).Value = Variables.Stiffeners(0, M)
                    DataGridView2.Item(2, M).Value = StiffenersSide(0, M)
                    DataGridView2.Item(3, M).Value = StiffenersThickness(0, M)
                    DataGridView2.Item(4, M).Value = StiffenersWidth(0, M)
                Next
            Catch ex As Exception
            End Try
        Else
            Try
                ' This builds the girder rows and tabs first; the defaults below write into those
                ' rows.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                For i = 1 To Ngirders
                    DataGridView1.Item(1, i - 1).Value = 2
                Next
            Catch ex As Exception
            End Try
            ' With every count set to 2, this allocates the arrays, stores the counts and gives
            ' every new stiffener the default web and plate sizes.
            Try
                Button2_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                ' Default is one stiffener at each end of every girder, at 0 ft and at its length,
                ' on both webs.
                Dim g As Integer
                For g = 0 To Ngirders - 1
                    Variables.Stiffeners(g, 0) = 0.0
                    Variables.Stiffeners(g, 1) = Lengths(g)
                Next
                DataGridView2.Item(1, 0).Value = Variables.Stiffeners(0, 0)
                DataGridView2.Item(1, 1).Value = Variables.Stiffeners(0, 1)
            Catch ex As Exception
            End Try
            ' This stores girder 1 from the grid and sets the totals and flags.
            Button3_Click(New Object, New EventArgs)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders
        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next
        ' Tabs are rebuilt with one tab per girder, labeled 1 to Ngirders, so a tab index equals a
        ' girder index.
        TabControl1.TabPages.Clear()
        Dim z As Integer
        For z = 1 To Ngirders
            TabControl1.TabPages.Add(Convert.ToString(z))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    ''' <summary>
    ''' Allocates the stiffener arrays that nothing else allocated (StiffenersWidth is never
    ''' allocated by Spacing, and a single-girder model skips Spacing), or that were left from a
    ''' model with another number of girders.
    ''' </summary>
    Private Sub AllocateStiffeners()
        If Nstiffeners Is Nothing OrElse UBound(Nstiffeners) <> Ngirders - 1 Then
            ReDim Nstiffeners(Ngirders - 1)
        End If
        ' Each girder has slots 0 to 100, but saving and copying only touch slots 0 to 99.
        If Variables.Stiffeners Is Nothing OrElse UBound(Variables.Stiffeners, 1) <> Ngirders - 1 Then
            ReDim Variables.Stiffeners(Ngirders - 1, 100)
        End If
        If StiffenersSide Is Nothing OrElse UBound(StiffenersSide, 1) <> Ngirders - 1 Then
            ReDim StiffenersSide(Ngirders - 1, 100)
        End If
        If StiffenersThickness Is Nothing OrElse UBound(StiffenersThickness, 1) <> Ngirders - 1 Then
            ReDim StiffenersThickness(Ngirders - 1, 100)
        End If
        If StiffenersWidth Is Nothing OrElse UBound(StiffenersWidth, 1) <> Ngirders - 1 Then
            ReDim StiffenersWidth(Ngirders - 1, 100)
        End If
    End Sub

    ''' <summary>
    ''' A count can grow on a girder whose tab is not shown. The slots it then covers still hold a
    ''' web code of 0, and SaveFile and InputFileMain loop forever on any code other than 1, 2 or
    ''' 3. So every such slot gets the defaults: both webs, 0.5 in thick, 6 in wide.
    ''' </summary>
    Private Sub DefaultNewStiffeners()
        Dim g, k As Integer
        For g = 0 To Ngirders - 1
            For k = 0 To Nstiffeners(g) - 1
                If Not (StiffenersSide(g, k) = 1 Or StiffenersSide(g, k) = 2 Or StiffenersSide(g, k) = 3) Then
                    StiffenersSide(g, k) = 3
                    StiffenersThickness(g, k) = 0.5
                    StiffenersWidth(g, k) = 6.0
                End If
            Next
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AllocateStiffeners()
        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1   '#
                ' Comparing with Int rejects fractional counts such as 2.5. Text that cannot be
                ' compared throws, and the Catch counts it as an error. A girder holds at most 100.
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value <= 100 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of stiffeners (at most 100 per girder)", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            Try
                Dim j As Integer
                For j = 0 To Ngirders - 1   ' #
                    Nstiffeners(j) = DataGridView1.Item(1, j).Value
                Next
                DefaultNewStiffeners()
            Catch ex As Exception
            End Try

            'Stiffener locations
            Dim ordenNstiff As Integer
            ordenNstiff = TabControl1.SelectedIndex
            ' Rows come from the count now in grid 1, with the stored (or default) values.
            DataGridView2.Rows.Clear()

            Dim q As Integer  ' add rows to the table
            For q = 1 To Nstiffeners(ordenNstiff)
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, q - 1).Value = q
            Next
            Dim i As Integer
            Try
                While i < Nstiffeners(ordenNstiff)
                    DataGridView2.Item(1, i).Value = Variables.Stiffeners(ordenNstiff, i)
                    DataGridView2.Item(2, i).Value = StiffenersSide(ordenNstiff, i)
                    DataGridView2.Item(3, i).Value = StiffenersThickness(ordenNstiff, i)
                    DataGridView2.Item(4, i).Value = StiffenersWidth(ordenNstiff, i)
                    i += 1
                End While
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This saves silently after each edit, because Button3 never shows a message.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged clears grid 2 without saving, so saving on hover stores the current
    ''' girder before a tab is clicked.
    ''' </summary>
    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        Dim ordenNstiff As Integer
        ordenNstiff = TabControl1.SelectedIndex
        Dim z As Integer
        z = 0

        Try
            ' A girder with zero stiffeners leaves grid 2 empty.
            Do Until z >= Nstiffeners(ordenNstiff)
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, z).Value = z + 1
                DataGridView2.Item(1, z).Value = Variables.Stiffeners(ordenNstiff, z)
                DataGridView2.Item(2, z).Value = StiffenersSide(ordenNstiff, z)
                DataGridView2.Item(3, z).Value = StiffenersThickness(ordenNstiff, z)
                DataGridView2.Item(4, z).Value = StiffenersWidth(ordenNstiff, z)
                z += 1
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim j As Integer
            ' Only the count is copied. Nstiffeners changes on the next save, since setting a cell
            ' in code does not raise CellEndEdit.
            For j = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This saves the selected girder, then gives every other girder girder 1's stored count,
    ''' locations, webs, thicknesses and widths, whichever tab is selected. Counts are copied too,
    ''' so no girder is left with slots that have no web code.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Dim j As Integer
        Dim i As Integer
        Try
            For j = 1 To Ngirders - 1
                Nstiffeners(j) = Nstiffeners(0)
                DataGridView1.Item(1, j).Value = Nstiffeners(0)
                i = 0
                Do
                    Variables.Stiffeners(j, i) = Variables.Stiffeners(0, i)
                    StiffenersSide(j, i) = StiffenersSide(0, i)
                    StiffenersThickness(j, i) = StiffenersThickness(0, i)
                    StiffenersWidth(j, i) = StiffenersWidth(0, i)
                    i = i + 1
                Loop Until (i > 99)
            Next
            NstiffenersAll = 0
            For j = 0 To Ngirders - 1
                For i = 0 To Nstiffeners(j) - 1
                    NstiffenersAll = NstiffenersAll + If(StiffenersSide(j, i) = 3, 2, 1)
                Next
            Next
            HasStiffeners = If(NstiffenersAll > 0, 1, 0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Data is stored only when all counts are whole numbers from 0 to 100 and every stiffener of
    ''' the selected girder lies within 0 to its length, has web 1, 2 or 3 and a positive
    ''' thickness and width. For example, with a 120 ft girder, a location of 125 or a web of 4
    ''' blocks the save.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        AllocateStiffeners()
        Try
            hasError1 = 0

            For i = 0 To Ngirders - 1   '#
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value <= 100 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then  'number of stiffeners
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        hasError2 = 0
        hasError3 = 0
        hasError4 = 0
        If hasError1 = 0 Then
            Dim j As Integer
            ' If grid 2 has fewer rows than this count, indexing throws and the Catch counts it as
            ' an error.
            Try
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1  ' # of stiffeners
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            Try
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2 Or DataGridView2.Item(2, j).Value = 3) Then
                        hasError3 = hasError3 + 1
                    End If
                Next
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try
            Try
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(3, j).Value > 0 And DataGridView2.Item(4, j).Value > 0) Then
                        hasError4 = hasError4 + 1
                    End If
                Next
            Catch ex As Exception
                hasError4 = hasError4 + 1
            End Try
        End If
        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 And hasError4 = 0 Then
            ' save number of stiffeners per girder
            Try
                Dim j As Integer
                For j = 0 To Ngirders - 1   ' #
                    Nstiffeners(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception
            End Try
            'Stiffener locations
            Try
                Dim ordenNstiff As Integer
                ordenNstiff = TabControl1.SelectedIndex   ' # of girder
                Dim Nstiff As Integer
                Nstiff = DataGridView1.Item(1, ordenNstiff).Value  ' # of stiffeners
                Dim j As Integer
                j = 0
                ' Clearing all 100 slots first keeps no stale entries when a girder's count drops,
                ' for example from 4 to 2.
                While j < 100
                    Variables.Stiffeners(ordenNstiff, j) = 0.0  'The array is reset
                    StiffenersSide(ordenNstiff, j) = 0
                    StiffenersThickness(ordenNstiff, j) = 0.0
                    StiffenersWidth(ordenNstiff, j) = 0.0
                    j = j + 1
                End While
                j = 0
                While j < Nstiff
                    Variables.Stiffeners(ordenNstiff, j) = DataGridView2.Item(1, j).Value
                    StiffenersSide(ordenNstiff, j) = DataGridView2.Item(2, j).Value
                    StiffenersThickness(ordenNstiff, j) = DataGridView2.Item(3, j).Value
                    StiffenersWidth(ordenNstiff, j) = DataGridView2.Item(4, j).Value
                    j += 1
                End While
                DefaultNewStiffeners()

                ' general number of stiffeners, as SaveFile counts them: a stiffener on both webs
                ' (3) is two plates.
                NstiffenersAll = 0
                Dim q, k As Integer
                For q = 0 To Ngirders - 1
                    For k = 0 To Nstiffeners(q) - 1
                        NstiffenersAll = NstiffenersAll + If(StiffenersSide(q, k) = 3, 2, 1)
                    Next
                Next

                ' Any value above zero means saved; Load does not use the exact count.
                SaveStiffeners = SaveStiffeners + 1  'Line to indicate information has been saved

                ' HasStiffeners is 1 when at least one girder has a stiffener.
                If NstiffenersAll > 0 Then
                    HasStiffeners = 1
                Else
                    HasStiffeners = 0
                End If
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
        If hasError1 + hasError2 + hasError3 + hasError4 > 0 Then Exit Sub
        Me.Close()
        If HasDiaphragms = 1 Then
            Diaphragms.Show()
        ElseIf HasKframes = 1 Then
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

    ''' <summary>
    ''' As with Next, this shows messages, saves if valid, then returns to the first enabled earlier
    ''' screen, with Define as the fallback.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        If hasError1 + hasError2 + hasError3 + hasError4 > 0 Then Exit Sub
        Me.Close()
        If HasSplices = 1 Then
            Splices.Show()
        ElseIf HasSupports = 1 Then
            Supports.Show()
        Else
            Define.Show()
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        Button2_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' This only validates and shows messages; nothing is stored here.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim j As Integer
        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1   '#
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value <= 100 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of stiffeners (at most 100 per girder)", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1  ' # of stiffeners
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The stiffeners must be located somewhere between the ends of the girder", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Try
                hasError3 = 0
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2 Or DataGridView2.Item(2, j).Value = 3) Then
                        hasError3 = hasError3 + 1
                    End If
                Next
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try
            If hasError3 > 0 Then
                MessageBox.Show("The stiffeners must be placed on the left web ('1'), on the right web ('2') or on both webs ('3')", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Try
                hasError4 = 0
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(3, j).Value > 0 And DataGridView2.Item(4, j).Value > 0) Then
                        hasError4 = hasError4 + 1
                    End If
                Next
            Catch ex As Exception
                hasError4 = hasError4 + 1
            End Try
            If hasError4 > 0 Then
                MessageBox.Show("The thickness and the width of the stiffeners must be strictly positive", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Paste fills existing rows only, starting at the selected cell; no rows are added. Cells past
    ''' the last column are dropped. Pasted values are stored only on the next save, since setting
    ''' cells in code does not raise CellEndEdit.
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
            ' With no cell selected this throws, and the paste is dropped by the Catch.
            insertRow = DataGridView2.SelectedCells(0).RowIndex
            insertCol = DataGridView2.SelectedCells(0).ColumnIndex
            ' Rows are split on carriage return only. With Windows line ends each later row starts
            ' with a line feed, which TrimStart removes.
            pastedRows = s.TrimEnd(Chr(10)).Split(Chr(13))

            For r = 0 To pastedRows.Length - 1
                If pastedRows(r) <> "" Then
                    myCells = pastedRows(r).Split(Chr(9))
                    i = insertCol
                    ' A paste that starts in the read-only number column is ignored.
                    If i > 0 Then
                        For c = 0 To myCells.Length - 1
                            ' For example, "10<tab>3<tab>0.5<tab>6" pasted at row 0, column 1
                            ' fills location 10, both webs, thickness 0.5 and width 6.
                            If i > DataGridView2.ColumnCount - 1 Then Exit For
                            If insertRow > DataGridView2.Rows.Count - 1 Then Exit Sub
                            DataGridView2.Item(i, insertRow).Value = myCells(c).TrimStart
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
