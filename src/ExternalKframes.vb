Public Class ExternalKframes

    ''' <summary>
    ''' hasError1 counts invalid K-frame counts in grid 1, hasError2 invalid locations, hasError3
    ''' invalid types in grid 2 and hasError4 invalid areas. Every check resets the one it uses.
    ''' </summary>
    Dim hasError1, hasError2, hasError3, hasError4 As Integer

    ''' <summary>
    ''' Length of the selected bay found by the last check, for its message.
    ''' </summary>
    Dim bayLimit As Double

    ''' <summary>
    ''' External K-frames sit between adjacent girders: bay b joins girder b and girder b + 1, so
    ''' there are Ngirders - 1 bays, one row in grid 1 and one tab per bay. NExtKframes keeps one
    ''' entry per girder (the last one stays 0), as SaveFile, InputFileMain and
    ''' ActivateExternalKframes loop over Ngirders entries.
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

    Private Sub ExternalKframes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        If NewOrExisting = 2 Or SaveExtKframes > 0 Then
            Try
                AllocateArrays()
                TextBox1.Text = ExtKTopChordA
                TextBox2.Text = ExtKBottomChordA
                TextBox3.Text = ExtKDiagonalChordA
                TextBox4.Text = ExtKTopChordASup
                TextBox5.Text = ExtKBottomChordASup
                TextBox6.Text = ExtKDiagonalChordASup
                Button1_Click(New Object, New EventArgs)
                Dim j As Integer
                For j = 0 To Nbays() - 1   'Number of external K-frames per bay
                    DataGridView1.Item(1, j).Value = NExtKframes(j)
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
            TextBox1.Text = "4.75"
            TextBox2.Text = "4.75"
            TextBox3.Text = "4.75"
            TextBox4.Text = "4.75"
            TextBox5.Text = "4.75"
            TextBox6.Text = "4.75"
            Try
                ' Default is two intermediate K-frames at the third points of bay 1.
                DataGridView2.Item(1, 0).Value = Math.Round(BayLength(0) / 3, 3)
                DataGridView2.Item(1, 1).Value = Math.Round(2 * BayLength(0) / 3, 3)
                DataGridView2.Item(2, 0).Value = 1
                DataGridView2.Item(2, 1).Value = 1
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
    ''' Allocates what Spacing does not (types, activation steps) and widens the arrays ReadFile
    ''' sizes to the saved count, so slots 0 to 100 of every bay can be written. Slots past a bay's
    ''' count hold the defaults of a new K-frame: type 1, activated in step 1.
    ''' </summary>
    Private Sub AllocateArrays()
        If NExtKframes Is Nothing Then
            ReDim NExtKframes(Ngirders - 1)
        End If
        If ExtKframes Is Nothing Then
            ReDim ExtKframes(Ngirders - 1, 100)
        ElseIf UBound(ExtKframes, 2) < 100 Then
            ReDim Preserve ExtKframes(UBound(ExtKframes, 1), 100)
        End If
        If ExtKframesType Is Nothing Then
            ReDim ExtKframesType(Ngirders - 1, 100)
        ElseIf UBound(ExtKframesType, 2) < 100 Then
            ReDim Preserve ExtKframesType(UBound(ExtKframesType, 1), 100)
        End If
        If ActivateExtKFGirder Is Nothing Then
            ReDim ActivateExtKFGirder(Ngirders - 1, 100)
        ElseIf UBound(ActivateExtKFGirder, 2) < 100 Then
            ReDim Preserve ActivateExtKFGirder(UBound(ActivateExtKFGirder, 1), 100)
        End If
        Dim i, j As Integer
        For i = 0 To Nbays() - 1
            For j = NExtKframes(i) To 100
                ExtKframesType(i, j) = 1
                ActivateExtKFGirder(i, j) = 1
            Next
        Next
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
            MessageBox.Show("Please enter positive numbers of external K-frames", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            'External K-frame locations
            Dim bay As Integer
            bay = TabControl1.SelectedIndex
            Dim N As Integer
            N = DataGridView1.Item(1, bay).Value
            ' Rows come from the count now in grid 1, while values come from stored data. Rows
            ' past the stored count show the defaults of a new K-frame.
            DataGridView2.Rows.Clear()
            Dim q As Integer
            For q = 1 To N
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, q - 1).Value = q
            Next
            Try
                For q = 0 To N - 1
                    DataGridView2.Item(1, q).Value = ExtKframes(bay, q)
                    DataGridView2.Item(2, q).Value = ExtKframesType(bay, q)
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
            ' A bay with zero external K-frames leaves grid 2 empty.
            For z = 0 To NExtKframes(bay) - 1
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, z).Value = z + 1
                DataGridView2.Item(1, z).Value = ExtKframes(bay, z)
                DataGridView2.Item(2, z).Value = ExtKframesType(bay, z)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim j As Integer
            ' Only the count is copied; NExtKframes changes on the next save.
            For j = 1 To Nbays() - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This saves the selected bay, then copies bay 1's stored locations, types and activation
    ''' steps to all other bays, whichever tab is selected.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Dim j As Integer
        Dim i As Integer
        Try
            For j = 1 To Nbays() - 1
                For i = 0 To 99
                    ExtKframes(j, i) = ExtKframes(0, i)
                    ExtKframesType(j, i) = ExtKframesType(0, i)
                    ActivateExtKFGirder(j, i) = ActivateExtKFGirder(0, i)
                Next
            Next
        Catch ex As Exception
        End Try
        BuildSolverLists()
    End Sub

    ''' <summary>
    ''' Locations of the selected bay must lie from 0 to the bay length, types must be 1 or 2 and
    ''' the six chord areas strictly positive. A grid with fewer rows than the count throws and
    ''' counts as an error.
    ''' </summary>
    Private Sub CheckEntries()
        Dim bay As Integer = TabControl1.SelectedIndex
        Dim j As Integer
        hasError2 = 0
        hasError3 = 0
        hasError4 = 0
        bayLimit = 0
        For Each box As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
            Try
                If Not (Convert.ToDouble(box.Text) > 0) Then
                    hasError4 = hasError4 + 1
                End If
            Catch ex As Exception
                hasError4 = hasError4 + 1
            End Try
        Next
        ' A model without a bay (one girder) has no tab selected and no frame to check.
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
                If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2) Then
                    hasError3 = hasError3 + 1
                End If
            Next
        Catch ex As Exception
            hasError3 = hasError3 + 1
        End Try
    End Sub

    ''' <summary>
    ''' Data is stored only when all counts are whole numbers of zero or more and every entry of the
    ''' selected bay and every area passes CheckEntries.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        AllocateArrays()
        hasError1 = CountErrors()
        If hasError1 = 0 Then
            CheckEntries()
        End If
        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 And hasError4 = 0 Then
            Try
                Dim i, j As Integer
                For i = 0 To Nbays() - 1
                    NExtKframes(i) = DataGridView1.Item(1, i).Value
                Next
                ' general number of external K-frames
                NExtKframesAll = 0
                For i = 0 To Nbays() - 1
                    NExtKframesAll = NExtKframesAll + NExtKframes(i)
                Next

                ExtKTopChordA = Convert.ToDouble(TextBox1.Text)
                ExtKBottomChordA = Convert.ToDouble(TextBox2.Text)
                ExtKDiagonalChordA = Convert.ToDouble(TextBox3.Text)
                ExtKTopChordASup = Convert.ToDouble(TextBox4.Text)
                ExtKBottomChordASup = Convert.ToDouble(TextBox5.Text)
                ExtKDiagonalChordASup = Convert.ToDouble(TextBox6.Text)

                Dim bay As Integer
                bay = TabControl1.SelectedIndex
                ' Slots past the count go back to the defaults of a new K-frame, so a frame added
                ' later starts as type 1, activated in step 1; the steps of kept frames stay.
                For j = NExtKframes(bay) To 100
                    ExtKframes(bay, j) = 0.0
                    ExtKframesType(bay, j) = 1
                    ActivateExtKFGirder(bay, j) = 1
                Next
                For j = 0 To NExtKframes(bay) - 1
                    ExtKframes(bay, j) = DataGridView2.Item(1, j).Value
                    ExtKframesType(bay, j) = DataGridView2.Item(2, j).Value
                Next

                ' Any value above zero means saved; Load does not use the exact count.
                SaveExtKframes = SaveExtKframes + 1

                ' HasExtKframes is 1 when at least one bay has an external K-frame.
                If NExtKframesAll > 0 Then
                    HasExtKframes = 1
                Else
                    HasExtKframes = 0
                End If
            Catch ex As Exception
            End Try
            BuildSolverLists()
        End If
    End Sub

    ''' <summary>
    ''' Builds the lists the key-point and solver inputs read, for a new model and after Open
    ''' (ReadFile): ExtKframes_Y(n, 0/1) is the station of frame n on the first/second girder of its bay,
    ''' ExtKframesGirder(bay, j, 0/1) the same per bay for the key points, ExtKframes_GL(n) the
    ''' 0-based bay, ExtKframes_Type(n) the type and ActivateExtKF(n) the activation step.
    ''' </summary>
    Friend Sub BuildSolverLists()
        Try
            Dim i, j, h As Integer
            ReDim ExtKframes_Y(NExtKframesAll - 1, 1)
            ReDim ExtKframesGirder(Ngirders - 1, NExtKframesAll, 1)
            ReDim ExtKframes_GL(NExtKframesAll - 1)
            ReDim ExtKframes_Type(NExtKframesAll - 1)
            ReDim ActivateExtKF(NExtKframesAll - 1)
            h = 0
            For i = 0 To Nbays() - 1
                For j = 0 To NExtKframes(i) - 1
                    ExtKframes_Y(h, 0) = Math.Round(ExtKframes(i, j) * SideRatio(i, 0), 3)
                    ExtKframes_Y(h, 1) = Math.Round(ExtKframes(i, j) * SideRatio(i, 1), 3)
                    ExtKframesGirder(i, j, 0) = ExtKframes_Y(h, 0)
                    ExtKframesGirder(i, j, 1) = ExtKframes_Y(h, 1)
                    ExtKframes_GL(h) = i
                    ExtKframes_Type(h) = ExtKframesType(i, j)
                    ActivateExtKF(h) = ActivateExtKFGirder(i, j)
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
        If hasError1 + hasError2 + hasError3 + hasError4 > 0 Then Exit Sub
        Me.Close()
        If HasTempSupports = 1 Then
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
        If HasExtDiaphragms = 1 Then
            ExternalDiaphragms.Show()
        ElseIf HasExtStiffeners = 1 Then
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
            MessageBox.Show("Please enter positive numbers of external K-frames", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            CheckEntries()
            If hasError2 > 0 Then
                MessageBox.Show("The external K-frames must be located between the ends of the bay, from 0 to " & Convert.ToString(bayLimit) & " ft along its centre line", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            If hasError3 > 0 Then
                MessageBox.Show("The type of an external K-frame must be 1 (intermediate) or 2 (at a support)", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            If hasError4 > 0 Then
                MessageBox.Show("The cross-sectional areas of the external K-frames must be strictly positive", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
