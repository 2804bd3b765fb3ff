' Lets the user build load combinations. The grid has one row per load: self-weight first, then
' point, wind, uniform and thermal loads. There is one tab per column of the shared Coefficients
' and ActivateLoad arrays, and each tab holds a coefficient and a 0/1 flag for every load. On load
' the form flattens the per-girder point and uniform load tables into one-dimensional arrays,
' sizes or resizes the two combination arrays, fills the grid from tab 1 and creates the tabs.
' Switching tabs reloads columns 6 and 7 from the array column of the selected tab, while
' Button3_Click checks the grid and writes it back into that column. Cell edits, hovering over the
' tabs and the navigation buttons all run through it, and most steps sit inside Try blocks whose
' empty Catch lets a failure pass without notice.
Imports System
Imports System.threading
Imports System.Math
Imports OpenTK.Graphics.OpenGL

Public Class Combinations

    ''' <summary>
    ''' Number of invalid grid rows found by the last check, reset to 0 at the start of each check;
    ''' Button3_Click and Button9_Click both write it, and Button3_Click saves only when it stays 0.
    ''' </summary>
    Dim hasError As Integer
    ''' <summary>
    ''' Number of times Button2 has been clicked; its parity picks whether the next click sets every
    ''' flag to 1 (even) or to 0 (odd).
    ''' </summary>
    Dim count As Integer = 0
    ''' <summary>
    ''' Runs when the form opens, in a fixed order. It totals and flattens the loads, then builds or
    ''' keeps the combination arrays, then fills the grid and tabs. The grid code reads the
    ''' flattened arrays, so they must be filled first.
    ''' </summary>
    Private Sub Combinations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' NpointloadsAll is rebuilt from the per-girder counts each time the form opens. Later
        ' blocks use it to size arrays and to count grid rows.
        Try
            NpointloadsAll = 0
            For i As Integer = 0 To Ngirders - 1
                NpointloadsAll = NpointloadsAll + NpointLoads(i)
            Next
        Catch ex As Exception

        End Try

        ' Each flattening block below walks girders in order and their loads in order, using k as
        ' a running index into the flat array. With NpointLoads = {2, 0, 1}, for example, k takes
        ' 0, 1, 2 and PointLoads_GL becomes {1, 1, 3}. Every flat array therefore shares the same
        ' order, so index k names the same load in all of them.
        Try
            'global vectors to store the point load parameters in a simple way so I can easily work with them in OpenGL drawings (I Hope)
            'active point loads
            ReDim PointLoads_GL(NpointloadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NpointLoads(i) > 0 Then
                    While j < NpointLoads(i)
                        ' Stores the girder number as 1-based (i + 1), not the 0-based loop index.
                        PointLoads_GL(k) = i + 1
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Same walk as above, taking element 0 of each point load's parameter triple from
        ' Variables.PointLoads.
        Try
            'active point loads
            ReDim PointLoads_Y(NpointloadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NpointLoads(i) > 0 Then
                    While j < NpointLoads(i)
                        PointLoads_Y(k) = Variables.PointLoads(i, j, 0)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Same walk again, taking element 1 of each point load's parameters.
        Try
            'active point loads
            ReDim PointLoads_XS(NpointloadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NpointLoads(i) > 0 Then
                    While j < NpointLoads(i)
                        PointLoads_XS(k) = Variables.PointLoads(i, j, 1)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Same walk, taking element 2 of each point load's parameters.
        Try
            'active point loads
            ReDim PointLoads_MAG(NpointloadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NpointLoads(i) > 0 Then
                    While j < NpointLoads(i)
                        PointLoads_MAG(k) = Variables.PointLoads(i, j, 2)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Same walk, taking element 3 of each point load's parameters.
        Try
            'active point loads
            ReDim PointLoads_DIR(NpointloadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NpointLoads(i) > 0 Then
                    While j < NpointLoads(i)
                        PointLoads_DIR(k) = Variables.PointLoads(i, j, 3)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Uniform loads are flattened the same way, but the size comes from the global
        ' NuniformLoadsAll. That total is not recomputed here, so it must already match the sum of
        ' NuniformLoads when the form opens.
        Try
            ReDim UniformLoads_GL(NuniformLoadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NuniformLoads(i) > 0 Then
                    While j < NuniformLoads(i)
                        UniformLoads_GL(k) = i + 1
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Fills a second array with the same 1-based girder numbers as UniformLoads_GL.
        Try
            ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NuniformLoads(i) > 0 Then
                    While j < NuniformLoads(i)
                        UniformLoads_GL_G(k) = i + 1
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Copies UniformLoads_XS(girder, load) into flat order.
        Try
            ReDim UniformLoads_XS_G(NuniformLoadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NuniformLoads(i) > 0 Then
                    While j < NuniformLoads(i)
                        UniformLoads_XS_G(k) = UniformLoads_XS(i, j)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Keeps two values per uniform load, elements 0 and 1 of Variables.UniformLoads, in a
        ' two-column array. The grid later shows them as a bracketed pair.
        Try

            ReDim UniformLoads_Y(NuniformLoadsAll - 1, 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NuniformLoads(i) > 0 Then
                    While j < NuniformLoads(i)
                        UniformLoads_Y(k, 0) = Variables.UniformLoads(i, j, 0)
                        UniformLoads_Y(k, 1) = Variables.UniformLoads(i, j, 1)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' Copies UniformLoads_Mag(girder, load) into flat order.
        Try
            ReDim UniformLoads_Mag_G(NuniformLoadsAll - 1)
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            For i = 0 To Ngirders - 1
                j = 0
                If NuniformLoads(i) > 0 Then
                    While j < NuniformLoads(i)
                        UniformLoads_Mag_G(k) = UniformLoads_Mag(i, j)
                        k = k + 1
                        j = j + 1
                    End While
                End If
            Next
        Catch ex As Exception

        End Try

        ' A positive SaveCombinations means Button3_Click has saved at least once, so existing
        ' coefficients and flags are kept. Zero starts fresh, and a negative value skips the grid
        ' and tab setup entirely.
        If SaveCombinations > 0 Then

            Try
                ' Row bound is the total load count, so rows run 0..total: row 0 is self-weight
                ' and each load follows. Column bound is Nanalyses + Npours - 1, one column per
                ' tab. For example, 2 point, 1 wind, 0 uniform and 1 thermal load with 3 tabs
                ' gives bounds (4, 2).
                If ActivateLoad Is Nothing Then
                    ReDim ActivateLoad(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                Else
                    ' ReDim without Preserve clears an array, and ReDim Preserve can only resize
                    ' the last dimension. So the old values are parked in h, the array is
                    ' recreated at the new size, and the values are copied back.
                    Dim h(,) As Integer
                    ReDim h(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                    For k As Integer = 0 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads ' there are Npoints load  each one has one point
                        For j As Integer = 0 To Nanalyses + Npours - 1
                            ' Cells outside the old array's bounds throw, and this empty Catch
                            ' leaves them at 0. With old bounds (3, 1) and new bounds (5, 2),
                            ' cells (0..3, 0..1) are kept and the rest start at 0.
                            Try
                                h(k, j) = ActivateLoad(k, j)
                            Catch ex As Exception
                            End Try

                        Next
                    Next

                    ReDim ActivateLoad(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                    For k As Integer = 0 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads ' there are Npoints load  each one has one point
                        For j As Integer = 0 To Nanalyses + Npours - 1
                            Try
                                ActivateLoad(k, j) = h(k, j)
                            Catch ex As Exception
                            End Try

                        Next
                    Next
                End If


                ' Same resize-and-keep step for the coefficient array, using a Double scratch
                ' array.
                If Coefficients Is Nothing Then
                    ReDim Coefficients(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                Else
                    Dim h(,) As Double
                    ReDim h(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                    For k As Integer = 0 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads ' there are Npoints load  each one has one point
                        For j As Integer = 0 To Nanalyses + Npours - 1
                            Try
                                h(k, j) = Coefficients(k, j)
                            Catch ex As Exception
                            End Try

                        Next
                    Next

                    ReDim Coefficients(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                    For k As Integer = 0 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads ' there are Npoints load  each one has one point
                        For j As Integer = 0 To Nanalyses + Npours - 1
                            Try
                                Coefficients(k, j) = h(k, j)
                            Catch ex As Exception

                            End Try

                        Next
                    Next
                End If

                ' Grid rows equal array rows: one self-weight row plus one per load. The grid uses
                ' columns 0 to 7, with the row label in column 0, the coefficient in column 6 and
                ' the 0/1 flag in column 7.
                DataGridView1.RowCount = 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                DataGridView1.Item(0, 0).Value = "Self-weight"
                DataGridView1.Item(1, 0).Value = "All"
                DataGridView1.Item(2, 0).Value = "-"
                DataGridView1.Item(3, 0).Value = "-"
                DataGridView1.Item(4, 0).Value = "-"
                DataGridView1.Item(5, 0).Value = "-"
                ' The grid opens on tab 1, so column 0 of the saved arrays is shown.
                DataGridView1.Item(6, 0).Value = Coefficients(0, 0)
                DataGridView1.Item(7, 0).Value = ActivateLoad(0, 0)

                ' Rows are filled in four consecutive bands, with i carrying on from one loop to
                ' the next. Point loads take rows 1..P, wind loads P+1..P+W, uniform loads the
                ' next U rows, and thermal loads the last T rows.
                If NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads > 0 Then
                    Dim i As Integer = 1
                    While i <= NpointloadsAll
                        DataGridView1.Item(0, i).Value = "Point load " & Convert.ToString(i)
                        ' Row i shows flat point load i - 1, because row 0 is taken by
                        ' self-weight.
                        DataGridView1.Item(1, i).Value = PointLoads_GL(i - 1)
                        DataGridView1.Item(2, i).Value = PointLoads_Y(i - 1)
                        DataGridView1.Item(3, i).Value = PointLoads_XS(i - 1)
                        DataGridView1.Item(4, i).Value = PointLoads_MAG(i - 1)
                        DataGridView1.Item(5, i).Value = PointLoads_DIR(i - 1)
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                    ' Subtracting NpointloadsAll + 1 gives the wind index. With P = 2, row 3 reads
                    ' WindGirder(0), WindPressure(0) and WindDirection(0).
                    While i <= NpointloadsAll + NWindLoads
                        DataGridView1.Item(0, i).Value = "Wind load " & Convert.ToString(i - NpointloadsAll)
                        DataGridView1.Item(1, i).Value = WindGirder(i - NpointloadsAll - 1)
                        DataGridView1.Item(2, i).Value = "-"
                        DataGridView1.Item(3, i).Value = "-"
                        DataGridView1.Item(4, i).Value = WindPressure(i - NpointloadsAll - 1)
                        DataGridView1.Item(5, i).Value = WindDirection(i - NpointloadsAll - 1)
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                    ' The uniform index is i - P - W - 1. Column 3 always shows "Top flange" and
                    ' column 5 always shows 3 for these rows.
                    While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll
                        DataGridView1.Item(0, i).Value = "Uniform load " & Convert.ToString(i - NpointloadsAll - NWindLoads)
                        DataGridView1.Item(1, i).Value = UniformLoads_GL(i - NpointloadsAll - NWindLoads - 1)
                        DataGridView1.Item(2, i).Value = "[" & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 0)) & ", " & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 1)) & "]"
                        DataGridView1.Item(3, i).Value = "Top flange"
                        DataGridView1.Item(4, i).Value = UniformLoads_Mag_G(i - NpointloadsAll - NWindLoads - 1)
                        DataGridView1.Item(5, i).Value = 3
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While

                    ' Thermal rows show only their DeltaT value in column 4 and "All" in the
                    ' descriptive columns.
                    While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                        DataGridView1.Item(0, i).Value = "Thermal load " & Convert.ToString(i - NpointloadsAll - NWindLoads - NuniformLoadsAll)
                        DataGridView1.Item(1, i).Value = "All"
                        DataGridView1.Item(2, i).Value = "All"
                        DataGridView1.Item(3, i).Value = "All"
                        DataGridView1.Item(4, i).Value = DeltaT(i - NpointloadsAll - NWindLoads - NuniformLoadsAll - 1)
                        DataGridView1.Item(5, i).Value = "All"
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                End If

                ' Adds pages titled "2" up to Nanalyses + Npours after the form's existing first
                ' page, then titles that first page "1". This gives one tab per column of the
                ' combination arrays, and tab index k maps to array column k.
                Dim h3 As New TabPage
                For i As Integer = 2 To Nanalyses + Npours
                    h3.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception
            End Try


        ElseIf SaveCombinations = 0 Then

            ' Fresh arrays start all zero. The grid shows self-weight as coefficient 1 and active
            ' 1, but those values reach the arrays only when Button3_Click saves.
            Try
                ReDim Coefficients(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                ReDim ActivateLoad(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                DataGridView1.RowCount = 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                DataGridView1.Item(0, 0).Value = "Self-weight"
                DataGridView1.Item(1, 0).Value = "All"
                DataGridView1.Item(2, 0).Value = "-"
                DataGridView1.Item(3, 0).Value = "-"
                DataGridView1.Item(4, 0).Value = "-"
                DataGridView1.Item(5, 0).Value = "-"
                DataGridView1.Item(6, 0).Value = 1
                DataGridView1.Item(7, 0).Value = 1


                ' Same four-band fill as the saved branch, reading zeros from the new arrays for
                ' columns 6 and 7.
                If NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads > 0 Then
                    Dim i As Integer = 1
                    While i <= NpointloadsAll
                        DataGridView1.Item(0, i).Value = "Point load " & Convert.ToString(i)
                        DataGridView1.Item(1, i).Value = PointLoads_GL(i - 1)
                        DataGridView1.Item(2, i).Value = PointLoads_Y(i - 1)
                        DataGridView1.Item(3, i).Value = PointLoads_XS(i - 1)
                        DataGridView1.Item(4, i).Value = PointLoads_MAG(i - 1)
                        DataGridView1.Item(5, i).Value = PointLoads_DIR(i - 1)
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                    While i <= NpointloadsAll + NWindLoads
                        DataGridView1.Item(0, i).Value = "Wind load " & Convert.ToString(i - NpointloadsAll)
                        DataGridView1.Item(1, i).Value = WindGirder(i - NpointloadsAll - 1)
                        DataGridView1.Item(2, i).Value = "-"
                        DataGridView1.Item(3, i).Value = "-"
                        DataGridView1.Item(4, i).Value = WindPressure(i - NpointloadsAll - 1)
                        DataGridView1.Item(5, i).Value = WindDirection(i - NpointloadsAll - 1)
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                    While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll
                        DataGridView1.Item(0, i).Value = "Uniform load " & Convert.ToString(i - NpointloadsAll - NWindLoads)
                        DataGridView1.Item(1, i).Value = UniformLoads_GL(i - NpointloadsAll - NWindLoads - 1)
                        DataGridView1.Item(2, i).Value = "[" & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 0)) & ", " & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 1)) & "]"
                        DataGridView1.Item(3, i).Value = "Top flange"
                        DataGridView1.Item(4, i).Value = UniformLoads_Mag_G(i - NpointloadsAll - NWindLoads - 1)
                        DataGridView1.Item(5, i).Value = 3
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While

                    While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                        DataGridView1.Item(0, i).Value = "Thermal load " & Convert.ToString(i - NpointloadsAll - NWindLoads - NuniformLoadsAll)
                        DataGridView1.Item(1, i).Value = "All"
                        DataGridView1.Item(2, i).Value = "All"
                        DataGridView1.Item(3, i).Value = "All"
                        DataGridView1.Item(4, i).Value = DeltaT(i - NpointloadsAll - NWindLoads - NuniformLoadsAll - 1)
                        DataGridView1.Item(5, i).Value = "All"
                        DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                        DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                        i = i + 1
                    End While
                End If

                ' Same tab creation as the saved branch.
                Dim h3 As New TabPage
                For i As Integer = 2 To Nanalyses + Npours
                    h3.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception
            End Try

        End If

    End Sub
   
    ''' <summary>
    ''' Rebuilds the grid from the current load counts and recreates every tab. Self-weight is reset
    ''' to 1/1 in the grid, while the other rows show column 0 of the arrays whatever tab was
    ''' selected.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try


            DataGridView1.RowCount = 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads

            DataGridView1.Item(0, 0).Value = "Self-weight"
            DataGridView1.Item(1, 0).Value = "All"
            DataGridView1.Item(2, 0).Value = "-"
            DataGridView1.Item(3, 0).Value = "-"
            DataGridView1.Item(4, 0).Value = "-"
            DataGridView1.Item(5, 0).Value = "-"
            DataGridView1.Item(6, 0).Value = 1
            DataGridView1.Item(7, 0).Value = 1


            ' Row bands and index offsets are the same as in the form-load fill.
            If NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads > 0 Then
                Dim i As Integer = 1
                While i <= NpointloadsAll
                    DataGridView1.Item(0, i).Value = "Point load " & Convert.ToString(i)
                    DataGridView1.Item(1, i).Value = PointLoads_GL(i - 1)
                    DataGridView1.Item(2, i).Value = PointLoads_Y(i - 1)
                    DataGridView1.Item(3, i).Value = PointLoads_XS(i - 1)
                    DataGridView1.Item(4, i).Value = PointLoads_MAG(i - 1)
                    DataGridView1.Item(5, i).Value = PointLoads_DIR(i - 1)
                    DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                    i = i + 1
                End While
                While i <= NpointloadsAll + NWindLoads
                    DataGridView1.Item(0, i).Value = "Wind load " & Convert.ToString(i - NpointloadsAll)
                    DataGridView1.Item(1, i).Value = WindGirder(i - NpointloadsAll - 1)
                    DataGridView1.Item(2, i).Value = "-"
                    DataGridView1.Item(3, i).Value = "-"
                    DataGridView1.Item(4, i).Value = WindPressure(i - NpointloadsAll - 1)
                    DataGridView1.Item(5, i).Value = WindDirection(i - NpointloadsAll - 1)
                    DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                    i = i + 1
                End While
                While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll
                    DataGridView1.Item(0, i).Value = "Uniform load " & Convert.ToString(i - NpointloadsAll - NWindLoads)
                    DataGridView1.Item(1, i).Value = UniformLoads_GL(i - NpointloadsAll - NWindLoads - 1)
                    DataGridView1.Item(2, i).Value = "[" & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 0)) & ", " & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 1)) & "]"
                    DataGridView1.Item(3, i).Value = "Top flange"
                    DataGridView1.Item(4, i).Value = UniformLoads_Mag_G(i - NpointloadsAll - NWindLoads - 1)
                    DataGridView1.Item(5, i).Value = 3
                    DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                    i = i + 1
                End While


                While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                    DataGridView1.Item(0, i).Value = "Thermal load " & Convert.ToString(i - NpointloadsAll - NWindLoads - NuniformLoadsAll)
                    DataGridView1.Item(1, i).Value = "All"
                    DataGridView1.Item(2, i).Value = "All"
                    DataGridView1.Item(3, i).Value = "All"
                    DataGridView1.Item(4, i).Value = DeltaT(i - NpointloadsAll - NWindLoads - NuniformLoadsAll - 1)
                    DataGridView1.Item(5, i).Value = "All"
                    DataGridView1.Item(6, i).Value = Coefficients(i, 0)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, 0)

                    i = i + 1
                End While
            End If

            Dim h3 As New TabPage

            ' All pages are removed and pages "1" to Nanalyses + Npours added again, so the tab
            ' count follows any change in Nanalyses or Npours.
            TabControl1.TabPages.Clear()
            For i As Integer = 1 To Nanalyses + Npours
                h3.Text = Convert.ToString(i)
                TabControl1.TabPages.Add(Convert.ToString(i))
            Next
            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Every finished cell edit triggers a check and a save into the selected tab's column, which
    ''' keeps the arrays in step with the grid.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        Button3_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Clicking a tab runs the warning check on the grid as it stands.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Button9_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Hovering over the tabs checks and then saves the grid into the selected tab's column.
    ''' </summary>
    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Reloads columns 6 and 7 from array column k of the newly selected tab. Anything typed into
    ''' the grid but not yet saved by Button3_Click is overwritten here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim k As Integer = TabControl1.SelectedIndex


        Try

            DataGridView1.Item(0, 0).Value = "Self-weight"
            DataGridView1.Item(1, 0).Value = "All"
            DataGridView1.Item(2, 0).Value = "-"
            DataGridView1.Item(3, 0).Value = "-"
            DataGridView1.Item(4, 0).Value = "-"
            DataGridView1.Item(5, 0).Value = "-"
            ' Self-weight is row 0 of every tab, so its values come from Coefficients(0, k) and
            ' ActivateLoad(0, k).
            DataGridView1.Item(6, 0).Value = Coefficients(0, k)
            DataGridView1.Item(7, 0).Value = ActivateLoad(0, k)


            ' Same row bands and index offsets as the form-load fill, but columns 6 and 7 come
            ' from array column k.
            If NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads > 0 Then
                Dim i As Integer = 1
                While i <= NpointloadsAll
                    DataGridView1.Item(0, i).Value = "Point load " & Convert.ToString(i)
                    DataGridView1.Item(1, i).Value = PointLoads_GL(i - 1)
                    DataGridView1.Item(2, i).Value = PointLoads_Y(i - 1)
                    DataGridView1.Item(3, i).Value = PointLoads_XS(i - 1)
                    DataGridView1.Item(4, i).Value = PointLoads_MAG(i - 1)
                    DataGridView1.Item(5, i).Value = PointLoads_DIR(i - 1)
                    DataGridView1.Item(6, i).Value = Coefficients(i, k)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, k)

                    i = i + 1
                End While
                While i <= NpointloadsAll + NWindLoads
                    DataGridView1.Item(0, i).Value = "Wind load " & Convert.ToString(i - NpointloadsAll)
                    DataGridView1.Item(1, i).Value = WindGirder(i - NpointloadsAll - 1)
                    DataGridView1.Item(2, i).Value = "-"
                    DataGridView1.Item(3, i).Value = "-"
                    DataGridView1.Item(4, i).Value = WindPressure(i - NpointloadsAll - 1)
                    DataGridView1.Item(5, i).Value = WindDirection(i - NpointloadsAll - 1)
                    DataGridView1.Item(6, i).Value = Coefficients(i, k)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, k)

                    i = i + 1
                End While
                While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll
                    DataGridView1.Item(0, i).Value = "Uniform load " & Convert.ToString(i - NpointloadsAll - NWindLoads)
                    DataGridView1.Item(1, i).Value = UniformLoads_GL(i - NpointloadsAll - NWindLoads - 1)
                    DataGridView1.Item(2, i).Value = "[" & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 0)) & ", " & Convert.ToString(UniformLoads_Y(i - NpointloadsAll - NWindLoads - 1, 1)) & "]"
                    DataGridView1.Item(3, i).Value = "Top flange"
                    DataGridView1.Item(4, i).Value = UniformLoads_Mag_G(i - NpointloadsAll - NWindLoads - 1)
                    DataGridView1.Item(5, i).Value = 3
                    DataGridView1.Item(6, i).Value = Coefficients(i, k)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, k)
                    i = i + 1
                End While


                While i <= NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                    DataGridView1.Item(0, i).Value = "Thermal load " & Convert.ToString(i - NpointloadsAll - NWindLoads - NuniformLoadsAll)
                    DataGridView1.Item(1, i).Value = "All"
                    DataGridView1.Item(2, i).Value = "All"
                    DataGridView1.Item(3, i).Value = "All"
                    DataGridView1.Item(4, i).Value = DeltaT(i - NpointloadsAll - NWindLoads - NuniformLoadsAll - 1)
                    DataGridView1.Item(5, i).Value = "All"
                    DataGridView1.Item(6, i).Value = Coefficients(i, k)
                    DataGridView1.Item(7, i).Value = ActivateLoad(i, k)

                    i = i + 1
                End While
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggles the activation column for every row at once. Only the grid changes; the arrays are
    ''' updated the next time Button3_Click runs.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try


            Dim i As Integer = 0
            ' IEEERemainder(count, 2) is 0 for even counts. The first click (count 0) activates
            ' all rows, the second deactivates them, and so on.
            If Math.IEEERemainder(count, 2) = 0 Then
                While i < 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                    DataGridView1.Item(7, i).Value = 1
                    i = i + 1
                End While
            Else
                While i < 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                    DataGridView1.Item(7, i).Value = 0
                    i = i + 1
                End While
            End If

            count = count + 1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Checks every grid row, then writes columns 6 and 7 into the selected tab's column of
    ''' Coefficients and ActivateLoad. Nothing is written if any row fails.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Integer
        Try
            hasError = 0

            ' Loop covers rows 0 to the total load count, the same range as the arrays' first
            ' dimension.
            For i = 0 To 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1

                ' A row is valid when its coefficient is at least 0 and its flag is exactly 0 or
                ' 1. Cell values are compared late-bound, so a value that cannot be compared
                ' throws instead of failing the test.
                If DataGridView1.Item(6, i).Value >= 0 And (DataGridView1.Item(7, i).Value = 0 Or DataGridView1.Item(7, i).Value = 1) Then

                Else
                    hasError = hasError + 1
                End If


            Next
        Catch ex As Exception
            ' An exception stops the loop and counts as an error, so no save happens.
            hasError = hasError + 1
        End Try

        ' assigning the values of the load combinations to the variables in Variables.vb
        If hasError = 0 Then
            Try
                ' The column written is the tab selected at the moment this runs.
                Dim jtab As Integer = TabControl1.SelectedIndex

                For i = 0 To 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1

                    Coefficients(i, jtab) = DataGridView1.Item(6, i).Value 'load coefficients
                    ActivateLoad(i, jtab) = DataGridView1.Item(7, i).Value 'intermediate variables to store the activation of combinations and then assign to every row in the grid is activated or not
                Next

                ' Raises the counter that makes the next form load keep existing combinations
                ' instead of starting fresh.
                SaveCombinations = SaveCombinations + 1

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Forward navigation: checks (with warning), saves if valid, closes this form, then opens the
    ''' next form. The first analysis flag equal to 1 in the order placement, buckling, modal
    ''' dynamic, large displacement decides which form; Run is the fallback.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Button9_Click(New Object, New EventArgs) 'checks the validity of entered data
        Button3_Click(New Object, New EventArgs) 'saves the data, if it is valid
        Me.Close()
        If IsPlacementAnalysis = 1 Then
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

    ''' <summary>
    ''' Back navigation: checks, saves and closes, then opens the previous form. It goes to the last
    ''' load form that applies, in the order thermal, uniform, wind, point. Failing that, for an
    ''' erection analysis it goes to the first activation form whose element exists (springs,
    ''' external K-frames, X-frames, K-frames, temporary supports), then the erection sequence.
    ''' Otherwise it opens Assignation.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Button9_Click(New Object, New EventArgs) 'checks the validity of entered data
        Button3_Click(New Object, New EventArgs) 'saves the data, if it is valid
        Me.Close()

        If HasThermalLoads = 1 Then
            ThermalLoads.Show()
        ElseIf HasUniformLoads = 1 Then
            My.Forms.UniformLoads.Show()
        ElseIf HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasPointLoads = 1 Then
            My.Forms.PointLoads.Show()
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

    ''' <summary>
    ''' Same row test as Button3_Click, but it only reports: one warning box appears when any row
    ''' fails, and no array is changed.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim i As Integer

        Try
            hasError = 0
            For i = 0 To 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1

                If Not (DataGridView1.Item(6, i).Value >= 0 And (DataGridView1.Item(7, i).Value = 0 Or DataGridView1.Item(7, i).Value = 1)) Then

                    hasError = hasError + 1
                End If

            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try

        If Not hasError <= 0 Then
            MessageBox.Show("Please enter positive load combinations coefficients, and either '1' or '0' to respectively activate or de-activate the load combination", "Girder Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If


    End Sub

    ''' <summary>
    ''' Ctrl+V in the grid pastes clipboard text in place of the default behaviour.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control And e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub
    ''' <summary>
    ''' Pastes tab-separated rows starting at the first selected cell. Each line fills one grid row
    ''' and each tab-separated field fills the next column. For example, "1.2&lt;tab&gt;1" and
    ''' "0.8&lt;tab&gt;0" pasted at column 6, row 1 set rows 1 and 2 to 1.2/1 and 0.8/0. Values are
    ''' not saved until Button3_Click runs.
    ''' </summary>
    Private Sub PasteClipboard()
        Dim s As String
        Dim sl() As String
        Dim sc() As String
        Dim r As Integer
        Dim c As Integer
        Dim i As Integer
        Dim j As Integer
        Dim cRow As Integer
        Dim cCol As Integer
        Try

            ' With no text on the clipboard, any failure is swallowed by the Catch below.
            s = Clipboard.GetText()

            sl = s.Split(vbCrLf)

            ' Starts from SelectedCells(0), which need not be the top-left cell of a multi-cell
            ' selection.
            cRow = DataGridView1.SelectedCells(0).RowIndex
            cCol = DataGridView1.SelectedCells(0).ColumnIndex
            r = cRow
            For i = 0 To sl.Length - 1

                ' Blank lines, including one left after a trailing line break, are skipped and do
                ' not use up a grid row.
                If sl(i).Trim(ControlChars.Lf) <> "" Then
                    sc = sl(i).Split(vbTab)
                    c = cCol
                    ' A start in column 0 (the load label) skips every line, so nothing is pasted
                    ' there.
                    If c > 0 Then
                        For j = 0 To sc.Length - 1
                            ' Fields past the last column are dropped, and the paste stops
                            ' completely once rows run past the last grid row.
                            If Not c <= DataGridView1.ColumnCount - 1 Then Exit For
                            If Not r <= DataGridView1.Rows.Count - 1 Then Exit Sub
                            With DataGridView1.Item(c, r)
                                ' Leading whitespace, such as a leftover line-feed character, is
                                ' removed from each pasted field.
                                .Value = sc(j).TrimStart
                            End With

                            c = c + 1

                        Next

                        r = r + 1
                    End If
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

End Class
