''' <summary>
''' Edits the lateral trusses of every girder: how many each girder carries, each truss's start and
''' end location along the girder and its orientation (1 or 2), plus one cross-sectional area shared
''' by all of them. The upper grid has one row per girder holding its count, and the tab strip picks
''' a girder whose trusses appear in the lower grid. Button3 writes the counts to NlateralTrusses
''' and sizes LateralTrusses and LateralTrussesOrientation from their total. Button5 and the tab
''' change fill the lower grid from those arrays, and Button8 validates the selected girder's rows
''' and copies them back. The three hasError fields are shared: the navigation buttons run Button12
''' (checks with messages), then Button8 (silent checks and save), and leave only if all three flags
''' are zero.
''' </summary>
Public Class LateralTrusses
    ''' <summary>
    ''' hasError1 counts invalid girder counts in the upper grid, hasError2 counts invalid rows of
    ''' the selected girder in the lower grid, and hasError3 flags an area that is not a positive
    ''' number; each is reset at the start of its own check and read afterwards by Button9 and
    ''' Button4.
    ''' </summary>
    Private hasError1, hasError2, hasError3 As Integer

    ''' <summary>
    ''' A positive SaveLateralT means Button8 has saved at least once, so the grids and the area are
    ''' rebuilt from the shared arrays; zero means a first visit, so defaults are seeded by calling
    ''' the same handlers the user would press.
    ''' </summary>
    Private Sub Lateral_trusses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Check whether the information has been saved
        If (SaveLateralT > 0) Then

            'Insert the information from the variables into the form

            Try
                ' The whole restore sits in one Try, so an array shorter than Ngirders stops the
                ' restore silently at the failing step and leaves the rest of the form unfilled.
                DataGridView1.RowCount = Ngirders

                For i As Integer = 1 To Ngirders
                    ' Column 0 shows girder numbers from 1 while grid rows are 0-based, hence i -
                    ' 1.
                    Me.DataGridView1.Item(0, i - 1).Value = i
                Next

                For i As Integer = 0 To Ngirders - 1
                    Me.DataGridView1.Item(1, i).Value = NlateralTrusses(i)
                Next

                Dim myTab As New TabPage
                ' One tab page per girder is recreated with captions "1" to "N"; the tab index is
                ' then used directly as the girder index into the grid and the arrays.
                Me.TabControl1.TabPages.Clear()
                For i As Integer = 1 To Ngirders
                    myTab.Text = Convert.ToString(i)
                    Me.TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                ' The first tab is selected so that the lower grid filled next belongs to girder
                ' 0.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                Me.DataGridView2.Rows.Clear()
                ' Only girder 0's trusses are restored here; other girders are loaded by
                ' TabControl1_SelectedIndexChanged when their tab is chosen.
                For i As Integer = 0 To NlateralTrusses(0) - 1

                    Me.DataGridView2.Rows.Add(1)
                    Me.DataGridView2.Item(0, i).Value = i + 1

                Next

                For i As Integer = 0 To NlateralTrusses(0) - 1
                    ' The third index of LateralTrusses picks the start location (0) or the end
                    ' location (1), matching columns 1 and 2 that Button8 checks against the
                    ' girder length.
                    Me.DataGridView2.Item(1, i).Value = Variables.LateralTrusses(0, i, 0)
                    Me.DataGridView2.Item(2, i).Value = Variables.LateralTrusses(0, i, 1)
                Next

                For i As Integer = 0 To NlateralTrusses(0) - 1

                    Me.DataGridView2.Item(3, i).Value = LateralTrussesOrientation(0, i)
                Next

                Label2.Text = NlateralTrussesAll

                TextBox1.Text = Convert.ToString(LateralTrussA)

            Catch ex As Exception
            End Try
            'if the information has not been saved
        ElseIf (SaveLateralT = 0) Then

            'Create a set of buttons that will eventually correspond to each girder placement
            Try
                ' Button1 creates the girder rows and tabs that every later default step writes
                ' into.
                Button1_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try

            Try
                For i As Integer = 1 To Ngirders
                    ' Each girder starts with 4 lateral trusses.
                    DataGridView1.Item(1, i - 1).Value = 4
                Next
            Catch ex As Exception

            End Try

            Try
                ' Button3 validates these counts and sizes the arrays from their total, e.g. 3
                ' girders give a total of 12 and LateralTrusses(2, 12, 1).
                Button3_Click(New Object, New System.EventArgs)

            Catch ex As Exception
            End Try

            TextBox1.Text = "4.75"

            Try
                ' Button5 builds 4 numbered rows for the selected first girder and reads zeros
                ' from the freshly sized arrays, which the lines below then overwrite.
                Button5_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try

            Try


                ' The default layout puts two trusses, one of each orientation, over the first 12
                ' units at each end of girder 0; with Lengths(0) = 100 the last two span 88 to
                ' 100. These values stay only in the grid until Button8 stores them.
                DataGridView2.Item(1, 0).Value = 0.0F
                DataGridView2.Item(2, 0).Value = 12.0F
                DataGridView2.Item(3, 0).Value = 1

                DataGridView2.Item(1, 1).Value = 0.0F
                DataGridView2.Item(2, 1).Value = 12.0F
                DataGridView2.Item(3, 1).Value = 2

                DataGridView2.Item(1, 2).Value = Lengths(0) - 12
                DataGridView2.Item(2, 2).Value = Lengths(0)
                DataGridView2.Item(3, 2).Value = 1

                DataGridView2.Item(1, 3).Value = Lengths(0) - 12
                DataGridView2.Item(2, 3).Value = Lengths(0)
                DataGridView2.Item(3, 3).Value = 2
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Create a set of buttons that will eventually correspond to each girder placement
        DataGridView1.RowCount = Ngirders
        ' Rows are numbered from 1 in column 0; column 1 keeps whatever count is entered later.
        For i As Integer = 1 To Ngirders
            Me.DataGridView1.Item(0, i - 1).Value = i
        Next

        Dim myTab As New TabPage
        Me.TabControl1.TabPages.Clear()
        For i As Integer = 1 To Ngirders
            myTab.Text = Convert.ToString(i)
            Me.TabControl1.TabPages.Add(Convert.ToString(i))
        Next
        Try
            ' With Ngirders = 0 no tab exists, so the selection is wrapped in Try and skipped.
            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies girder 1's count to every other girder, then reruns Button3 so the arrays and the
    ''' total follow the new counts.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Uniform number of lateral trusses
        Try
            For k As Integer = 1 To Ngirders - 1

                Me.DataGridView1.Item(1, k).Value = Me.DataGridView1.Item(1, 0).Value

            Next
            Button3_Click(New Object, New System.EventArgs)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i, j, h As Integer

        'Check if the user has entered a value of lateral trusses to the girders
        'In positive integers
        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                ' A count passes when it is not negative and equals its integer part: 3 passes,
                ' 2.5 fails because Int(2.5) = 2, and -1 fails; zero passes. A blank or
                ' non-numeric cell throws, and the Catch counts that as an error.
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If (hasError1 > 0) Then
            MessageBox.Show("Please enter positive numbers of lateral trusses", _
                            "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1

                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        ' The arrays are touched only when every count passes; otherwise the previous counts and
        ' arrays stay as they were.
        If (hasError1 = 0) Then
            'Readjust digit array if needed
            ReDim NlateralTrusses(Ngirders - 1)
            For i = 0 To (Ngirders - 1)
                NlateralTrusses(i) = DataGridView1.Item(1, i).Value
            Next

            'Fill the total number of lateral trusses in label 2
            Try
                j = 0
                For h = 0 To (Ngirders - 1)
                    ' The total is the sum of all girders' counts, e.g. 4, 4 and 3 give 11, which
                    ' is shown in Label2 and stored in NlateralTrussesAll.
                    j = j + Convert.ToInt32(DataGridView1.Item(1, h).Value)
                Next
                Label2.Text = Convert.ToString(j)

                NlateralTrussesAll = j
            Catch ex As Exception

            End Try

            'Change size of lateral trusses array
            Try

                ' The second dimension uses the total across all girders as its upper bound, so
                ' any one girder can hold that many trusses. ReDim without Preserve resets every
                ' stored location to zero, so any count change discards the saved positions of
                ' every girder.
                ReDim Variables.LateralTrusses(Ngirders - 1, NlateralTrussesAll, 1)
            Catch ex As Exception

            End Try
            Try
                ' Orientations are cleared to zero for every girder in the same way as the
                ' locations.
                ReDim LateralTrussesOrientation(Ngirders - 1, NlateralTrussesAll)
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i, j, k, tempCount As Integer

        'Check if the user has entered a value of lateral trusses to the girders
        'In positive integers
        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If (hasError1 > 0) Then
            MessageBox.Show("Please enter positive numbers of lateral trusses", _
                            "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1

                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        'If the user input two errortraps then continue
        If (hasError1 = 0) Then

            'Create the respective number of rows
            Try

                ' The selected tab index serves as the girder index for both the upper grid and
                ' the arrays.
                j = TabControl1.SelectedIndex
                ' The count is read from the upper grid rather than NlateralTrusses, so it
                ' reflects the latest edit even if Button3 has not applied it.
                tempCount = (DataGridView1.Item(1, j).Value)

                DataGridView2.Rows.Clear()

                For i = 1 To tempCount

                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, i - 1).Value = i
                Next

                ' This inner Try keeps the numbered rows already created when reading the arrays
                ' fails, for example when the grid count is larger than the arrays; the remaining
                ' cells are left blank.
                Try

                    For k = 0 To tempCount - 1
                        DataGridView2.Item(1, k).Value = Variables.LateralTrusses(j, k, 0)
                        DataGridView2.Item(2, k).Value = Variables.LateralTrusses(j, k, 1)
                        DataGridView2.Item(3, k).Value = LateralTrussesOrientation(j, k)

                    Next

                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        ' Each finished edit in the truss grid runs Button8, which saves the selected girder's
        ' rows into the arrays without a message when every check passes.
        Button8_Click(New Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button12_Click(New Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        ' Hovering over the tabs validates with messages and then saves the current girder, so its
        ' edits are stored before another tab is picked.
        Button12_Click(New Object, New System.EventArgs)
        Button8_Click(New Object, New System.EventArgs)

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim SelectedGirder, i, k As Integer

        ' Any pending cell edit is abandoned before the rows are cleared and refilled for the new
        ' girder.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        SelectedGirder = TabControl1.SelectedIndex
        i = 0
        k = 0

        Try
            ' The row count comes from NlateralTrusses, the last counts applied by Button3, not
            ' from the upper grid. Rows and values are filled in separate Try blocks, so a failure
            ' while reading values still leaves the numbered rows.
            If NlateralTrusses(SelectedGirder) > 0 Then
                Do While (i < NlateralTrusses(SelectedGirder))
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, i).Value = i + 1
                    i = i + 1
                Loop
            End If
        Catch ex As Exception
        End Try

        Try
            If NlateralTrusses(SelectedGirder) > 0 Then
                Do While (k < NlateralTrusses(SelectedGirder))

                    Me.DataGridView2.Item(1, k).Value = Variables.LateralTrusses(SelectedGirder, k, 0)
                    Me.DataGridView2.Item(2, k).Value = Variables.LateralTrusses(SelectedGirder, k, 1)
                    Me.DataGridView2.Item(3, k).Value = LateralTrussesOrientation(SelectedGirder, k)

                    k = k + 1
                Loop
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim SelectedGirder As Integer

        SelectedGirder = TabControl1.SelectedIndex

        Try
            ' Copies the first row's orientation into the following rows of the selected girder's
            ' grid; the arrays change only when Button8 runs.
            For k As Integer = 1 To NlateralTrusses(SelectedGirder)

                Me.DataGridView2.Item(3, k).Value = Me.DataGridView2.Item(3, 0).Value

            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim i, j As Integer

        ' The current girder is checked and saved first, so girder 0's stored locations are up to
        ' date before they are copied.
        Button12_Click(New Object, New System.EventArgs)
        Button8_Click(New Object, New System.EventArgs)

        Try
            For i = 1 To Ngirders - 1
                ' Start and end locations of girder 0 are copied to every other girder for indices
                ' 0 through NlateralTrussesAll; orientations and counts are not copied.
                For j = 0 To NlateralTrussesAll
                    Variables.LateralTrusses(i, j, 0) = Variables.LateralTrusses(0, j, 0)
                    Variables.LateralTrusses(i, j, 1) = Variables.LateralTrusses(0, j, 1)
                Next

            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same checks as Button12 without messages and, when they all pass, stores the
    ''' selected girder's rows and the area. Each stage runs only if the one before it passed.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim i, k, m, n, tempCount As Integer

        'Check if the user has entered a value of lateral trusses to the girders
        'In positive integers
        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        'If the user input two errortraps then continue
        If (hasError1 = 0) Then

            'Check if the locations lateral trusses make sense locations:
            'Check start locations, they have to be within the beam
            Try
                hasError2 = 0

                For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                    ' A start location must lie between 0 and the girder length; with Lengths =
                    ' 100 the accepted range is 0 to 100.00001, so a value equal to the length
                    ' passes despite floating-point rounding.
                    If Not (DataGridView2.Item(1, i).Value >= 0 And _
                        DataGridView2.Item(1, i).Value <= Lengths(TabControl1.SelectedIndex) + 0.00001F) Then

                        hasError2 = hasError2 + 1
                    End If
                Next

            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            'Check end locations, they have to be within the beam
            If (hasError2 = 0) Then

                Try
                    hasError2 = 0

                    For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                        If Not (DataGridView2.Item(2, i).Value >= 0 And _
                            DataGridView2.Item(2, i).Value <= Lengths(TabControl1.SelectedIndex) + 0.00001F) Then

                            hasError2 = hasError2 + 1
                        End If
                    Next

                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

            End If

            'Check orientation
            If (hasError2 = 0) Then

                Try
                    hasError2 = 0

                    For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                        ' Orientation must be exactly 1 or 2; blanks or other numbers count as
                        ' errors.
                        If Not (DataGridView2.Item(3, i).Value = 1 Or _
                            DataGridView2.Item(3, i).Value = 2) Then

                            hasError2 = hasError2 + 1
                        End If
                    Next

                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

            End If

        End If

        ' The area is checked only when counts and rows pass; otherwise hasError3 keeps its value
        ' from the previous run.
        If (hasError1 = 0 And hasError2 = 0) Then
            Try

                hasError3 = 0
                'Add up error traps
                If (Convert.ToDouble(TextBox1.Text) > 0) Then

                Else
                    hasError3 = hasError3 + 1
                End If
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try

        End If

        If (hasError1 = 0 And hasError2 = 0 And hasError3 = 0) Then

            Try
                m = TabControl1.SelectedIndex
                tempCount = (DataGridView1.Item(1, m).Value)

                ' The first 100 slots of this girder are zeroed, each inside its own Try so writes
                ' past the array bound are skipped without ending the loop; rows removed from the
                ' grid leave no old values behind within those slots.
                For n = 0 To 99
                    Try
                        Variables.LateralTrusses(m, n, 0) = 0
                        Variables.LateralTrusses(m, n, 1) = 0
                    Catch ex As Exception
                    End Try

                Next

                For n = 0 To (tempCount - 1)

                    Variables.LateralTrusses(m, n, 0) = DataGridView2.Item(1, n).Value
                    Variables.LateralTrusses(m, n, 1) = DataGridView2.Item(2, n).Value

                Next

                ' A single area is stored for every girder's lateral trusses.
                LateralTrussA = Convert.ToDouble(TextBox1.Text)

                For n = 0 To (tempCount - 1)

                    LateralTrussesOrientation(m, n) = (DataGridView2.Item(3, n).Value)

                Next

                'Save was successful
                SaveLateralT = SaveLateralT + 1

                Try
                    'Consider whether there are lateral trusses at least for one girder
                    k = 0

                    ' HasLateralT becomes 1 when any girder has at least one truss, judged from
                    ' NlateralTrusses as last applied by Button3.
                    For i = 0 To (Ngirders - 1)
                        If NlateralTrusses(i) > 0 Then
                            k = k + 1
                        ElseIf NlateralTrusses(i) = 0 Then
                            k = k + 0
                        End If
                    Next

                    If k > 0 Then

                        HasLateralT = 1
                    ElseIf k = 0 Then

                        HasLateralT = 0

                    End If

                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' The form stays open when the checks fail. Entries that fail them are not stored.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'Prepare for saving
        Button12_Click(New Object, New System.EventArgs)
        Button8_Click(New Object, New System.EventArgs)
        ' Button8 leaves the flags as they are, so any nonzero flag keeps the form open.
        If hasError1 + hasError2 + hasError3 > 0 Then Exit Sub

        'Close the form
        Me.Close()

        ' The next form is the first enabled feature in this fixed order; Segments is shown when
        ' none is enabled.
        If (HasStruts = 1) Then
            Struts.Show()
        ElseIf (HasExtStiffeners = 1) Then
            ExternalStiffeners.Show()
        ElseIf (HasExtDiaphragms = 1) Then
            ExternalDiaphragms.Show()
        ElseIf (HasExtKframes = 1) Then
            ExternalKframes.Show()
        ElseIf (HasTempSupports = 1) Then
            TempSupports.Show()
        ElseIf (HasDappedEnds = 1) Then
            DappedEnds.Show()
        ElseIf (HasSprings = 1) Then
            Springs.Show()
        ElseIf (IsPlacementAnalysis = 1) Then
            Deck_Placement.Show()
        ElseIf (HasAdditionalSupports = 1) Then
            Additional_Supports.Show()
        ElseIf (HasAdditionalKeyPoints = 1) Then
            AdditionalKeyPoints.Show()
        Else
            Segments.Show()
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Prepare for saving
        Button12_Click(New Object, New System.EventArgs)
        Button8_Click(New Object, New System.EventArgs)
        If hasError1 + hasError2 + hasError3 > 0 Then Exit Sub

        'Close the form
        Me.Close()

        ' Going back shows the first enabled earlier feature in this order, or Define when none is
        ' enabled.
        If (HasXframes = 1) Then
            Xframes2.Show()
        ElseIf (HasKframes = 1) Then
            Kframes.Show()
        ElseIf (HasDiaphragms = 1) Then
            Diaphragms.Show()
        ElseIf (HasStiffeners = 1) Then
            Stiffeners.Show()
        ElseIf (HasSplices = 1) Then
            Splices.Show()
        ElseIf (HasSupports = 1) Then
            Supports.Show()
        Else
            Define.Show()
        End If

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim message As String
        message = "For a bottom lateral truss (whose ends are connected to the adjacent girders bottom flanges), select '1'; for a top lateral truss (whose ends are attached to the adjacent girders top flanges), select '2'."

        MessageBox.Show(message, "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        ' After a count edit, the counts are applied and the arrays resized, then the lower grid
        ' is rebuilt for the selected girder.
        Button3_Click(New Object, New System.EventArgs)
        Button5_Click(New Object, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Performs the checks that Button8 does and shows a message for the first stage that fails,
    ''' but stores nothing.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim i As Integer

        'Check if the user has entered a value of lateral trusses to the girders
        'In positive integers
        Try
            hasError1 = 0
            For i = 0 To (Ngirders - 1)
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next

        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If (hasError1 > 0) Then
            MessageBox.Show("Please enter positive numbers of lateral trusses", _
                            "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


        If (hasError1 = 0) Then

            'Check if the locations lateral trusses make sense locations:
            'Check start locations, they have to be within the beam
            Try
                hasError2 = 0

                ' The number of rows checked comes from the upper grid's count for the selected
                ' girder, so rows missing from the lower grid throw and are counted as errors.
                For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                    If Not (DataGridView2.Item(1, i).Value >= 0 And _
                        DataGridView2.Item(1, i).Value <= Lengths(TabControl1.SelectedIndex) + 0.00001F) Then

                        hasError2 = hasError2 + 1
                    End If
                Next

            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            If (hasError2 > 0) Then
                MessageBox.Show("The lateral trusses must be located somewhere between the ends of the girder", _
                                "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            'Check end locations, they have to be within the beam
            If (hasError2 = 0) Then

                Try
                    hasError2 = 0

                    For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                        If Not (DataGridView2.Item(2, i).Value >= 0 And _
                            DataGridView2.Item(2, i).Value <= Lengths(TabControl1.SelectedIndex) + 0.00001F) Then

                            hasError2 = hasError2 + 1
                        End If
                    Next

                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

                If (hasError2 > 0) Then
                    MessageBox.Show("The lateral trusses must be located somewhere between the ends of the girder", _
                                    "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If


            'Check orientation
            If (hasError2 = 0) Then

                Try

                    hasError2 = 0

                    For i = 0 To (DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1)
                        If Not (DataGridView2.Item(3, i).Value = 1 Or _
                            DataGridView2.Item(3, i).Value = 2) Then

                            hasError2 = hasError2 + 1
                        End If
                    Next

                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

                If (hasError2 > 0) Then

                    MessageBox.Show("The lateral trusses must be specified either as going from the left to the right direction ('1') or from the right to the left direction ('2')", _
                                    "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        End If

        If (hasError1 = 0 And hasError2 = 0) Then
            Try

                hasError3 = 0
                'Add up error traps
                If (Convert.ToDouble(TextBox1.Text) > 0) Then

                Else
                    hasError3 = hasError3 + 1
                End If
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try

            If (hasError3 > 0) Then
                MessageBox.Show("The cross-sectional area for the lateral trusses must be strictly positive", _
                                "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End If

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Reveals the inputs used by Button14: the spacing, the first row and the stop row.
        Label4.Show()
        Label5.Show()
        Label6.Show()
        TextBox2.Show()
        TextBox3.Show()
        TextBox4.Show()
        Button14.Show()

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim i As Integer
        'Zip in between rows

        i = Convert.ToInt32(TextBox3.Text) + 1
        Do While (i < Convert.ToInt32(TextBox4.Text))
            Try
                DataGridView2.Item(1, i).Value = DataGridView2.Item(1, i - 2).Value + Convert.ToDouble(TextBox2.Text)
                DataGridView2.Item(2, i).Value = DataGridView2.Item(2, i - 2).Value + Convert.ToDouble(TextBox2.Text)
                DataGridView2.Item(3, i).Value = 1
            Catch ex As Exception
            End Try
            i = i + 2
        Loop


        ' The second pass fills the other alternate rows with orientation 2; in the same example
        ' these are rows 3 and 5, each built from rows 1 and 3. A failing row is skipped by its
        ' Try and the loop continues.
        i = Convert.ToInt32(TextBox3.Text) + 2
        Do While (i < Convert.ToInt32(TextBox4.Text))
            Try
                DataGridView2.Item(1, i).Value = DataGridView2.Item(1, i - 2).Value + Convert.ToDouble(TextBox2.Text)
                DataGridView2.Item(2, i).Value = DataGridView2.Item(2, i - 2).Value + Convert.ToDouble(TextBox2.Text)
                DataGridView2.Item(3, i).Value = 2
            Catch ex As Exception
            End Try
            i = i + 2
        Loop

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Reveals the inputs used by Button15: the spacing, the first row and the stop row.
        Label9.Show()
        Label8.Show()
        Label7.Show()
        TextBox7.Show()
        TextBox6.Show()
        TextBox5.Show()
        Button15.Show()

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim i As Integer

        'Zip in between rows

        i = Convert.ToInt32(TextBox6.Text)
        Do While (i < Convert.ToInt32(TextBox5.Text))
            Try
                DataGridView2.Item(1, i).Value = DataGridView2.Item(1, i - 1).Value + Convert.ToDouble(TextBox7.Text)
                DataGridView2.Item(2, i).Value = DataGridView2.Item(2, i - 1).Value + Convert.ToDouble(TextBox7.Text)
                DataGridView2.Item(3, i).Value = DataGridView2.Item(3, i - 1).Value
            Catch ex As Exception
            End Try
            i = i + 1
        Loop

    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V in the truss grid pastes clipboard text as a block of cells.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim s As String
        Dim parts As String()
        Dim aryT As String()

        Dim r As Integer
        Dim c As Integer
        Dim a As Integer
        Dim originCol As Integer
        Dim originRow As Integer
        Try
            s = Clipboard.GetText()
            ' Spreadsheet text has rows ending in CR LF; the trailing LF is trimmed and rows are
            ' split on CR, so each later row starts with an LF that TrimStart removes.
            ' "0\t12\t1\r\n50\t62\t2\r\n" becomes two rows of three cells plus an empty piece,
            ' which is skipped.
            parts = s.TrimEnd(ControlChars.Lf).Split(vbCr)
            ' The paste is anchored at the first entry of SelectedCells.
            originRow = DataGridView2.SelectedCells.Item(0).RowIndex
            originCol = DataGridView2.SelectedCells.Item(0).ColumnIndex

            For r = 0 To parts.Length - 1
                If (parts(r) <> "") Then
                    aryT = parts(r).Split(vbTab)
                    c = originCol
                    ' Nothing is pasted when the anchor is column 0, which holds the row numbers.
                    If c > 0 Then
                        For a = 0 To aryT.Length - 1
                            ' Cells beyond the last column are dropped, and reaching a row past
                            ' the end of the grid ends the paste, since no rows are added. Values
                            ' are stored as text and are checked later by Button8.
                            If c > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            If originRow > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView2.Item(c, originRow)
                                .Value = aryT(a).TrimStart
                            End With
                            c = c + 1
                        Next
                        originRow = originRow + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
