''' <summary>
''' Lets the user set, for each girder, the erection step at which each cross-frame becomes active,
''' showing one girder per tab in a grid of frame number, position and step. The steps are kept in
''' the shared ActivateXFGirder table, indexed by girder and frame. Button5_Click fills that table
''' with default steps from each analysis step's member spans. Button1_Click validates the visible
''' girder's grid and writes it back, while Button4_Click runs the same check but only warns. A tab
''' change rebuilds the grid from the table, so edits reach the table only through Button1_Click,
''' which cell edits, tab hovering and both navigation buttons call.
''' </summary>
Public Class ActivateXframes
    Dim hasError1 As Integer

    Private Sub ActivateXframes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' An existing model, or a form already saved at least once, keeps its stored steps. Every
        ' successful save in Button1_Click raises SaveActivateXframes.
        If NewOrExisting = 2 Or SaveActivateXframes > 0 Then 'not new or already saved

            Try

                ' When ResetActivationXF is 1, the computed defaults replace the stored steps
                ' before the grid is built.
                If ResetActivationXF = 1 Then
                    Button5_Click(New Object, New System.EventArgs)
                End If

                Dim ng As Integer
                Dim sp As New TabPage
                ' After the pages are cleared, each page index matches the girder index used by
                ' Nxframes, Xframes and ActivateXFGirder, while the page text is the 1-based
                ' girder number.
                TabControl1.TabPages.Clear()

                For ng = 1 To Ngirders
                    sp.Text = Convert.ToString(ng)
                    TabControl1.TabPages.Add(Convert.ToString(ng))
                Next ng

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Adding the first tab already filled the grid through SelectedIndexChanged.
                DataGridView1.Rows.Clear()

                Dim nx As Integer

                ' Column 0 gets the 1-based frame number, column 1 the frame's position and column
                ' 2 its stored step, all for girder 0.
                For nx = 0 To Nxframes(0) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, nx).Value = nx + 1
                Next nx

                For nx = 0 To Nxframes(0) - 1
                    DataGridView1(1, nx).Value = Xframes(0, nx)
                Next nx


                For nx = 0 To Nxframes(0) - 1

                    DataGridView1(2, nx).Value = ActivateXFGirder(0, nx)

                Next nx

            Catch ex As Exception
            End Try

        ElseIf NewOrExisting = 1 And SaveActivateXframes = 0 Then 'New built

            ' A new model sizes the flat array to the overall frame count. Button5_Click runs in
            ' its own Try, so a failure there still lets the tabs be built.
            ReDim ActivateXF(0 To NxframesAll - 1)

            Try
                Button5_Click(New Object, New System.EventArgs)
            Catch ex As Exception
            End Try

            Try

                Dim ng As Integer
                Dim sp As New TabPage
                TabControl1.TabPages.Clear()

                For ng = 1 To Ngirders
                    sp.Text = Convert.ToString(ng)
                    TabControl1.TabPages.Add(Convert.ToString(ng))
                Next ng

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Adding the first tab already filled the grid through SelectedIndexChanged.
                DataGridView1.Rows.Clear()

                Dim nx As Integer

                For nx = 0 To Nxframes(0) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, nx).Value = nx + 1
                Next nx


                For nx = 0 To Nxframes(0) - 1

                    DataGridView1(1, nx).Value = Xframes(0, nx)

                Next nx

                For nx = 0 To Nxframes(0) - 1
                    DataGridView1(2, nx).Value = ActivateXFGirder(0, nx)
                Next nx


            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' The pending cell edit is dropped and the grid is refilled from ActivateXFGirder for the
        ' selected girder, so values that Button1_Click has not yet stored are lost.
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim i_tabs As Integer
        i_tabs = TabControl1.SelectedIndex
        Dim nx As Integer = 0
        Dim nxa As Integer = 0


        'Kframes
        Try
            ' A girder with no frames leaves the grid empty, and an index beyond the arrays'
            ' bounds is absorbed by the Catch.
            If Nxframes(i_tabs) > 0 Then
                For nx = 0 To Nxframes(i_tabs) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, nx).Value = nx + 1
                Next nx
            End If
        Catch ex As Exception
        End Try

        'Kframes Values
        Try
            If Nxframes(i_tabs) > 0 Then

                For nx = 0 To Nxframes(i_tabs) - 1
                    DataGridView1(1, nx).Value = Xframes(i_tabs, nx)
                    DataGridView1(2, nx).Value = ActivateXFGirder(i_tabs, nx)
                Next nx
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        'Uniform loading
        Dim i As Integer
        i = 1
        Dim i_tabs As Integer
        i_tabs = TabControl1.SelectedIndex

        Try
            ' The loop starts at 1 and copies row 0's step to every other row of the current
            ' girder only. Button1_Click below stores them before a tab change reloads the grid.
            For i = 1 To Nxframes(i_tabs) - 1
                ' With one frame or none, the loop does not run. An empty or invalid row 0 is
                ' copied as it is and then rejected by the check in Button1_Click.
                DataGridView1(2, i).Value = DataGridView1(2, 0).Value

            Next i
        Catch ex As Exception
        End Try
        Button1_Click(New Object, New System.EventArgs)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim ng As Integer

        Try

            ' Each row must hold a whole number from 0 to Nanalyses. With Nanalyses = 5, a step of
            ' 3 passes, 2.5 fails because Int gives 2, and 6 fails the upper bound. Any exception
            ' during the check counts as one more error.
            hasError1 = 0

            For ng = 0 To Nxframes(TabControl1.SelectedIndex) - 1
                If (DataGridView1(2, ng).Value >= 0 And DataGridView1(2, ng).Value <= Nanalyses And Int(DataGridView1(2, ng).Value) = DataGridView1(2, ng).Value) Then

                Else
                    hasError1 = hasError1 + 1

                End If
            Next ng
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        ' Nothing is stored unless every row passed, so one bad cell leaves the girder's stored
        ' steps as they were.
        If hasError1 = 0 Then

            Try

                Dim i_tabs As Integer
                i_tabs = TabControl1.SelectedIndex
                Dim kf As Integer = Nxframes(i_tabs)
                Dim i As Integer

                ' Indexes 0 to 99 of the girder's row are zeroed first, each in its own Try so
                ' that an index past the array's bound is skipped. After the copy below, frames
                ' beyond the grid's rows hold step 0.
                For i = 0 To 99
                    Try
                        ActivateXFGirder(i_tabs, i) = 0.0
                    Catch ex As Exception
                    End Try

                Next i

                For i = 0 To kf - 1
                    ActivateXFGirder(i_tabs, i) = DataGridView1(2, i).Value
                Next i

                ' The Load handler treats any value above 0 as already saved.
                SaveActivateXframes = SaveActivateXframes + 1
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        'Default loading

        Try

            Dim nn, found, countminnal, i, j, ng, nxf As Integer

            For ng = 0 To Ngirders - 1
                For nxf = 0 To Nxframes(ng) - 1
                    'initialize
                    found = -1
                    ' Only a j at which the frame lies in a member span passes the test below, and
                    ' nn keeps the smallest such j. With Nanalyses of 0 the loops do not run and
                    ' every frame gets step 0.
                    nn = Nanalyses - 1
                    countminnal = 0
                    For j = 0 To Nanalyses - 1
                        ' The index i runs from 0 through NdroppedInMembers inclusive, and a span
                        ' whose start equals its end never matches.
                        For i = 0 To NdroppedInMembers
                            If Xframes(ng, nxf) >= Starts(j, ng, i) And Xframes(ng, nxf) <= Ends(j, ng, i) And Starts(j, ng, i) <> Ends(j, ng, i) Then
                                found = j
                            End If

                            If found = j And j <= nn Then
                                nn = j
                                countminnal = countminnal + 1
                            End If
                        Next i
                    Next j

                    ' Stored steps are 1-based. With Nanalyses = 3, take a frame at 10 that is in
                    ' no span at index 0 but in a span from 0 to 20 at index 1: it ends with nn =
                    ' 1 and stores step 2. A frame that is in no span at any index stores 0.
                    If countminnal > 0 Then
                        ActivateXFGirder(ng, nxf) = nn + 1
                    Else
                        ActivateXFGirder(ng, nxf) = 0
                    End If

                Next nxf
            Next ng

        Catch ex As Exception
        End Try


        ' Defaults were computed for all girders, but only the selected girder's grid is rebuilt
        ' here, the same way the tab change handler does it.
        DataGridView1.Rows.Clear()

        Dim i_tabs As Integer
        i_tabs = TabControl1.SelectedIndex
        Dim nx As Integer = 0
        Dim nxa As Integer = 0


        'Kframes
        Try
            If Nxframes(i_tabs) > 0 Then
                For nx = 0 To Nxframes(i_tabs) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, nx).Value = nx + 1
                Next nx
            End If
        Catch ex As Exception
        End Try

        'Kframes Values
        Try
            If Nxframes(i_tabs) > 0 Then

                For nx = 0 To Nxframes(i_tabs) - 1
                    DataGridView1(1, nx).Value = Xframes(i_tabs, nx)
                    DataGridView1(2, nx).Value = ActivateXFGirder(i_tabs, nx)
                Next nx
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Next 
        Button4_Click(New Object, New System.EventArgs)
        ' Neither call stops the steps below. An invalid grid leaves that girder's stored steps
        ' unchanged while the form still moves on.
        Button1_Click(New Object, New System.EventArgs)

        Try
            Dim i, ng, nx As Integer
            ' The flat array is filled girder by girder. With Nxframes of 2 and 3, girder 0 fills
            ' indexes 0 and 1 and girder 1 fills 2 to 4. If NxframesAll is smaller than the total,
            ' the assignment past the end throws and the rest stays unset.
            ReDim ActivateXF(0 To NxframesAll - 1)
            i = 0

            For ng = 0 To Ngirders - 1
                For nx = 0 To Nxframes(ng) - 1
                    ActivateXF(i) = ActivateXFGirder(ng, nx)
                    i = i + 1
                Next nx
            Next ng

        Catch ex As Exception
        End Try

        Me.Close()

        ' The next form is the first in this order whose flag is 1, and Run is shown when no flag
        ' is set.
        If HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf HasSprings = 1 Then
            ActivateSprings.Show()
        ElseIf HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf HasThermalLoads = 1 Then
            ThermalLoads.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        ElseIf IsLargeDisplacementAnalysis = 1 Then
            Large_Displacement.Show()
        Else
            Run.Show()
        End If


    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'Back
        Button4_Click(New Object, New System.EventArgs)
        ' As with Next, the visible girder is checked and, if valid, stored before the form
        ' closes.
        Button1_Click(New Object, New System.EventArgs)

        Me.Close()

        ' Erection analyses return to K-frame activation, temporary support activation or the
        ' erection sequence, in that order of preference. Other analyses return to Elevation for
        ' tapered or dapped girders and otherwise to Assignation.
        If IsErectionAnalysis = 1 And HasKframes = 1 Then
            ActivateKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasTempSupports = 1 Then
            Activation.Show()
        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        ElseIf IsTapered = 1 Or HasDappedEnds = 1 Then
            Elevation.Show()
        Else
            Assignation.Show()
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Active X-frames activation error check

        Try
            hasError1 = 0

            ' This is the same test as in Button1_Click, but it only counts failures and warns;
            ' nothing is stored.
            For ng = 0 To Nxframes(TabControl1.SelectedIndex) - 1
                If Not (DataGridView1(2, ng).Value >= 0 And DataGridView1(2, ng).Value <= Nanalyses And Int(DataGridView1(2, ng).Value) = DataGridView1(2, ng).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next ng


        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter a step number between 0 and N, where N is the overall number of steps along the erection sequence", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Each finished cell edit stores the visible girder's steps if all of its rows are valid.
        Button1_Click(New Object, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' A click on the tabs only runs the check and warns about the grid currently shown.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        'Active X-frames activation error check
        Button4_Click(New Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        'Active X-frames activation error check
        Button4_Click(New Object, New System.EventArgs)
        ' Resting the pointer on the tabs stores the visible girder's steps, when valid, before a
        ' click can switch the grid to another girder.
        Button1_Click(New Object, New System.EventArgs)
    End Sub
End Class
