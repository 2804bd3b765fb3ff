Public Class ExternalDiaphragms

    ''' <summary>
    ''' hasError1 counts invalid diaphragm counts in grid 1, hasError2 invalid locations and
    ''' hasError3 invalid thicknesses in grid 2. Every check resets the one it uses, so a value is
    ''' only valid right after that check runs.
    ''' </summary>
    Dim hasError1, hasError2, hasError3 As Integer

    ''' <summary>
    ''' Length of the selected bay found by the last check, for its message.
    ''' </summary>
    Dim bayLimit As Double

    ''' <summary>
    ''' External diaphragms sit between adjacent girders: bay b joins girder b and girder b + 1, so
    ''' there are Ngirders - 1 bays, one row in grid 1 and one tab per bay.
    ''' </summary>
    Private Function Nbays() As Integer
        Return Ngirders - 1
    End Function

    ''' <summary>
    ''' Factor that turns a station along the bay centre line into a station on one girder of the
    ''' bay (side 0 = girder b, side 1 = girder b + 1), the same radius ratio InputFileMain uses.
    ''' For Radius = 500 and Spacing(1) = 10, bay 0 gives 500/505 on side 0 and 510/505 on side 1;
    ''' for right curvature bay 0 swaps them. A straight bridge gives 1 on both sides.
    ''' </summary>
    Private Function SideRatio(ByVal bay As Integer, ByVal side As Integer) As Single
        If IsCurved <> 1 Then
            Return 1
        End If
        Dim inner As Double = Radius
        Dim k As Integer
        For k = 1 To bay
            inner = inner + Variables.Spacing(k)
        Next
        Dim width As Double = Variables.Spacing(bay + 1)
        If CurvatureOrientation = "Right" And bay = 0 Then
            side = 1 - side
        End If
        If side = 0 Then
            Return inner / (inner + width / 2)
        Else
            Return (inner + width) / (inner + width / 2)
        End If
    End Function

    ''' <summary>
    ''' Longest station along the bay that still lands on both girders of the bay, to 3 decimals
    ''' like the mapped stations (140 ft and 142 ft girders at radii 700 ft and 710 ft give 141).
    ''' </summary>
    Private Function BayLength(ByVal bay As Integer) As Double
        Return Math.Round(Math.Min(Lengths(bay) / SideRatio(bay, 0), Lengths(bay + 1) / SideRatio(bay, 1)), 3)
    End Function

    Private Sub ExternalDiaphragms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Nbays() > 1 Then
                Button5.Show()
                Button6.Show()
            Else
                Button5.Hide()
                Button6.Hide()
            End If
        Catch ex As Exception
        End Try
        ' After Open or after an earlier visit the stored values are shown; otherwise defaults.
        If NewOrExisting = 2 Or SaveExtDiaphragms > 0 Then
            Try
                AllocateArrays()
                Button1_Click(New Object, New EventArgs)
                Dim j As Integer
                For j = 0 To Nbays() - 1   'Number of external diaphragms per bay
                    DataGridView1.Item(1, j).Value = NExtdiaphragms(j)
                Next
                ' Only bay 1's rows are filled here because tab 0 is selected; the other bays load
                ' when their tab is selected.
                TabControl1_SelectedIndexChanged(New Object, New EventArgs)
            Catch ex As Exception
            End Try
        Else
            Try
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                For i = 1 To Nbays()
                    DataGridView1.Item(1, i - 1).Value = 2
                Next
            Catch ex As Exception
            End Try
            Try
                ' With every count set to 2, this creates two rows in grid 2 for bay 1.
                Button2_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
            Try
                ' Default is one external diaphragm at each end of bay 1, 0.4375 in thick.
                DataGridView2.Item(1, 0).Value = 0.0F
                DataGridView2.Item(1, 1).Value = BayLength(0)
                DataGridView2.Item(2, 0).Value = 0.4375F
                DataGridView2.Item(2, 1).Value = 0.4375F
            Catch ex As Exception
            End Try
            ' This stores bay 1's defaults and copies them to every other bay. A single-girder
            ' model has no bay, so nothing is stored.
            Try
                Button6_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Allocates the per-bay arrays that Spacing does not (thickness) and widens those ReadFile
    ''' sized to the bays only, so that slots 0 to 100 of every bay can be written.
    ''' </summary>
    Private Sub AllocateArrays()
        If NExtdiaphragms Is Nothing Then
            ReDim NExtdiaphragms(Ngirders - 1)
        End If
        If ExtDiaphragms Is Nothing Then
            ReDim ExtDiaphragms(Ngirders - 1, 100)
        End If
        If ExtDiaphragms_Thickness Is Nothing Then
            ReDim ExtDiaphragms_Thickness(Ngirders - 1, 100)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DataGridView1.RowCount = Nbays()
        Dim i As Integer
        For i = 1 To Nbays()
            DataGridView1.Item(0, i - 1).Value = i
        Next
        ' Tabs are rebuilt with one tab per bay, labeled 1 to Ngirders - 1, so a tab index equals a
        ' bay index.
        TabControl1.TabPages.Clear()
        Dim z As Integer
        For z = 1 To Nbays()
            TabControl1.TabPages.Add(Convert.ToString(z))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    ''' <summary>
    ''' Counts must be whole numbers of zero or more. Text that cannot be compared throws, and the
    ''' Catch counts it as an error.
    ''' </summary>
    Private Function CountErrors() As Integer
        Dim errors As Integer = 0
        Try
            Dim i As Integer
            For i = 0 To Nbays() - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value)) Then
                    errors = errors + 1
                End If
            Next
        Catch ex As Exception
            errors = errors + 1
        End Try
        Return errors
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AllocateArrays()
        hasError1 = CountErrors()
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of external diaphragms", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            'External diaphragm locations
            Dim bay As Integer
            bay = TabControl1.SelectedIndex
            Dim N As Integer
            N = DataGridView1.Item(1, bay).Value
            ' Rows come from the count now in grid 1, while values come from stored data. Extra
            ' rows show whatever the slots hold, or zero after a reset.
            DataGridView2.Rows.Clear()
            Dim q As Integer
            For q = 1 To N
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, q - 1).Value = q
            Next
            Try
                For q = 0 To N - 1
                    DataGridView2.Item(1, q).Value = ExtDiaphragms(bay, q)
                    DataGridView2.Item(2, q).Value = ExtDiaphragms_Thickness(bay, q)
                Next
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
    ''' bay before a tab is clicked.
    ''' </summary>
    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()
        Dim bay As Integer
        bay = TabControl1.SelectedIndex
        Dim z As Integer
        Try
            ' A bay with zero external diaphragms leaves grid 2 empty.
            For z = 0 To NExtdiaphragms(bay) - 1
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, z).Value = z + 1
                DataGridView2.Item(1, z).Value = ExtDiaphragms(bay, z)
                DataGridView2.Item(2, z).Value = ExtDiaphragms_Thickness(bay, z)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim j As Integer
            ' Only the count is copied; NExtdiaphragms changes on the next save.
            For j = 1 To Nbays() - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This saves the selected bay, then copies bay 1's stored locations and thicknesses to all
    ''' other bays, whichever tab is selected.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Dim j As Integer
        Dim i As Integer
        Try
            For j = 1 To Nbays() - 1
                For i = 0 To 99
                    ExtDiaphragms(j, i) = ExtDiaphragms(0, i)
                    ExtDiaphragms_Thickness(j, i) = ExtDiaphragms_Thickness(0, i)
                Next
            Next
        Catch ex As Exception
        End Try
        BuildSolverLists()
    End Sub

    ''' <summary>
    ''' Locations of the selected bay must lie from 0 to the bay length; thicknesses must be
    ''' strictly positive. A grid with fewer rows than the count throws and counts as an error.
    ''' </summary>
    Private Sub CheckRows()
        Dim bay As Integer = TabControl1.SelectedIndex
        Dim j As Integer
        hasError2 = 0
        hasError3 = 0
        bayLimit = 0
        ' A model without a bay (one girder) has no tab selected and nothing to check.
        If bay < 0 Then Return
        Try
            bayLimit = BayLength(bay)
            For j = 0 To DataGridView1.Item(1, bay).Value - 1
                If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= bayLimit) Then
                    hasError2 = hasError2 + 1
                End If
            Next
        Catch ex As Exception
            hasError2 = hasError2 + 1
        End Try
        Try
            For j = 0 To DataGridView1.Item(1, bay).Value - 1
                If Not (DataGridView2.Item(2, j).Value > 0) Then
                    hasError3 = hasError3 + 1
                End If
            Next
        Catch ex As Exception
            hasError3 = hasError3 + 1
        End Try
    End Sub

    ''' <summary>
    ''' Data is stored only when all counts are whole numbers of zero or more and every row of the
    ''' selected bay has a location on both girders and a positive thickness.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        AllocateArrays()
        hasError1 = CountErrors()
        If hasError1 = 0 Then
            CheckRows()
        End If
        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            Try
                Dim i, j As Integer
                For i = 0 To Nbays() - 1
                    NExtdiaphragms(i) = DataGridView1.Item(1, i).Value
                Next
                ' general number of external diaphragms
                NExtdiaphragmsAll = 0
                For i = 0 To Nbays() - 1
                    NExtdiaphragmsAll = NExtdiaphragmsAll + NExtdiaphragms(i)
                Next

                Dim bay As Integer
                bay = TabControl1.SelectedIndex
                ' Clearing all 100 slots first keeps no stale entries when a bay's count drops.
                For j = 0 To 99
                    ExtDiaphragms(bay, j) = 0.0
                    ExtDiaphragms_Thickness(bay, j) = 0.0
                Next
                For j = 0 To NExtdiaphragms(bay) - 1
                    ExtDiaphragms(bay, j) = DataGridView2.Item(1, j).Value
                    ExtDiaphragms_Thickness(bay, j) = DataGridView2.Item(2, j).Value
                Next

                ' Any value above zero means saved; Load does not use the exact count.
                SaveExtDiaphragms = SaveExtDiaphragms + 1

                ' HasExtDiaphragms is 1 when at least one bay has an external diaphragm.
                If NExtdiaphragmsAll > 0 Then
                    HasExtDiaphragms = 1
                Else
                    HasExtDiaphragms = 0
                End If
            Catch ex As Exception
            End Try
            BuildSolverLists()
        End If
    End Sub

    ''' <summary>
    ''' Builds the lists the key-point and solver inputs read, for a new model and after Open
    ''' (ReadFile): ExtDiaphragms_Y(n, 0/1) is the station of diaphragm n on the first/second girder of
    ''' its bay, ExtDiaphragmsGirder(bay, j, 0/1) the same per bay for the key points,
    ''' ExtDiaphragms_GL(n) the 0-based bay and ExtDTT(n) the thickness.
    ''' </summary>
    Friend Sub BuildSolverLists()
        Try
            Dim i, j, h As Integer
            ReDim ExtDiaphragms_Y(NExtdiaphragmsAll - 1, 1)
            ReDim ExtDiaphragmsGirder(Ngirders - 1, NExtdiaphragmsAll, 1)
            ReDim ExtDiaphragms_GL(NExtdiaphragmsAll - 1)
            ReDim ExtDTT(NExtdiaphragmsAll - 1)
            h = 0
            For i = 0 To Nbays() - 1
                For j = 0 To NExtdiaphragms(i) - 1
                    ExtDiaphragms_Y(h, 0) = Math.Round(ExtDiaphragms(i, j) * SideRatio(i, 0), 3)
                    ExtDiaphragms_Y(h, 1) = Math.Round(ExtDiaphragms(i, j) * SideRatio(i, 1), 3)
                    ExtDiaphragmsGirder(i, j, 0) = ExtDiaphragms_Y(h, 0)
                    ExtDiaphragmsGirder(i, j, 1) = ExtDiaphragms_Y(h, 1)
                    ExtDiaphragms_GL(h) = i
                    ExtDTT(h) = ExtDiaphragms_Thickness(i, j)
                    h += 1
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The form stays open when the checks fail; invalid entries are reported but not stored. The
    ''' next screen is the first enabled one in this fixed order, with Segments as the fallback.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        If hasError1 + hasError2 + hasError3 > 0 Then Exit Sub
        Me.Close()
        If HasExtKframes = 1 Then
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
        If hasError1 + hasError2 + hasError3 > 0 Then Exit Sub
        Me.Close()
        If HasExtStiffeners = 1 Then
            ExternalStiffeners.Show()
        ElseIf HasStruts = 1 Then
            Struts.Show()
        ElseIf HasLateralT = 1 Then
            LateralTrusses.Show()
        ElseIf HasXframes = 1 Then
            Xframes2.Show()
        ElseIf HasKframes = 1 Then
            Kframes.Show()
        ElseIf HasDiaphragms = 1 Then
            Diaphragms.Show()
        ElseIf HasStiffeners = 1 Then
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
        Button2_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' This only validates and shows messages; nothing is stored here.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        hasError1 = CountErrors()
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of external diaphragms", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            CheckRows()
            If hasError2 > 0 Then
                MessageBox.Show("The external diaphragms must be located between the ends of the bay, from 0 to " & Convert.ToString(bayLimit) & " ft along its centre line", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            If hasError3 > 0 Then
                MessageBox.Show("The thickness of the external diaphragms must be strictly positive", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' the last column are dropped, and a paste that starts in the number column is ignored.
    ''' Pasted values are stored on the next save.
    ''' </summary>
    Private Sub PasteClipboard()
        Try
            Dim insertRow As Integer = DataGridView2.SelectedCells(0).RowIndex
            Dim insertCol As Integer = DataGridView2.SelectedCells(0).ColumnIndex
            Dim pastedRows() As String = Clipboard.GetText().TrimEnd(Chr(10)).Split(Chr(13))
            Dim r, c, i As Integer
            For r = 0 To pastedRows.Length - 1
                If pastedRows(r) <> "" And insertCol > 0 Then
                    Dim myCells() As String = pastedRows(r).Split(Chr(9))
                    i = insertCol
                    For c = 0 To myCells.Length - 1
                        If i > DataGridView2.ColumnCount - 1 Then Exit For
                        If insertRow > DataGridView2.Rows.Count - 1 Then Exit Sub
                        DataGridView2.Item(i, insertRow).Value = myCells(c).TrimStart
                        i = i + 1
                    Next
                    insertRow = insertRow + 1
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
