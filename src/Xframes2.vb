''' <summary>
''' Wizard step for the interior X-frames of each girder: how many per girder, where they stand
''' along the girder (ft) and their type (1 or 2), plus one chord area and one diagonal area (in2)
''' shared by all X-frames. Grid 1 holds the counts, one tab per girder holds that girder's frames.
''' </summary>
Public Class Xframes2
    ''' <summary>
    ''' Validation flags shared by Button2, Button3 and Button9: counts, locations, types and areas.
    ''' A value of 0 means the check passed; anything above 0 counts failures.
    ''' </summary>
    Dim hasError1, hasError2, hasError3, hasError4 As Integer

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub Xframes2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k, T, i As Integer

        ' Resets the toggle for the spacing panel so Button8 first shows it, since all the panel's
        ' controls start hidden.
        showTabs = 0

        Try
            ' Copying to other girders only makes sense with more than one girder, so both copy
            ' buttons are hidden for a single girder.
            If Ngirders > 1 Then
                Button5.Show()
                Button6.Show()
            Else
                Button5.Hide()
                Button6.Hide()
            End If
        Catch ex As Exception

        End Try

        ' An opened model or an earlier visit (SaveXframes above 0) is shown from the stored arrays;
        ' a new model gets the defaults.
        If NewOrExisting = 2 Or SaveXframes > 0 Then
            Try
                SizeArrays()
                DataGridView1.RowCount = Ngirders
                For k = 1 To Ngirders
                    DataGridView1.Item(0, k - 1).Value = k
                Next
                For k = 0 To Ngirders - 1
                    DataGridView1.Item(1, k).Value = Nxframes(k)
                Next
                TextBox1.Text = XTopChordA
                TextBox5.Text = XDiagonalChordA

                Dim myTabPage As New TabPage
                TabControl1.TabPages.Clear()
                For k = 1 To Ngirders
                    myTabPage.Text = k
                    TabControl1.TabPages.Add(k)
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                ' The X-frame grid shows girder 0 because tab 0 was just selected. Adding the
                ' first tab already filled it through SelectedIndexChanged, so it starts empty.
                DataGridView2.Rows.Clear()
                For T = 0 To Nxframes(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, T).Value = T + 1
                Next
                For T = 0 To Nxframes(0) - 1
                    DataGridView2.Item(1, T).Value = Xframes(0, T)
                    DataGridView2.Item(2, T).Value = XframesType(0, T)
                Next
            Catch ex As Exception

            End Try
        Else

            ' Arrays left from an earlier model are dropped, so no old location, type or activation
            ' step reappears in this one. New X-frames start active from step 0.
            ReDim Nxframes(Ngirders - 1)
            ReDim Xframes(Ngirders - 1, 100)
            ReDim XframesType(Ngirders - 1, 100)
            ReDim ActivateXFGirder(Ngirders - 1, 100)

            Try
                ' Defaults path: build girder rows and tabs, set 2 X-frames per girder, build the
                ' X-frame rows, then place the two X-frames at the third points of girder 0. For
                ' example, Lengths(0) = 90 gives 30 and 60, both of type 1.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception

            End Try

            Try
                For i = 1 To Ngirders
                    DataGridView1.Item(1, i - 1).Value = 2
                Next
            Catch ex As Exception

            End Try

            Try
                Button2_Click(New Object, New EventArgs)
            Catch ex As Exception

            End Try

            TextBox1.Text = "4.75"
            TextBox5.Text = "4.75"

            Try
                DataGridView2.Item(1, 0).Value = 1 * Lengths(0) / 3
                DataGridView2.Item(1, 1).Value = 2 * Lengths(0) / 3
                DataGridView2.Item(2, 0).Value = 1
                DataGridView2.Item(2, 1).Value = 1
            Catch ex As Exception

            End Try

            ' Saves girder 0 and copies its X-frames to every other girder, so all girders start
            ' with the same layout.
            Button6_Click(New Object, New EventArgs)

        End If
    End Sub

    ''' <summary>
    ''' Gives every X-frame array the girder count as first size and slots 0 to 100 per girder.
    ''' A file read back sizes them 0 to NxframesAll only, so they are grown keeping their values;
    ''' arrays sized for another girder count are made anew.
    ''' </summary>
    Private Sub SizeArrays()
        If Nxframes Is Nothing OrElse UBound(Nxframes) <> Ngirders - 1 Then
            ReDim Nxframes(Ngirders - 1)
        End If
        If Xframes Is Nothing OrElse UBound(Xframes, 1) <> Ngirders - 1 Then
            ReDim Xframes(Ngirders - 1, 100)
        ElseIf UBound(Xframes, 2) < 100 Then
            ReDim Preserve Xframes(Ngirders - 1, 100)
        End If
        If XframesType Is Nothing OrElse UBound(XframesType, 1) <> Ngirders - 1 Then
            ReDim XframesType(Ngirders - 1, 100)
        ElseIf UBound(XframesType, 2) < 100 Then
            ReDim Preserve XframesType(Ngirders - 1, 100)
        End If
        If ActivateXFGirder Is Nothing OrElse UBound(ActivateXFGirder, 1) <> Ngirders - 1 Then
            ReDim ActivateXFGirder(Ngirders - 1, 100)
        ElseIf UBound(ActivateXFGirder, 2) < 100 Then
            ReDim Preserve ActivateXFGirder(Ngirders - 1, 100)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the girder rows and one tab per girder, titled 1 to Ngirders. It does not clear the
    ''' stored X-frame data.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim k As Integer
        DataGridView1.RowCount = Ngirders
        For k = 1 To Ngirders
            DataGridView1.Item(0, k - 1).Value = k
        Next

        Dim myTabPage As New TabPage
        TabControl1.TabPages.Clear()
        For k = 1 To Ngirders
            myTabPage.Text = k
            TabControl1.TabPages.Add(k)
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i, j, k As Integer, N As Integer

        SizeArrays()

        Try
            hasError1 = 0
            For j = 0 To Ngirders - 1
                ' A count must be at least 0 and a whole number. A value that cannot be compared,
                ' such as text, throws and is counted as an error.
                If Not (DataGridView1.Item(1, j).Value >= 0 And Int(DataGridView1.Item(1, j).Value) = DataGridView1.Item(1, j).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive number of X-frames", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If hasError1 = 0 Then
            Try
                For j = 0 To Ngirders - 1
                    ' X-frames added to a girder start as type 1.
                    For i = Nxframes(j) To DataGridView1.Item(1, j).Value - 1
                        If XframesType(j, i) = 0 Then
                            XframesType(j, i) = 1
                        End If
                    Next
                    Nxframes(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception

            End Try
            k = TabControl1.SelectedIndex
            ' Rows are sized from the grid count for the selected girder and filled from the
            ' stored arrays, so added X-frames show location 0 and type 1.
            N = DataGridView1.Item(1, k).Value
            DataGridView2.Rows.Clear()
            For i = 1 To N
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, i - 1).Value = i
            Next
            Dim T As Integer
            Try
                While T < Nxframes(k)
                    DataGridView2.Item(1, T).Value = Xframes(k, T)
                    DataGridView2.Item(2, T).Value = XframesType(k, T)
                    T = T + 1
                End While
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        ' Each finished cell edit stores the current girder's X-frames right away.
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Hovering over the tabs stores the current girder before a tab switch can happen.
    ''' SelectedIndexChanged clears the X-frame grid without saving it first.
    ''' </summary>
    Private Sub TabControl1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim m, i, j As Integer

        ' The grid is rebuilt from Nxframes, Xframes and XframesType for the newly selected
        ' girder, so unsaved edits on the previous tab are lost here.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()
        m = TabControl1.SelectedIndex
        i = 0
        j = 0

        Try
            If Nxframes(m) > 0 Then
                While i < Nxframes(m)
                    DataGridView2.Rows.Add(1)
                    i = i + 1
                End While
                While j < Nxframes(m)
                    DataGridView2.Item(0, j).Value = j + 1
                    DataGridView2.Item(1, j).Value = Xframes(m, j)
                    DataGridView2.Item(2, j).Value = XframesType(m, j)
                    j = j + 1
                End While
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim j As Integer
        Try
            ' Copies girder 1's X-frame count to the other girders in the grid only. Nxframes
            ' changes on the next Button2 or Button3.
            For j = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the selected girder, then gives every other girder girder 1's count, locations and
    ''' types. Activation steps stay as they are.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i, j As Integer
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            Try
                For i = 1 To Ngirders - 1
                    Nxframes(i) = Nxframes(0)
                    DataGridView1.Item(1, i).Value = Nxframes(0)
                    For j = 0 To 99
                        Xframes(i, j) = Xframes(0, j)
                        XframesType(i, j) = XframesType(0, j)
                    Next
                Next
                NxframesAll = Nxframes(0) * Ngirders
            Catch ex As Exception

            End Try
            ' The grid of the selected tab is reloaded, since it may show another girder.
            TabControl1_SelectedIndexChanged(New Object, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Silent validate-and-store. It stores only the girder on the selected tab, and the areas.
    ''' Messages come from Button9.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i, j, k As Integer, N As Integer, t1 As Integer

        hasError2 = 0
        hasError3 = 0
        Try
            hasError1 = 0
            For j = 0 To Ngirders - 1
                If DataGridView1.Item(1, j).Value >= 0 And Int(DataGridView1.Item(1, j).Value) = DataGridView1.Item(1, j).Value Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 = 0 Then
            Try
                ' Locations must lie from 0 to the girder length, inclusive at both ends.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex) Then

                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            Try
                ' The type is 1 or 2.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2) Then
                        hasError3 = hasError3 + 1
                    End If
                Next
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try
        End If

        Try
            hasError4 = 0
            If Not (Convert.ToDouble(TextBox1.Text) > 0 And Convert.ToDouble(TextBox5.Text) > 0) Then
                hasError4 = hasError4 + 1
            End If
        Catch ex As Exception
            hasError4 = hasError4 + 1
        End Try

        If hasError4 = 0 Then
            ' The model file keeps one chord and one diagonal area, so the bottom chord and the
            ' "Sup" areas the solver input also lists take the same values.
            XTopChordA = Convert.ToDouble(TextBox1.Text)
            XBottomChordA = XTopChordA
            XTopChordASup = XTopChordA
            XBottomChordASup = XTopChordA
            XDiagonalChordA = Convert.ToDouble(TextBox5.Text)
            XDiagonalChordASup = XDiagonalChordA
        End If

        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then

            SizeArrays()

            Try
                For i = 0 To Ngirders - 1
                    Nxframes(i) = DataGridView1.Item(1, i).Value
                Next
            Catch ex As Exception

            End Try

            Try
                NxframesAll = 0
                For i = 0 To Ngirders - 1
                    NxframesAll = NxframesAll + Nxframes(i)
                Next
            Catch ex As Exception

            End Try

            Try
                k = TabControl1.SelectedIndex
                N = DataGridView1.Item(1, k).Value

                ' Clears all 100 slots first, so a shorter list leaves zeros instead of old
                ' X-frames. Activation steps are set by the activation form, so only the slots
                ' past the count are cleared.
                For i = 0 To 99
                    Try
                        Xframes(k, i) = 0
                        XframesType(k, i) = 0
                        If i >= N Then
                            ActivateXFGirder(k, i) = 0
                        End If
                    Catch ex As Exception

                    End Try

                Next

                For i = 0 To N - 1
                    Xframes(k, i) = DataGridView2.Item(1, i).Value
                    XframesType(k, i) = DataGridView2.Item(2, i).Value
                Next

                ' Counts every store. Load only tests whether it is above 0.
                SaveXframes = SaveXframes + 1

                Try
                    t1 = 0
                    ' HasXframes is 1 when at least one girder has a X-frame count above 0.
                    For i = 0 To Ngirders - 1
                        If Nxframes(i) > 0 Then
                            t1 = t1 + 1
                        End If
                    Next
                    If t1 > 0 Then
                        HasXframes = 1
                    ElseIf t1 = 0 Then
                        HasXframes = 0
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the flat lists the solver input is written from, girder by girder and then X-frame by
    ''' X-frame, so index h means the same X-frame in all four. For counts {2, 1} Xframes_GL is 0,
    ''' 0, 1 (zero-based girders). ActivateXF takes the stored steps, 0 until the activation form
    ''' sets them.
    ''' </summary>
    Private Sub BuildSolverLists()
        Dim i, j, h As Integer
        Try
            NxframesAll = 0
            For i = 0 To Ngirders - 1
                NxframesAll = NxframesAll + Nxframes(i)
            Next
            ReDim Xframes_Y(NxframesAll - 1)
            ReDim Xframes_GL(NxframesAll - 1)
            ReDim Xframes_Type(NxframesAll - 1)
            ReDim ActivateXF(NxframesAll - 1)
            h = 0
            For i = 0 To Ngirders - 1
                For j = 0 To Nxframes(i) - 1
                    Xframes_Y(h) = Xframes(i, j)
                    Xframes_GL(h) = i
                    Xframes_Type(h) = XframesType(i, j)
                    ActivateXF(h) = ActivateXFGirder(i, j)
                    h = h + 1
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The current girder is validated and stored. A wrong entry keeps the form open.
        Button9_Click(New Object, New EventArgs)
        If hasError1 + hasError2 + hasError3 + hasError4 > 0 Then
            Exit Sub
        End If
        Button3_Click(New Object, New EventArgs)
        BuildSolverLists()
        Me.Close()
        ' The flags are tested in this order, so the first enabled step wins. Segments is shown
        ' when none are set.
        If HasLateralT = 1 Then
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
        If hasError1 + hasError2 + hasError3 + hasError4 > 0 Then
            Exit Sub
        End If
        Button3_Click(New Object, New EventArgs)
        BuildSolverLists()
        Me.Close()
        ' The previous steps are tried in reverse order. Define is shown when none are set.
        If HasKframes = 1 Then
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
        Button2_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Hidden button used as the validation routine. It shows a message for each failed check:
    ''' counts, then locations and types of the selected girder, then areas.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim j As Integer

        hasError2 = 0
        hasError3 = 0
        Try
            hasError1 = 0
            For j = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, j).Value >= 0 And Int(DataGridView1.Item(1, j).Value) = DataGridView1.Item(1, j).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive number of X-frames", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If hasError1 = 0 Then

            Try
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            If hasError2 > 0 Then
                MessageBox.Show("The X-frames must be located somewhere between the ends of the girder", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            Try
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2) Then
                        hasError3 = hasError3 + 1
                    End If
                Next
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try

            If hasError3 > 0 Then
                MessageBox.Show("The X-frame type must be specified as '1' or '2'", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If

        Try
            hasError4 = 0
            If Not (Convert.ToDouble(TextBox1.Text) > 0 And Convert.ToDouble(TextBox5.Text) > 0) Then
                hasError4 = hasError4 + 1
            End If
        Catch ex As Exception
            hasError4 = hasError4 + 1
        End Try

        If hasError4 > 0 Then
            MessageBox.Show("The chord and diagonal areas of the X-frames must be strictly positive", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Dim showTabs As Integer
    ''' <summary>
    ''' Toggles the visibility of the uniform-spacing panel.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If showTabs = 0 Then
            Label2.Show()
            Label3.Show()
            Label4.Show()
            TextBox2.Show()
            TextBox3.Show()
            TextBox4.Show()
            Button10.Show()
            showTabs = 1
        ElseIf showTabs = 1 Then
            Label2.Hide()
            Label3.Hide()
            Label4.Hide()
            TextBox2.Hide()
            TextBox3.Hide()
            TextBox4.Hide()
            Button10.Hide()
            showTabs = 0
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim j As Integer
        ' Fills grid rows from index TextBox3 up to but not including TextBox4. Each location is
        ' the previous row's plus the spacing. For example, from 1 to 4 with spacing 10 and row 0
        ' at 5, rows 1 to 3 become 15, 25 and 35.
        j = Convert.ToInt32(TextBox3.Text)
        While j < Convert.ToInt32(TextBox4.Text)
            Try
                DataGridView2.Item(1, j).Value = DataGridView2.Item(1, j - 1).Value + Convert.ToDouble(TextBox2.Text)
                j = j + 1
            Catch ex As Exception
                ' Stops at the first row that fails, such as a missing row or a non-numeric value.
                Exit While
            End Try
        End While


    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim myString As String
        Dim arrRows() As String
        Dim row As Integer
        Dim col As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim arrCells() As String
        Try
            myString = Clipboard.GetText()

            ' Splitting on CR alone leaves the LF at the start of the next line. TrimStart below
            ' removes it.
            arrRows = myString.TrimEnd(ControlChars.Lf).Split(vbCr)
            row = DataGridView2.SelectedCells(0).RowIndex
            col = DataGridView2.SelectedCells(0).ColumnIndex

            For i = 0 To arrRows.Length - 1
                If arrRows(i) <> "" Then

                    arrCells = arrRows(i).Split(vbTab)
                    j = col
                    ' Pasting starting in column 0, the read-only X-frame number, is ignored.
                    If j > 0 Then
                        For k = 0 To arrCells.Length - 1
                            If j > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            ' Pasting stops at the last existing row. No rows are added, and extra
                            ' columns are dropped.
                            If row > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView2(j, row)
                                ' Setting Value in code does not raise CellEndEdit, so pasted
                                ' X-frames are stored only on a later Button3 call.
                                .Value = arrCells(k).TrimStart
                            End With
                            j = j + 1
                        Next
                        row = row + 1
                    End If
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
