''' <summary>
''' Edits the strut layout of every girder: one grid holds each girder's strut count, one tab per
''' girder selects which girder's strut positions appear in a second grid, and a text box holds a
''' single strut area. Validation runs in two forms that share the hasError counters. Button9 checks
''' and shows a message for each failure. Button3 checks silently and, when counts and positions
''' pass, writes the shared values (Nstruts, Variables.Struts, NstrutsAll, StrutsA, SaveStruts,
''' HasStruts). Tab changes reload the second grid from Variables.Struts, so a girder's positions
''' are kept only once Button3 has run for its tab. The navigation buttons run Button9 then Button3
''' before closing and opening the next or previous form.
''' </summary>
Public Class Struts
    ''' <summary>
    ''' hasError1 counts girder rows whose strut count is not a non-negative whole number, hasError2
    ''' counts positions outside 0 to the selected girder's length, and hasError3 marks an area that
    ''' is unparsable or not above zero; Button4 reads all three after validation.
    ''' </summary>
    Dim hasError1, hasError2, hasError3 As Integer

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' A positive SaveStruts means data was stored before, so it is restored; zero seeds defaults
    ''' instead: two struts per girder, area 4.75, and positions at one and two thirds of the first
    ''' span, which Button6 then copies to every girder.
    ''' </summary>
    Private Sub Struts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k, T, i As Integer

        ' Zero means the spacing tools are treated as hidden, so the first Button8 click takes the
        ' show branch.
        showTabs = 0

        Try
            ' Copying the first girder's layout to the others only has a target when there are at
            ' least two girders.
            If Ngirders > 1 Then
                Button5.Show()
                Button6.Show()
            Else
                Button5.Hide()
                Button6.Hide()
            End If
        Catch ex As Exception

        End Try

        If SaveStruts > 0 Then
            Try
                ' Column 0 numbers girders from 1, and column 1 holds the stored count, so grid
                ' row k matches Nstruts(k).
                DataGridView1.RowCount = Ngirders
                For k = 1 To Ngirders
                    DataGridView1.Item(0, k - 1).Value = k
                Next
                For k = 0 To Ngirders - 1
                    DataGridView1.Item(1, k).Value = Nstruts(k)
                Next
                TextBox1.Text = StrutsA

                Dim myTabPage As New TabPage
                TabControl1.TabPages.Clear()
                ' Tab index equals girder index, which is the first subscript of Nstruts and
                ' Variables.Struts used by every handler below.
                For k = 1 To Ngirders
                    myTabPage.Text = k
                    TabControl1.TabPages.Add(k)
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                DataGridView2.Rows.Clear()
                ' Only girder 1's positions are filled here because tab 0 is selected; other
                ' girders are loaded by SelectedIndexChanged when their tab is chosen.
                For T = 0 To Nstruts(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, T).Value = T + 1
                Next
                For T = 0 To Nstruts(0) - 1
                    DataGridView2.Item(1, T).Value = Variables.Struts(0, T)
                Next
            Catch ex As Exception

            End Try
        ElseIf SaveStruts = 0 Then

            Try
                ' The girder rows and tabs must exist before the default counts can be written
                ' into column 1.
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
                ' Button2 allocates the shared arrays if needed and gives the second grid two rows
                ' for girder 1, which the default positions below are written into.
                Button2_Click(New Object, New EventArgs)
            Catch ex As Exception

            End Try

            TextBox1.Text = "4.75"

            Try
                ' For example, a first span of 30 gives struts at 10 and 20.
                DataGridView2.Item(1, 0).Value = 1 * Lengths(0) / 3
                DataGridView2.Item(1, 1).Value = 2 * Lengths(0) / 3
            Catch ex As Exception

            End Try

            ' Button6 validates and stores girder 1, then copies its positions to every other
            ' girder.
            Button6_Click(New Object, New EventArgs)

        End If
    End Sub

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

    ''' <summary>
    ''' Allocates the shared arrays on first use, validates the counts with a message, then repeats
    ''' the check silently and, only when every count passes, copies the counts into Nstruts and
    ''' resizes the second grid for the selected girder.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i, j, k As Integer, N As Integer

        If Nstruts Is Nothing Then
            ReDim Nstruts(Ngirders - 1)
        End If
        If Variables.Struts Is Nothing Then
            ' Each girder gets position slots 0 to 100; Button3 and Button6 only use slots 0 to
            ' 99.
            ReDim Variables.Struts(Ngirders - 1, 100)
        End If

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
            MessageBox.Show("Please enter positive number of struts", "Bridge Analyzer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            ' This pass is silent and gates the copy below, so invalid counts leave Nstruts
            ' unchanged.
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
                For j = 0 To Ngirders - 1
                    Nstruts(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception

            End Try
            k = TabControl1.SelectedIndex
            ' N rows are built, and because Nstruts(k) now equals N, the loop refills them from
            ' stored positions; raising a count from 2 to 3 keeps the first two positions.
            N = DataGridView1.Item(1, k).Value
            DataGridView2.Rows.Clear()
            For i = 1 To N
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, i - 1).Value = i
            Next
            Dim T As Integer
            Try
                While T < Nstruts(k)
                    DataGridView2.Item(1, T).Value = Variables.Struts(k, T)
                    T = T + 1
                End While
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every finished position edit is checked and stored at once, without messages.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' CancelEdit drops a half-typed value before the rows are cleared; the grid is then rebuilt
    ''' from Nstruts(m) and Variables.Struts row m, and a girder with zero struts leaves it empty.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim m, i, j As Integer

        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()
        m = TabControl1.SelectedIndex
        i = 0
        j = 0

        Try
            If Nstruts(m) > 0 Then
                While i < Nstruts(m)
                    DataGridView2.Rows.Add(1)
                    i = i + 1
                End While
                While j < Nstruts(m)
                    DataGridView2.Item(0, j).Value = j + 1
                    DataGridView2.Item(1, j).Value = Variables.Struts(m, j)
                    j = j + 1
                End While
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the grid is changed here; Nstruts takes the copied counts when Button2 or Button3 next
    ''' runs.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim j As Integer
        Try
            For j = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Girder 1's positions in slots 0 to 99 are copied to every other girder, but their counts in
    ''' Nstruts are not changed.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i, j As Integer
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Try
            For i = 1 To Ngirders - 1
                For j = 0 To 99
                    Variables.Struts(i, j) = Variables.Struts(0, j)
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the counts, the selected girder's positions and the area in stages, each later check
    ''' running only if the earlier ones passed; if counts and positions pass, it stores them even
    ''' when the area fails, and stores the area only when it is valid.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i, j, k As Integer, N As Integer, t1 As Integer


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
                hasError2 = 0
                ' The loop is bounded by the count typed in the first grid; if the second grid has
                ' fewer rows, the exception is counted as a position error.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex) Then

                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            Try
                hasError3 = 0
                ' hasError3 is computed here. The store below depends on hasError1 and hasError2,
                ' and the area is stored only when hasError3 is 0.
                If Not (Convert.ToDouble(TextBox1.Text) > 0) Then
                    hasError3 = hasError3 + 1
                End If
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try
        End If


        If hasError1 = 0 And hasError2 = 0 Then

            Try
                For i = 0 To Ngirders - 1
                    Nstruts(i) = DataGridView1.Item(1, i).Value
                Next
            Catch ex As Exception

            End Try

            Try
                ' For example, counts 2, 3 and 0 give NstrutsAll = 5.
                NstrutsAll = 0
                For i = 0 To Ngirders - 1
                    NstrutsAll = NstrutsAll + Nstruts(i)
                Next
            Catch ex As Exception

            End Try

            Try
                If hasError3 = 0 Then StrutsA = Convert.ToDouble(TextBox1.Text)
            Catch ex As Exception

            End Try

            Try
                k = TabControl1.SelectedIndex
                N = DataGridView1.Item(1, k).Value

                ' Slots 0 to 99 are cleared first so that, after a count drops from 3 to 2, the
                ' old third position does not remain.
                For i = 0 To 99
                    Try
                        Variables.Struts(k, i) = 0
                    Catch ex As Exception

                    End Try

                Next

                For i = 0 To N - 1
                    Variables.Struts(k, i) = DataGridView2.Item(1, i).Value
                Next

                ' SaveStruts counts successful stores, and Load treats any positive value as
                ' stored data to restore.
                SaveStruts = SaveStruts + 1

                Try
                    ' t1 counts girders with at least one strut; counts 0 and 2 give t1 = 1, so
                    ' HasStruts becomes 1.
                    t1 = 0
                    For i = 0 To Ngirders - 1
                        If Nstruts(i) > 0 Then
                            t1 = t1 + 1
                        ElseIf Nstruts(i) = 0 Then
                            t1 = t1 + 0
                        End If
                    Next
                    If t1 > 0 Then
                        HasStruts = 1
                    ElseIf t1 = 0 Then
                        HasStruts = 0
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The current girder is validated and stored. A wrong entry keeps the form open.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        ' Each later check only runs when the earlier ones passed, so the first failing check
        ' alone decides this exit.
        If hasError1 > 0 Or hasError2 > 0 Or hasError3 > 0 Then Exit Sub
        Me.Close()
        ' The next form is the first one whose flag equals 1 in this order, and Segments when no
        ' flag is set.
        If HasExtStiffeners = 1 Then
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
    ''' Stores the current girder and goes back to the first earlier form whose flag equals 1, or
    ''' Define when none is set; unlike Button4, it leaves even if validation failed.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Me.Close()
        If HasLateralT = 1 Then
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

    ''' <summary>
    ''' Changing a count immediately resizes the second grid for the selected girder through
    ''' Button2.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        Button2_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Runs the same staged checks as Button3 but only shows a message for the first failing stage
    ''' and stores nothing.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim j As Integer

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
            MessageBox.Show("Please enter positive number of struts", "Bridge Analyzer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


        If hasError1 = 0 Then

            Try
                hasError2 = 0
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    ' Both ends count as on the girder: with a length of 30, positions 0 and 30
                    ' pass, while -1 and 31 fail.
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            If hasError2 > 0 Then
                MessageBox.Show("The struts must be located somewhere between the ends of the girders", "Bridge Analyzer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


        End If

        If hasError1 = 0 And hasError2 = 0 Then

            Try
                hasError3 = 0
                If Not (Convert.ToDouble(TextBox1.Text) > 0) Then
                    hasError3 = hasError3 + 1
                End If
            Catch ex As Exception
                hasError3 = hasError3 + 1
            End Try

            If hasError3 > 0 Then
                MessageBox.Show("The cross-sectional area for the struts must be strictly positive", "Bridge Analyzer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Tracks whether the spacing tools are shown, 0 meaning hidden, and is toggled by Button8.
    ''' </summary>
    Dim showTabs As Integer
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

    ''' <summary>
    ''' Fills positions at a constant spacing: TextBox3 is the first row index to write, TextBox4 is
    ''' the row index to stop before, and TextBox2 is the step; with 2, 4 and 5 and row 1 at 10,
    ''' rows 2 and 3 become 15 and 20. A start of 0 reads row -1 and stops at once.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim j, n As Integer
        If Not Integer.TryParse(TextBox3.Text, j) OrElse Not Integer.TryParse(TextBox4.Text, n) Then Exit Sub
        While j < n
            Try
                DataGridView2.Item(1, j).Value = DataGridView2.Item(1, j - 1).Value + Convert.ToDouble(TextBox2.Text)
                j = j + 1
            Catch ex As Exception
                Exit While
            End Try
        End While


    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V pastes clipboard text into the positions grid.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Splits clipboard text into rows on CR and into cells on tab, writing from the selected cell
    ''' rightward and downward; cells past the last column are dropped, and reaching the last row
    ''' ends the paste. Text "1 CR LF 2 CR LF" trims to "1 CR LF 2 CR", splits into "1", "LF 2" and
    ''' an empty row that is skipped, and TrimStart removes the leading LF.
    ''' </summary>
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

            arrRows = myString.TrimEnd(ControlChars.Lf).Split(vbCr)
            row = DataGridView2.SelectedCells(0).RowIndex
            col = DataGridView2.SelectedCells(0).ColumnIndex

            For i = 0 To arrRows.Length - 1
                If arrRows(i) <> "" Then

                    arrCells = arrRows(i).Split(vbTab)
                    j = col
                    ' Starting in column 0 writes nothing, which protects the strut numbering
                    ' column; the row does not advance in that case.
                    If j > 0 Then
                        For k = 0 To arrCells.Length - 1
                            If j > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            If row > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView2(j, row)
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
