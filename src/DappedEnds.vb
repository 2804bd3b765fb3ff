''' <summary>
''' Windows form for entering dapped-end positions on each girder, backed by the shared arrays
''' NdappedEnds and Variables.DappedEnds. DataGridView1 holds one count per girder, and each tab in
''' TabControl1 stands for one girder by index, so tab index, grid row and the array's first index
''' all mean the same girder. DataGridView2 shows the start and end location of each dapped end for
''' the selected tab. Button3 and Button9 check and rebuild or report, and Button4 checks quietly
''' before storing. Editing, tab clicks, hovering and the navigation buttons all run through these
''' handlers, and SaveDappedEnds tells the Load handler whether stored data should be redisplayed.
''' </summary>
Public Class DappedEnds
    ''' <summary>
    ''' Error counters shared by the validation handlers: hasError1 counts bad per-girder counts and
    ''' hasError2 counts out-of-range positions. Each check resets its counter first, and Button4
    ''' reads both after its checks to decide whether to store.
    ''' </summary>
    Dim hasError1, hasError2 As Integer
    Private Sub DappedEnds_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The copy-to-all-girders buttons only make sense when there is a second girder to
            ' copy into.
            If Ngirders > 1 Then
                Button2.Show()
                Button7.Show()
            Else
                Button2.Hide()
                Button7.Hide()
            End If
        Catch ex As Exception
        End Try

        'If model is loading from a model file, load existing dapped ends
        If SaveDappedEnds > 0 Then

            Try
                DataGridView1.RowCount = Ngirders
                For i = 1 To Ngirders
                    DataGridView1(0, i - 1).Value = i
                Next

                For i = 0 To Ngirders - 1
                    DataGridView1(1, i).Value = NdappedEnds(i)
                Next

                'Adding tabs to tab control
                Dim newTabPage As New TabPage
                TabControl1.TabPages.Clear()
                For i = 1 To Ngirders
                    newTabPage.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                DataGridView2.Rows.Clear()
                'Load dapped ends for first girder in table
                For i = 0 To NdappedEnds(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2(0, i).Value = i + 1
                Next

                'Displaying data
                For i = 0 To NdappedEnds(0) - 1
                    DataGridView2(1, i).Value = Variables.DappedEnds(0, i, 0)
                    DataGridView2(2, i).Value = Variables.DappedEnds(0, i, 1)
                Next

            Catch ex As Exception

            End Try
        ElseIf SaveDappedEnds = 0 Then
            Try
                ' With nothing stored yet, the form builds rows and tabs, puts a count of 2 on
                ' every girder, then lets Button3 allocate the arrays and create two rows for the
                ' first tab.
                Button1_Click(New System.Object, New System.EventArgs)
            Catch ex As Exception

            End Try

            Try
                ''Entering fake data
                For i = 1 To Ngirders
                    DataGridView1(1, i - 1).Value = 2
                Next
            Catch ex As Exception

            End Try

            Try
                Button3_Click(New System.Object, New System.EventArgs)
            Catch ex As Exception

            End Try

            Try
                ' Default positions for girder 1: one dapped end from 3 to 6 and one ending 3
                ' short of the girder's length; for Lengths(0) = 100 the second row gets 94 and
                ' 97. These sit only in the grid until Button4 copies them into the arrays.
                DataGridView2(1, 0).Value = 3.0F

                DataGridView2(2, 0).Value = 6.0F

                DataGridView2(1, 1).Value = Lengths(0) - 6

                DataGridView2(2, 1).Value = Lengths(0) - 3
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' One grid row and one tab per girder, named "1" to Ngirders, so tab index i matches row i
        ' and girder index i.
        DataGridView1.RowCount = Ngirders
        For i = 1 To Ngirders
            DataGridView1(0, i - 1).Value = i
        Next

        'Adding tabs to tab control
        Dim newTabPage As New TabPage
        TabControl1.TabPages.Clear()
        For i = 1 To Ngirders
            newTabPage.Text = Convert.ToString(i)
            TabControl1.TabPages.Add(Convert.ToString(i))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Copies girder 1's count into every other row; the rows are not checked here, so a
            ' bad first value is copied as it is.
            For i = 1 To Ngirders - 1
                DataGridView1(1, i).Value = DataGridView1(1, 0).Value
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        'Checking for errors

        'Checking a: Will accept only positive whole numbers
        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                ' A count passes only when it is non-negative and equal to its Int, so 2.5 fails
                ' because Int(2.5) = 2; a value that cannot be compared throws and the catch
                ' counts it as one more error.
                If (Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value)) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of dapped ends", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'Checking b: Will accept only positive whole numbers
        Dim j As Integer
        ' Same test run again so hasError1 reflects the current grid before any rows are rebuilt.
        Try
            hasError1 = 0
            For j = 0 To Ngirders - 1
                If (DataGridView1(1, j).Value >= 0 And Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value) Then
                Else
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 = 0 Then
            Dim SelectedIndex As Integer
            Dim nDappedEndsSelected As Integer
            Dim a1 As Integer
            'Creating dimensions
            Try
                'Creating dimensions
                If NdappedEnds Is Nothing Then
                    ReDim NdappedEnds(Ngirders - 1)
                End If

                If Variables.DappedEnds Is Nothing Then
                    ReDim Variables.DappedEnds(Ngirders - 1, 100, 1)
                End If

                SelectedIndex = TabControl1.SelectedIndex
                ' Rows are built from the count typed in DataGridView1, but filled from the stored
                ' NdappedEnds; when the stored count is larger than the typed count, writing past
                ' the last row throws and the inner catch ends the fill.
                nDappedEndsSelected = DataGridView1(1, SelectedIndex).Value

                'Start with first set of values
                DataGridView2.Rows.Clear()
                For j = 1 To nDappedEndsSelected
                    DataGridView2.Rows.Add(1)
                    DataGridView2(0, j - 1).Value = j
                Next

                'Display values of dapped ends for first girder
                Try
                    For a1 = 0 To NdappedEnds(SelectedIndex) - 1
                        DataGridView2(1, a1).Value = Variables.DappedEnds(SelectedIndex, a1, 0)
                        DataGridView2(2, a1).Value = Variables.DappedEnds(SelectedIndex, a1, 1)
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        ' Every finished edit of a position cell is checked and stored right away, so changing
        ' tabs does not lose it.
        Button4_Click(New System.Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New System.Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        ' Hovering runs the visible checks, with message boxes, and then stores the current tab.
        Button9_Click(New System.Object, New System.EventArgs)
        Button4_Click(New System.Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' CancelEdit drops any half-typed cell value before the rows holding it are cleared.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        Dim SelectedIndex As Integer
        SelectedIndex = TabControl1.SelectedIndex

        'Check if dapped ends have been defined for this girder
        Dim i As Integer
        Dim j As Integer
        i = 0
        j = 0

        Try

            ' A girder with a count of 0 keeps an empty table; otherwise the rows are recreated
            ' and filled from the stored start and end values.
            If NdappedEnds(SelectedIndex) > 0 Then
                'Start with first set of values
                For i = 0 To NdappedEnds(SelectedIndex) - 1
                    DataGridView2.Rows.Add(1)
                Next

                'Start with first set of values
                For j = 0 To NdappedEnds(SelectedIndex) - 1
                    DataGridView2(0, j).Value = j + 1
                    DataGridView2(1, j).Value = Variables.DappedEnds(SelectedIndex, j, 0)
                    DataGridView2(2, j).Value = Variables.DappedEnds(SelectedIndex, j, 1)
                Next

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        'Determining if values have been enterred
        Button9_Click(New System.Object, New System.EventArgs)
        ' The current tab is stored before copying, so values just typed become part of the data.
        Button4_Click(New System.Object, New System.EventArgs)

        Dim i As Integer
        Dim j As Integer

        ' j is the dapped end

        Try
            ' Copies girder 1's slots 0 to 99 into every other girder whatever tab is selected;
            ' the counts are not copied and stay as typed in DataGridView1, which sets how many
            ' rows each girder shows.
            For i = 1 To Ngirders - 1
                'i is the girder number
                For j = 0 To 99
                    Variables.DappedEnds(i, j, 0) = Variables.DappedEnds(0, j, 0)
                    Variables.DappedEnds(i, j, 1) = Variables.DappedEnds(0, j, 1)
                Next
            Next
            ' Refreshes the table so the selected girder shows the copied values.
            TabControl1_SelectedIndexChanged(New System.Object, New System.EventArgs)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same checks as Button9 but without messages, so it can run after every edit; it stores only
    ''' when every count and every position of the selected girder passes.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click


        'Checking for errors

        'Checking a: Will accept only positive whole numbers
        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                Else
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try

        If hasError1 = 0 Then
            Dim j As Integer
            Try
                hasError2 = 0
                ' The row count comes from the typed count of the selected girder; if the grid has
                ' fewer rows, reading a missing row throws and counts as an error.
                For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    ' Each start must lie from 0 to the girder's length: with a length of 120, a
                    ' start of 125 fails.
                    If (DataGridView2(1, j).Value >= 0 And DataGridView2(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                    Else
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try

            If hasError2 = 0 Then
                'Checking c: The dapped ends must be located somewhere between the ends of the girder (end location)
                Dim k As Integer
                Try
                    hasError2 = 0
                    For k = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        If (DataGridView2(2, k).Value >= 0 And DataGridView2(2, k).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        Else
                            hasError2 += 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 += 1
                End Try
            End If
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            Dim l As Integer
            Dim m As Integer
            Dim j As Integer
            Dim kSelectedIndex As Integer
            Dim jGirder As Integer

            Try
                ' Counts for all girders are taken from the grid, while positions are written only
                ' for the selected girder.
                For l = 0 To Ngirders - 1
                    NdappedEnds(l) = DataGridView1(1, l).Value
                Next

                NdappedEndsAll = 0

                For m = 0 To Ngirders - 1
                    NdappedEndsAll += NdappedEnds(m)
                Next

                kSelectedIndex = TabControl1.SelectedIndex
                jGirder = DataGridView1(1, kSelectedIndex).Value

                j = 0

                'set all to zero first
                For j = 0 To 99
                    Try
                        Variables.DappedEnds(kSelectedIndex, j, 0) = 0.0
                        Variables.DappedEnds(kSelectedIndex, j, 1) = 0.0
                    Catch ex As Exception

                    End Try
                Next

                'limited to 100 dapped ends per girder

                For j = 0 To jGirder - 1
                    ' Grid row j becomes slot j, with the start in index 0 and the end in index 1.
                    Variables.DappedEnds(kSelectedIndex, j, 0) = DataGridView2(1, j).Value
                    Variables.DappedEnds(kSelectedIndex, j, 1) = DataGridView2(2, j).Value
                Next

                ' Marks that data has been stored so the next Load rebuilds the grids from the
                ' arrays.
                SaveDappedEnds += 1

                Try
                    Dim k1 As Integer
                    Dim hasDapped As Integer
                    hasDapped = 0

                    ' HasDappedEnds is set to 1 when at least one girder has a positive count and
                    ' to 0 when every count is zero.
                    For k1 = 0 To Ngirders - 1
                        If NdappedEnds(k1) > 0 Then
                            hasDapped += 1
                        ElseIf NdappedEnds(k1) = 0 Then
                            hasDapped += 0
                        End If
                    Next
                    If hasDapped > 0 Then
                        HasDappedEnds = 1
                    ElseIf hasDapped = 0 Then
                        HasDappedEnds = 0
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        'Creating dimensions
        If NdappedEnds Is Nothing Then
            ReDim NdappedEnds(Ngirders - 1)
        End If

        If Variables.DappedEnds Is Nothing Then
            ReDim Variables.DappedEnds(Ngirders - 1, 100, 1)
        End If

        'Determining if values have been enterred
        Button9_Click(New System.Object, New System.EventArgs)
        Button4_Click(New System.Object, New System.EventArgs)

        ' After storing, the next form is picked in this order: springs, placement analysis,
        ' additional supports, additional key points, then segments.
        Close()
        If HasSprings = 1 Then
            Springs.Show()
        Else
            If IsPlacementAnalysis = 1 Then
                Deck_Placement.Show()
            Else
                If HasAdditionalSupports = 1 Then
                    Additional_Supports.Show()
                Else
                    If HasAdditionalKeyPoints = 1 Then
                        AdditionalKeyPoints.Show()
                    Else
                        Segments.Show()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        'Creating dimensions
        If NdappedEnds Is Nothing Then
            ReDim NdappedEnds(Ngirders - 1)
        End If

        If Variables.DappedEnds Is Nothing Then
            ReDim Variables.DappedEnds(Ngirders - 1, 100, 1)
        End If

        'Determining if values have been entered
        Button9_Click(New System.Object, New System.EventArgs)
        Button4_Click(New System.Object, New System.EventArgs)

        ' Going back, the first enabled earlier input form in this list is opened, falling back to
        ' Define.
        Close()

        If HasTempSupports = 1 Then
            TempSupports.Show()
        ElseIf HasExtKframes = 1 Then
            ExternalKframes.Show()
        ElseIf HasExtDiaphragms = 1 Then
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

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        ' A changed count rebuilds the position rows for the selected tab.
        Button3_Click(New System.Object, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Runs the same checks as Button4 but shows a message for each kind of error and stores
    ''' nothing.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of dapped ends", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError1 = 0 Then
            Dim j As Integer
            Try
                hasError2 = 0
                For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2(1, j).Value >= 0 And DataGridView2(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The dapped ends must be located somewhere between the ends of the girder", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' End locations are checked only when every start passed, so at most one position
            ' message appears per call.
            If hasError2 = 0 Then
                'Checking c: The dapped ends must be located somewhere between the ends of the girder (end location)
                Dim k As Integer
                Try
                    hasError2 = 0
                    For k = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        If Not (DataGridView2(2, k).Value >= 0 And DataGridView2(2, k).Value <= Lengths(TabControl1.SelectedIndex)) Then
                            hasError2 += 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 += 1
                End Try
                If hasError2 > 0 Then
                    MessageBox.Show("The dapped ends must be located somewhere between the ends of the girder", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            ' Ctrl+V pastes a block copied from a spreadsheet into the position columns.
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim s As String
        Dim thisLine() As String
        Dim iCol As Integer
        Dim iOrgCol As Integer
        Dim iRow As Integer
        Dim lines() As String
        Try
            s = Clipboard.GetText
            ' Trailing line feeds are trimmed and lines are split on carriage returns, so each
            ' line after the first begins with a line feed that TrimStart removes. For example,
            ' "3\t6\r\n10\t12\r\n" pasted at row 0, column 1 gives 3 and 6 in row 0 and 10 and 12
            ' in row 1.
            lines = s.TrimEnd(ControlChars.Lf).Split(vbCr)
            iRow = DataGridView2.SelectedCells.Item(0).RowIndex
            iOrgCol = DataGridView2.SelectedCells.Item(0).ColumnIndex
            For Each line As String In lines
                If line <> "" Then
                    thisLine = line.Split(vbTab)
                    iCol = iOrgCol
                    ' Nothing is pasted when the selected cell is in column 0, which holds the row
                    ' numbers.
                    If iCol > 0 Then

                        For Each sText As String In thisLine
                            ' Extra fields past the last column are dropped, and pasting stops at
                            ' the last existing row because no rows are added.
                            If iCol > DataGridView2.ColumnCount - 1 Then Exit For
                            If iRow > DataGridView2.Rows.Count - 1 Then Exit Sub
                            With DataGridView2.Item(iCol, iRow)
                                .Value = sText.TrimStart
                            End With
                            iCol += 1
                        Next
                        iRow += 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
