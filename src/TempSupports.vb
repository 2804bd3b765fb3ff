''' <summary>
''' Lets the user enter temporary supports for each girder (how many per girder, and for each
''' support its position along the girder, whether it is a shore tower (1) or a holding crane (2),
''' and its uplifting force) and stores them in shared module arrays. DataGridView1 holds one row
''' per girder with its support count, TabControl1 has one tab per girder, and DataGridView2 shows
''' the supports of the selected tab. Button9_Click validates and shows messages, while
''' Button5_Click runs the same checks silently and, only if all pass, commits the selected tab into
''' the per-girder arrays; several handlers call them in that order. Button6_Click and Button7_Click
''' then flatten the per-girder arrays into one parallel list per field, close the form and open
''' another form chosen from shared flags.
''' </summary>
Public Class TempSupports
    ''' <summary>
    ''' These four fields count failed checks from the four validation stages: support counts,
    ''' positions, support types and forces. Button3_Click, Button5_Click and Button9_Click write
    ''' them, and Button6_Click reads all four after Button5_Click to decide whether to stop. A
    ''' stage runs only when every earlier stage passed, so a later counter can keep a value from an
    ''' earlier run. Such a value is read only together with an earlier counter that is then
    ''' nonzero.
    ''' </summary>
    Private hasError1 As Integer
    Private hasError2 As Integer
    Private hasError3 As Integer
    Private hasError4 As Integer

    Private Sub TempSupports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Button4 copies girder 1 to the other girders, so it is shown only when there is more
            ' than one girder.
            If Ngirders > 1 Then
                Button4.Show()
            Else
                Button4.Hide()
            End If
        Catch ex As Exception
        End Try

        ' SaveTempSupports rises with each successful save in Button5_Click. A positive value
        ' therefore means stored data exists and the form is rebuilt from it, while zero means
        ' nothing was saved yet and defaults are created.
        If SaveTempSupports > 0 Then
            Try
                ' Counts shown in the girder grid come from the stored NtempSupports, not from
                ' earlier grid contents.
                DataGridView1.RowCount = Ngirders
                Dim p As Integer
                For p = 1 To Ngirders
                    DataGridView1.Item(0, p - 1).Value = p
                Next
                Dim q As Integer
                For q = 0 To Ngirders - 1
                    DataGridView1.Item(1, q).Value = NtempSupports(q)
                Next
                Dim ii As Integer
                Dim TabPage1 As New TabPage
                TabControl1.TabPages.Clear()
                For ii = 1 To Ngirders
                    TabPage1.Text = Convert.ToString(ii)
                    TabControl1.TabPages.Add(Convert.ToString(ii))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                Dim kk As Integer
                ' Only girder 1 (index 0) is loaded into DataGridView2, matching tab 0 selected
                ' above. The other tabs fill from the stored arrays when
                ' TabControl1_SelectedIndexChanged runs.
                DataGridView2.Rows.Clear()
                For kk = 0 To NtempSupports(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, kk).Value = kk + 1
                Next
                For kk = 0 To NtempSupports(0) - 1
                    DataGridView2.Item(1, kk).Value = Variables.TempSupports(0, kk)
                    DataGridView2.Item(2, kk).Value = TempSupportsShoreOrHold(0, kk)
                    DataGridView2.Item(3, kk).Value = TempSupportsMag(0, kk)
                Next
            Catch ex As Exception
            End Try
        ElseIf SaveTempSupports = 0 Then
            ' No saved data yet: each default step has its own Try, so a failure in one does not
            ' skip the later ones. Button1_Click builds the girder rows and tabs.
            Try
                Button1_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try
            Try
                Dim i As Integer
                For i = 1 To Ngirders
                    ' By default every girder gets one temporary support.
                    DataGridView1.Item(1, i - 1).Value = 1
                Next
            Catch ex As Exception
            End Try
            Try
                ' Button3_Click allocates the shared arrays if they are Nothing and sizes
                ' DataGridView2 to one row for the selected girder 1.
                Button3_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try
            Try
                ' The default support sits at mid-span of girder 1, so a length of 40 puts it at
                ' 20. It is a shore tower (type 1) with zero force, which is exactly what the type
                ' 1 check requires.
                DataGridView2.Item(1, 0).Value = Lengths(0) / 2
                DataGridView2.Item(2, 0).Value = 1
                DataGridView2.Item(3, 0).Value = 0
            Catch ex As Exception
            End Try
            Try
                ' Button4_Click validates and saves girder 1, which makes SaveTempSupports
                ' positive so the next load restores. It then copies girder 1's entries to every
                ' other girder; their counts were already taken from column 1 during that save.
                Button4_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the girder grid and the tabs from Ngirders: row i-1 shows girder number i, and tabs
    ''' titled "1" to Ngirders are added. Clearing the tabs first keeps repeated calls from adding
    ''' duplicate tabs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders
        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next
        Dim j As Integer
        Dim TabPage1 As New TabPage
        TabControl1.TabPages.Clear()
        For j = 1 To Ngirders
            TabPage1.Text = Convert.ToString(j)
            TabControl1.TabPages.Add(Convert.ToString(j))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

    End Sub

    ''' <summary>
    ''' Validates the support counts and, if they pass, resizes DataGridView2 to the count entered
    ''' for the selected tab and refills it from the stored values. A count passes when it is a
    ''' whole number not below zero, so 0 and 3 pass while 2.5 and -1 fail. A cell value that makes
    ''' the comparison throw is counted as an error by the Catch.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of temporary supports", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            ' The check is repeated with the counter reset, so the branch below depends only on
            ' this second pass.
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try

        If hasError1 = 0 Then

            ' Storage is created only when missing: one count per girder, and 101 slots (indexes 0
            ' to 100) per girder for position, type and force. Arrays that already exist keep
            ' their current size.
            If NtempSupports Is Nothing Then
                ReDim NtempSupports(Ngirders - 1)
            End If

            If Variables.TempSupports Is Nothing Then
                ReDim Variables.TempSupports(Ngirders - 1, 100)
            End If

            If TempSupportsShoreOrHold Is Nothing Then
                ReDim TempSupportsShoreOrHold(Ngirders - 1, 100)
            End If

            If TempSupportsMag Is Nothing Then
                ReDim TempSupportsMag(Ngirders - 1, 100)
            End If

            Dim ttab As Integer
            ttab = TabControl1.SelectedIndex

            Dim setNsupports As Integer
            ' The row count is the one typed in the girder grid, which can differ from the saved
            ' NtempSupports value for this tab.
            setNsupports = DataGridView1.Item(1, ttab).Value

            Dim jj As Integer
            DataGridView2.Rows.Clear()
            For jj = 1 To setNsupports
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, jj - 1).Value = jj
            Next

            Dim ii As Integer
            ' Refills rows from the saved values; ii starts at 0 because VB initializes locals. If
            ' the saved count exceeds the new row count, writing the first missing row throws and
            ' the Catch ends the fill. For example, saved 3 and new 2 fills rows 1 to 2, while
            ' saved 3 and new 5 fills rows 1 to 3 and leaves rows 4 and 5 blank.
            Try
                While ii < NtempSupports(ttab)
                    DataGridView2.Item(1, ii).Value = Variables.TempSupports(ttab, ii)
                    DataGridView2.Item(2, ii).Value = TempSupportsShoreOrHold(ttab, ii)
                    DataGridView2.Item(3, ii).Value = TempSupportsMag(ttab, ii)
                    ii = ii + 1
                End While
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit

        Dim i As Integer
        ' The loop bound is the count for this tab in the girder grid, stopping early if there
        ' are fewer rows here. Type 1 forces the force to zero and locks that cell. Type 2 unlocks it.
        For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
            If i > DataGridView2.RowCount - 1 Then Exit For
            If DataGridView2.Item(2, i).Value = 1 Then
                DataGridView2.Item(3, i).Value = 0
                DataGridView2.Item(3, i).ReadOnly = True
            ElseIf DataGridView2.Item(2, i).Value = 2 Then
                DataGridView2.Item(3, i).ReadOnly = False
            End If
        Next

        ' Every finished cell edit then tries a silent validate-and-save of the selected tab, so
        ' valid edits reach the shared arrays without a button press.
        Button5_Click(New Object, New System.EventArgs)

    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        ' Clicking the tab strip only validates and shows messages; nothing is saved here.
        Button9_Click(New Object, New System.EventArgs)

    End Sub

    Private Sub TabControl1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover

        ' Validates with messages and saves the selected tab when the pointer rests on the tabs. A
        ' tab switch rebuilds DataGridView2 from the stored arrays, so edits not saved by this, by
        ' a cell edit or by a button are dropped then.
        Button9_Click(New Object, New System.EventArgs)
        Button5_Click(New Object, New System.EventArgs)

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Discards any cell edit in progress, then rebuilds DataGridView2 for the newly selected
        ' girder purely from the stored arrays. The row count comes from the saved NtempSupports,
        ' not from the count typed in DataGridView1.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        Dim trow As Integer
        Dim tcol As Integer

        Dim ttab As Integer
        ttab = TabControl1.SelectedIndex

        trow = 0
        tcol = 0

        Try
            ' If NtempSupports is still Nothing, indexing it throws and the Catch leaves the grid
            ' empty. A saved count of 0 also leaves it empty.
            If NtempSupports(ttab) > 0 Then
                ' All rows are added before any are filled, so every row index written in the next
                ' loop exists.
                While trow < NtempSupports(ttab)
                    DataGridView2.Rows.Add(1)
                    trow = trow + 1
                End While
                While tcol < NtempSupports(ttab)
                    DataGridView2.Item(0, tcol).Value = tcol + 1
                    DataGridView2.Item(1, tcol).Value = Variables.TempSupports(ttab, tcol)
                    DataGridView2.Item(2, tcol).Value = TempSupportsShoreOrHold(ttab, tcol)
                    DataGridView2.Item(3, tcol).Value = TempSupportsMag(ttab, tcol)
                    tcol = tcol + 1
                End While
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Copies girder 1's count into the count cell of every other girder in DataGridView1
            ' only; the stored counts change when Button5_Click next saves. With a single girder
            ' the loop does not run.
            For z = 1 To Ngirders - 1
                DataGridView1.Item(1, z).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Validates and saves the selected tab, then copies girder 1's stored slots 0 to 99 onto
        ' every other girder. The source is always girder index 0, not the selected tab, so
        ' entries saved on any other tab are overwritten. Counts are not copied here because the
        ' save already set NtempSupports for every girder from DataGridView1.
        Button9_Click(New Object, New System.EventArgs)
        Button5_Click(New Object, New System.EventArgs)

        Try
            Dim z As Integer
            Dim rowix As Integer
            For z = 1 To Ngirders - 1
                rowix = 0
                Do While rowix <= 99
                    Variables.TempSupports(z, rowix) = Variables.TempSupports(0, rowix)
                    TempSupportsShoreOrHold(z, rowix) = TempSupportsShoreOrHold(0, rowix)
                    TempSupportsMag(z, rowix) = TempSupportsMag(0, rowix)
                    rowix += 1
                Loop
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same four checks as Button9_Click but shows no messages, and commits data only when
    ''' all four pass.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try

        If hasError1 = 0 Then
            Try
                hasError2 = 0
                Dim i As Integer
                ' Checks one row for each support counted for the selected girder; if
                ' DataGridView2 has fewer rows, the missing row throws and counts as an error. A
                ' position passes when it is from 0 to the girder's length inclusive, so with a
                ' length of 40, both 0 and 40 pass while 40.5 fails.
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(1, i).Value >= 0 And DataGridView2.Item(1, i).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            Try
                hasError3 = 0
                Dim i As Integer
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    ' The type must be exactly 1 (shore tower) or 2 (holding crane).
                    If Not (DataGridView2.Item(2, i).Value = 1 Or DataGridView2.Item(2, i).Value = 2) Then
                        hasError3 += 1
                    End If
                Next
            Catch ex As Exception
                hasError3 += 1
            End Try

        End If

        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            Try
                hasError4 = 0
                Dim i As Integer
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    ' Type 2 needs a force above zero and type 1 needs exactly zero. For example,
                    ' type 2 with 0 fails and type 1 with 5 fails.
                    If DataGridView2.Item(2, i).Value = 2 Then
                        If Not DataGridView2.Item(3, i).Value > 0.0F Then
                            hasError4 += 1
                        End If
                    ElseIf DataGridView2.Item(2, i).Value = 1 Then
                        If Not DataGridView2.Item(3, i).Value = 0 Then
                            hasError4 += 1
                        End If
                    End If
                Next
            Catch ex As Exception
                hasError4 += 1
            End Try
        End If

        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 And hasError4 = 0 Then

            Dim i As Integer
            ' Counts are taken for all girders from DataGridView1, but positions, types and forces
            ' only for the selected girder. Other girders therefore keep their earlier stored
            ' entries under a count that may have changed.
            For i = 0 To Ngirders - 1
                NtempSupports(i) = DataGridView1.Item(1, i).Value
            Next

            Dim ttab As Integer
            ttab = TabControl1.SelectedIndex

            Dim setNsupports As Integer
            setNsupports = DataGridView1.Item(1, ttab).Value

            Dim ii As Integer

            ii = 0
            ' Slots 0 to 99 of this girder are zeroed first, so entries beyond a reduced count do
            ' not linger; each slot has its own Try.
            While ii < 100
                Try
                    Variables.TempSupports(ttab, ii) = 0.0#
                    TempSupportsShoreOrHold(ttab, ii) = 0
                    TempSupportsMag(ttab, ii) = 0.0#
                Catch ex As Exception
                End Try
                ii = ii + 1
            End While

            ii = 0
            ' Rows are written into slots 0 to setNsupports - 1, in grid order.
            While ii < setNsupports
                Variables.TempSupports(ttab, ii) = DataGridView2.Item(1, ii).Value
                TempSupportsShoreOrHold(ttab, ii) = DataGridView2.Item(2, ii).Value
                TempSupportsMag(ttab, ii) = DataGridView2.Item(3, ii).Value
                ii = ii + 1
            End While

            ' A successful save marks data as existing, which sends the next TempSupports_Load
            ' into the restore branch.
            SaveTempSupports = SaveTempSupports + 1

            Try
                ' Counts girders that have at least one support, not individual supports: counts
                ' {2, 0, 3} give 2, so HasTempSupports becomes 1 and NtempSupportsAll becomes 2.
                ' Button6_Click and Button7_Click later replace NtempSupportsAll with the total
                ' number of supports.
                Dim counterSupports As Integer
                counterSupports = 0
                Dim hh As Integer
                For hh = 0 To Ngirders - 1
                    If NtempSupports(hh) > 0 Then
                        counterSupports = counterSupports + 1
                    ElseIf NtempSupports(hh) = 0 Then
                        counterSupports = counterSupports + 0
                    End If
                Next
                If counterSupports > 0 Then
                    HasTempSupports = 1
                ElseIf counterSupports = 0 Then
                    HasTempSupports = 0
                End If
                NtempSupportsAll = counterSupports
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Validates with messages and saves. If any counter is nonzero, the method returns and the
        ' form stays open.
        Button9_Click(New Object, New System.EventArgs)
        Button5_Click(New Object, New System.EventArgs)
        If hasError1 > 0 Or hasError2 > 0 Or hasError3 > 0 Or hasError4 > 0 Then
            Exit Sub
        End If

        ' NtempSupportsAll becomes the total number of supports, which sizes each flattened array;
        ' counts {2, 0, 1} give 3. A total of 0 gives an upper bound of -1, so ReDim creates empty
        ' arrays.
        NtempSupportsAll = 0
        Dim i As Integer
        i = 0
        While i < Ngirders
            NtempSupportsAll = NtempSupportsAll + NtempSupports(i)
            i = i + 1
        End While
        ReDim TempSupports_Y(NtempSupportsAll - 1)
        i = 0
        Dim j As Integer
        j = 0
        Dim countvar As Integer
        countvar = 0
        ' countvar is the running index into the flattened array, and girders with no supports add
        ' nothing. For counts {2, 0, 1}, TempSupports_Y receives girder 0 slots 0 and 1, then
        ' girder 2 slot 0.
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_Y(countvar) = Variables.TempSupports(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ' TempSupports_GL records the zero-based girder index of each flattened entry, {0, 0, 2}
        ' for the same example.
        ReDim TempSupports_GL(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_GL(countvar) = i
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ' The type and force arrays follow the same girder-then-slot order, so index k in all four
        ' arrays describes the same support.
        ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_ShoreOrHold(countvar) = TempSupportsShoreOrHold(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ReDim TempSupports_Mag(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_Mag(countvar) = TempSupportsMag(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ' The form closes before the next one opens. The next form is the first in the order below
        ' whose shared flag is 1, with Segments as the fallback.
        Me.Close()

        If HasDappedEnds = 1 Then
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

        ' Works like Button6_Click, but validation failures do not stop it. The messages still
        ' appear, yet the flattening uses whatever was last saved in the shared arrays, and the
        ' form closes anyway.
        Button9_Click(New Object, New System.EventArgs)
        Button5_Click(New Object, New System.EventArgs)

        NtempSupportsAll = 0
        Dim i As Integer
        i = 0
        While i < Ngirders
            NtempSupportsAll = NtempSupportsAll + NtempSupports(i)
            i = i + 1
        End While
        ReDim TempSupports_Y(NtempSupportsAll - 1)
        i = 0
        Dim j As Integer
        j = 0
        Dim countvar As Integer
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_Y(countvar) = Variables.TempSupports(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ReDim TempSupports_GL(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_GL(countvar) = i
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_ShoreOrHold(countvar) = TempSupportsShoreOrHold(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ReDim TempSupports_Mag(NtempSupportsAll - 1)
        i = 0
        j = 0
        countvar = 0
        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)
                    TempSupports_Mag(countvar) = TempSupportsMag(i, j)
                    countvar = countvar + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        Me.Close()

        ' Opens the first form in this order whose shared flag is 1, falling back to Define.
        If HasExtKframes = 1 Then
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

        ' Editing a count re-validates all counts and resizes DataGridView2 for the selected
        ' girder, refilling saved values as Button3_Click does.
        Button3_Click(New Object, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs the four validation stages in order and shows one message for the first stage that
    ''' fails; it saves nothing. Zero counts pass even though the message asks for positive numbers.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of temporary supports", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If hasError1 = 0 Then
            Try
                hasError2 = 0
                Dim i As Integer
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(1, i).Value >= 0 And DataGridView2.Item(1, i).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try

            If hasError2 > 0 Then
                MessageBox.Show("The temporary supports must be located somewhere between the ends of the girder", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            Try
                hasError3 = 0
                Dim i As Integer
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(2, i).Value = 1 Or DataGridView2.Item(2, i).Value = 2) Then
                        hasError3 += 1
                    End If
                Next
            Catch ex As Exception
                hasError3 += 1
            End Try
            If hasError3 > 0 Then
                MessageBox.Show("The temporary supports must be specified as either shore towers ('1') or holding cranes ('2')", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            Try
                hasError4 = 0
                Dim i As Integer
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If DataGridView2.Item(2, i).Value = 2 Then
                        If Not DataGridView2.Item(3, i).Value > 0.0F Then
                            hasError4 += 1
                        End If
                    ElseIf DataGridView2.Item(2, i).Value = 1 Then
                        If Not DataGridView2.Item(3, i).Value = 0 Then
                            hasError4 += 1
                        End If
                    End If
                Next
            Catch ex As Exception
                hasError4 += 1
            End Try
            If hasError4 > 0 Then
                MessageBox.Show("The uplifting force applied by the holding cranes must be strictly positive. For shore towers, it must be set at zero", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        MessageBox.Show("For shore towers, select '1'; for holding cranes, select '2'. For holding cranes, a positive uplifting force must be specified", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#Region "Paste Clipboard"

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V in the supports grid pastes tab-separated text into it.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Pastes CR LF separated lines, each split on tabs, starting at SelectedCells(0), moving right
    ''' across columns and down one row per non-empty line. Empty lines, such as the one after a
    ''' trailing line break, use no row. Nothing is pasted when the start is column 0, which holds
    ''' support numbers. Values past the last column are dropped, and the paste stops past the last
    ''' existing row since no rows are added. Any exception, such as no selected cell, ends the
    ''' paste silently.
    ''' </summary>
    Private Sub PasteClipboard()
        Try
            Dim s = Clipboard.GetText()
            Dim lines As String() = s.Split(New String() {vbCrLf}, StringSplitOptions.None)
            Dim c, iCol, iFail, r As Integer
            Dim sLine As String()

            ' For example, the lines "10<tab>1<tab>0" and "20<tab>2<tab>5" pasted with cell (1, 0)
            ' selected fill row 1 with 10, 1, 0 and row 2 with 20, 2, 5.
            r = DataGridView2.SelectedCells(0).RowIndex
            c = DataGridView2.SelectedCells(0).ColumnIndex
            For iFail = 0 To lines.Length - 1
                If lines(iFail) <> "" Then
                    sLine = lines(iFail).Split(vbTab)
                    iCol = c
                    If iCol > 0 Then
                        ' iRow walks the fields of one line while iCol tracks the target column.
                        For iRow = 0 To sLine.Length - 1
                            If iCol <= DataGridView2.ColumnCount - 1 Then
                                'Check if clipboard paste is valid
                                If r > DataGridView2.Rows.Count - 1 Then
                                    Exit Sub
                                End If

                                With DataGridView2(iCol, r)
                                    ' Values are stored as text with only leading spaces removed.
                                    ' Nothing here calls Button5_Click, so pasted values reach the
                                    ' stored arrays only when a later save runs.
                                    .Value = sLine(iRow).TrimStart
                                End With
                                iCol += 1
                            End If
                        Next
                        ' The row advances only after a non-empty line that started in a column
                        ' above 0.
                        r += 1
                    End If
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
