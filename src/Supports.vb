Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Public Class Supports
    Private hasError1 As Integer
    Private hasError2 As Integer
#Region "Load"
    Private Sub Supports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'This procedure initializes the form
        Try
            ' Copying one layout to all girders needs more than one girder.
            If Ngirders > 1 Then
                Button6.Show()
            Else
                Button6.Hide()
            End If ' If (Ngirders>1) Then
        Catch ex As Exception
        End Try
        If SaveSupports > 0 Then 'the user has already pressed the "Continue" button and Nsupports, Supports, and SupportsType
            'arrays should be filled in this case
            'Fill DataGrodView1
            Try
                DataGridView1.RowCount = Ngirders 'Update the grid
                'Fill the girder numbers
                For k = 1 To Ngirders
                    DataGridView1.Item(0, k - 1).Value = k
                Next
                'Fill the number of supports
                For k = 0 To Ngirders - 1
                    DataGridView1.Item(1, k).Value = Nsupports(k)
                Next
                'Update tabs
                Dim NewPage As New TabPage
                'Clear tab control
                Me.TabControl1.TabPages.Clear()
                For k = 1 To Ngirders
                    NewPage.Text = Convert.ToString(k) 'display the tab number
                    Me.TabControl1.TabPages.Add(Convert.ToString(k)) 'add a new tab
                Next
                TabControl1.SelectTab(0) 'Select tab 1
                TabControl1.SelectedTab.Text = "1" 'Set the text of the selected tab
                DataGridView2.Rows.Clear()
                'Fill DataGridView2 with data
                For n = 0 To Nsupports(0) - 1 'Fill supports for first girder
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, n).Value = n + 1
                Next
                For n = 0 To Nsupports(0) - 1 'Fill support arrays for first girder
                    DataGridView2.Item(1, n).Value = Variables.Supports(0, n)
                    DataGridView2.Item(2, n).Value = SupportsType(0, n)
                Next
            Catch ex As Exception
            End Try
        ElseIf SaveSupports = 0 Then 'the user has not managed yet to press the "Continue" buttom. We suggest a configuration
            'Fill DataGridView1
            Try
                ' Reset empties the counts and rebuilds one tab per girder before two supports per
                ' girder are proposed.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try
            Try
                'Assign two supports to each girder
                For k = 1 To Ngirders
                    DataGridView1.Item(1, k - 1).Value = 2
                Next
            Catch ex As Exception
            End Try
            Try
                ' Button2 validates the counts, builds girder 1's rows and saves them.
                Button2_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try
            Try
                'Fill DataGridView2 with data
                'Update number of supports for current girder
                TabIndex = TabControl1.SelectedIndex
                If TabIndex < 0 Then : TabIndex = 0 : End If
                ' Defaults are a pin (1) at 0 ft and rollers (0) elsewhere. Three supports split
                ' at L/2; four sit at third points, e.g. 60 ft gives 0, 20, 40 and 60.
                If DataGridView1.Item(1, TabIndex).Value = 2 Then 'end supports
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(TabIndex) 'in ft
                    DataGridView2.Item(2, 1).Value = 0
                ElseIf DataGridView1.Item(1, TabIndex).Value = 3 Then 'midpoint
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(TabIndex) / 2.0
                    DataGridView2.Item(2, 1).Value = 0
                    DataGridView2.Item(1, 2).Value = Lengths(TabIndex)
                    DataGridView2.Item(2, 2).Value = 0
                ElseIf DataGridView1.Item(1, TabIndex).Value = 4 Then 'third points
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(TabIndex) / 3.0
                    DataGridView2.Item(2, 1).Value = 0
                    DataGridView2.Item(1, 2).Value = 2.0 * Lengths(TabIndex) / 3.0
                    DataGridView2.Item(2, 2).Value = 0
                    DataGridView2.Item(1, 3).Value = Lengths(TabIndex)
                    DataGridView2.Item(2, 3).Value = 0
                Else
                    Try
                        For k = 0 To DataGridView1.Item(1, TabIndex).Value - 1
                            ' Spacing is L/n, so n = 5 on a 100 ft girder gives 0, 20, 40, 60 and
                            ' 80 ft. Row 0 is then set to a pin at 0.
                            DataGridView2.Item(1, k).Value = (k * Lengths(TabIndex)) / (DataGridView1.Item(1, TabIndex).Value)
                            DataGridView2.Item(2, k).Value = 0
                        Next
                        DataGridView2.Item(1, 0).Value = 0.0F
                        DataGridView2.Item(2, 0).Value = 1
                    Catch ex As Exception
                    End Try
                End If ' If (DataGridView1.Item(1, TabIndex).Value=2) Then 
            Catch ex As Exception
            End Try
            'Copy information to all girders
            Button6_Click(New Object(), New EventArgs())
        End If 'If (SaveSupports>0) Then
    End Sub
#End Region
#Region "Continue"
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'Define the table
        Dim k As Integer
        'Update number of supports for all girders, and tabs
        DataGridView1.RowCount = Ngirders 'Update the grid
        'Fill the girder numbers and set number of supports to 0
        For k = 1 To Ngirders
            DataGridView1.Item(0, k - 1).Value = k
            ' Reset only zeroes the grid counts. Nsupports, Supports and SupportsType keep their
            ' values until the next valid save.
            DataGridView1.Item(1, k - 1).Value = 0
        Next
        Dim NewPage As New TabPage
        'Clear tab control
        Me.TabControl1.TabPages.Clear()
        For k = 1 To Ngirders
            NewPage.Text = Convert.ToString(k) 'display the tab number
            ' Each page is titled with the girder number, and tab index k-1 matches girder index
            ' k-1 in the arrays.
            Me.TabControl1.TabPages.Add(Convert.ToString(k)) 'add a new tab
        Next
        TabControl1.SelectTab(0) 'Select tab 1
        TabControl1.SelectedTab.Text = "1" 'Set the text of the selected tab
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'This procedure updates the arrays: Nsupports, Supports, and SupportsType 
        'Abort if not possible
        'Error #1: number of supports not specified as a positive number
        'Error #2: location of supports not specified as a positive number 
        'Error #3: location of supports not defined as pins (1) or rollers (0)
        Dim i, j, tabind, NumSup As Integer
        'Make sure the arrays exist
        If Nsupports Is Nothing Then
            ' Arrays are sized only while still Nothing, and an existing array keeps its size.
            ' Each girder gets slots 0 to 100, while the clear and copy loops use 0 to 99.
            ReDim Nsupports(Ngirders - 1)
        End If
        If Variables.Supports Is Nothing Then
            ReDim Variables.Supports(Ngirders - 1, 100)
        End If
        If SupportsType Is Nothing Then
            ReDim SupportsType(Ngirders - 1, 100)
        End If
        'Check whether the location of supports makes sense
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                ' A count passes when it is a whole number of 0 or more, so 0 is accepted and 2.5
                ' fails. Text that cannot convert to a number throws and the Catch counts it.
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then : hasError1 = hasError1 + 1 : End If
            Next i
        Catch ex As Exception : hasError1 = hasError1 + 1 : End Try 'Error #8: not all girders have assigned a positive number of supports 
        If (hasError1 > 0) Then
            MessageBox.Show("Please enter positive number of supports", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        'If everything is correct, then proceed to update the arrays
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                ' The same check runs again because hasError1 gates the array update below; the
                ' first pass only decides whether to warn.
                If (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                Else : hasError1 = hasError1 + 1
                End If
            Next i
        Catch ex As Exception : hasError1 = hasError1 + 1 : End Try
        If (hasError1 = 0) Then
            'Update array Nsupports
            Try
                For i = 0 To Ngirders - 1
                    Nsupports(i) = DataGridView1.Item(1, i).Value
                Next i
            Catch ex As Exception
            End Try
            'Update tabs
            tabind = TabControl1.SelectedIndex
            'Update number of supports for current girder
            NumSup = DataGridView1.Item(1, tabind).Value
            'Update number of supports for current girder
            DataGridView2.Rows.Clear()
            Dim row As Integer
            For row = 1 To NumSup
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, row - 1).Value = row
            Next row
            'Fill "Supports" and "SupportsType" arrays with data, if such information already exists
            j = 0 : Try
                Do Until j >= Nsupports(tabind)
                    DataGridView2.Item(1, j).Value = Variables.Supports(tabind, j)
                    DataGridView2.Item(2, j).Value = SupportsType(tabind, j)
                    j = j + 1
                Loop
            Catch ex As Exception : End Try
            'Update DataGridView2
            Try
                ' These defaults overwrite the values just reloaded from the arrays, for every row
                ' of the selected girder, whenever its count is 1 or more.
                If DataGridView1.Item(1, tabind).Value = 2 Then 'end supports
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(tabind) 'in ft
                    DataGridView2.Item(2, 1).Value = 0
                ElseIf DataGridView1.Item(1, tabind).Value = 3 Then 'midpoint
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(tabind) / 2.0
                    DataGridView2.Item(2, 1).Value = 0
                    DataGridView2.Item(1, 2).Value = Lengths(tabind)
                    DataGridView2.Item(2, 2).Value = 0
                ElseIf DataGridView1.Item(1, tabind).Value = 4 Then 'third points
                    DataGridView2.Item(1, 0).Value = 0.0F
                    DataGridView2.Item(2, 0).Value = 1
                    DataGridView2.Item(1, 1).Value = Lengths(tabind) / 3.0
                    DataGridView2.Item(2, 1).Value = 0
                    DataGridView2.Item(1, 2).Value = 2.0 * Lengths(tabind) / 3.0
                    DataGridView2.Item(2, 2).Value = 0
                    DataGridView2.Item(1, 3).Value = Lengths(tabind)
                    DataGridView2.Item(2, 3).Value = 0
                Else
                    Try
                        For k = 0 To DataGridView1.Item(1, tabind).Value - 1
                            ' Spacing is L/(n-1), so the last support sits at the girder end.
                            ' For example, n = 5 on a 100 ft girder gives 0, 25, 50, 75 and
                            ' 100 ft. Row 0 is then reset to a pin at 0.
                            DataGridView2.Item(1, k).Value = (k * Lengths(tabind)) / (DataGridView1.Item(1, tabind).Value - 1)
                            DataGridView2.Item(2, k).Value = 0
                        Next
                        DataGridView2.Item(1, 0).Value = 0.0F
                        DataGridView2.Item(2, 0).Value = 1
                    Catch ex As Exception
                    End Try
                End If ' If (DataGridView1.Item(1, tabind).Value=2) Then 
            Catch ex As Exception
            End Try
            'Save new information to Nsupports, Supports, and SupportsType arrays
            Button3_Click(New Object(), New EventArgs())
            ' Girder 1's layout is copied to all girders only when girder 1 is the one edited, so
            ' another girder keeps the layout just made for its own length.
            If tabind = 0 Then Button6_Click(New Object(), New EventArgs())
        End If ' If (hasError1=0) Then
    End Sub
#End Region
#Region "Data input"
    ''' <summary>
    ''' Saves without messages, so an invalid entry is simply not stored until it is corrected.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        'This function saves the data subsequently
        Button3_Click(New Object(), New EventArgs())
    End Sub
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        'Each time that the mouse is cliced, button 9 "e" is pressed. Button9 checks that all the data is consistent
        'and outputs error messages based on that
        Button9_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Checking on hover can raise warning boxes whenever the pointer rests on the tabs.
    ''' </summary>
    Private Sub TabControl1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        'Each time that the mouse is passed over, button 9 "e" is pressed. Button9 checks that all the data is consistent
        'and outputs error messages based on that
        Button9_Click(New Object(), New EventArgs())
        'Save data
        Button3_Click(New Object(), New EventArgs())
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        'This procedure updates the information available in datagridview2, as a function
        'of the selected index
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()
        'Update tabs
        Dim row As Integer
        Dim index As Integer
        Dim i As Integer
        'Extract data existing in tabs
        index = TabControl1.SelectedIndex
        row = 0
        'Update number of supports for current girder
        i = 0
        Try
            ' Rows come from the arrays, so a tab shows only what was last saved for that girder.
            ' While Nsupports is Nothing this throws and the grid stays empty.
            If Nsupports(index) > 0 Then
                Do Until i >= Nsupports(index)
                    DataGridView2.Rows.Add(1)
                    i = i + 1
                Loop
                'Fill DataGridView2 with data, if such information exists
                Do Until row >= Nsupports(index)
                    DataGridView2.Item(0, row).Value = row + 1
                    DataGridView2.Item(1, row).Value = Variables.Supports(index, row)
                    DataGridView2.Item(2, row).Value = SupportsType(index, row)
                    row = row + 1
                Loop
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'This function copies the number of supports in girder #1 to the rest of the girders
        Dim i As Integer
        Try
            For i = 1 To Ngirders - 1
                ' The grid counts must be set before Button6 runs, so that its call to Button3
                ' copies them into Nsupports.
                DataGridView1.Item(1, i).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
        'Extend information to all girders
        Button6_Click(New Object(), New EventArgs())
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'This function takes information form girder #1 and sequentially copies it onto the rest of the girders
        'Check that information has indeed been saved
        Button9_Click(New Object(), New EventArgs())
        ' Button3 must run first so the selected girder's grid is stored before the copy. The
        ' source is always girder 1 (index 0), whichever tab is selected.
        Button3_Click(New Object(), New EventArgs())
        Dim k As Integer
        Dim m As Integer
        Try
            For k = 1 To Ngirders - 1
                ' Slots 0 to 99 of girder 1 are copied to every other girder. Nsupports is not
                ' copied, so each girder keeps its own count from DataGridView1. Copying every
                ' slot relies on Button3 having zeroed girder 1's unused slots.
                For m = 0 To 99
                    Variables.Supports(k, m) = Variables.Supports(0, m)
                    SupportsType(k, m) = SupportsType(0, m)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'This button copies information from the datagridview to the arrays Supports, SupportsType and
        'Nsupports. It checks the data everytime that is executed. It also checks that nondecreasing
        'locations should be provided
        'Error messages are displayed whenever the data represents an error
        Dim i As Integer
        Dim Num As Integer
        'First make sure that the data makes sense
        'Check whether the number of supports makes sense
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                Else : hasError1 = hasError1 + 1
                End If
            Next i
        Catch ex As Exception : hasError1 = hasError1 + 1 : End Try
        'If everything is correct, then proceed to save data into the "Supports" and "SupportsType" arrays
        If (hasError1 = 0) Then
            'Save location of supports
            Try
                hasError2 = 0
                ' The bound comes from the count in DataGridView1, so with 0 supports no row is
                ' checked.
                For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    ' Only the selected girder's rows are range-checked, against its own length,
                    ' and their order is not checked. On an 80 ft girder, 0 and 80 pass while -1
                    ' and 80.5 fail. A blank or non-numeric cell throws and the Catch counts it as
                    ' an error.
                    If (DataGridView2.Item(1, i).Value >= 0 And DataGridView2.Item(1, i).Value <= Lengths(TabControl1.SelectedIndex)) Then
                    Else : hasError2 = hasError2 + 1
                    End If
                Next i
            Catch ex As Exception : hasError2 = hasError2 + 1 : End Try
            If (hasError2 = 0) Then
                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        If (DataGridView2.Item(2, i).Value = 0 Or DataGridView2.Item(2, i).Value = 1) Then
                        Else : hasError2 = hasError2 + 1
                        End If
                    Next i
                Catch ex As Exception : hasError2 = hasError2 + 1 : End Try
            End If
        End If

        ' hasError2 is only reset when hasError1 is 0, but a count error already blocks the save
        ' through hasError1.
        If (hasError1 = 0 And hasError2 = 0) Then
            'Update array Nsupports
            Try
                For i = 0 To Ngirders - 1
                    Nsupports(i) = DataGridView1.Item(1, i).Value
                Next i
            Catch ex As Exception
            End Try
            Try
                NsupportsAll = 0
                For i = 0 To Ngirders - 1
                    ' Total supports over all girders, e.g. counts 2, 3 and 2 give 7.
                    NsupportsAll = NsupportsAll + Nsupports(i)
                Next i
            Catch ex As Exception
            End Try
            'Update tabs
            Try
                Dim index As Integer 'girder ID
                Dim nsupp As Integer 'temporary variable that contains the number of supports in the girder considered
                index = TabControl1.SelectedIndex
                nsupp = DataGridView1.Item(1, index).Value
                'Set the support location and types to 0 in arrays "Supports" and "SupportsType" to zero and then assign the number of 
                'supports in girder source of the call
                i = 0 : Do Until i >= 100
                    Try
                        Variables.Supports(index, i) = 0.0
                        SupportsType(index, i) = 0
                    Catch ex As Exception
                    End Try : i = i + 1 : Loop
                'Save information in arrays "Supports" and "SupportsType"
                i = 0 : Do Until i >= nsupp
                    Variables.Supports(index, i) = DataGridView2.Item(1, i).Value : i = i + 1 : Loop
                i = 0 : Do Until i >= nsupp
                    SupportsType(index, i) = DataGridView2.Item(2, i).Value
                    i = i + 1
                Loop
                ' Counts successful saves. Load treats any value above 0 as "arrays hold data" and
                ' rebuilds from them instead of proposing defaults.
                SaveSupports = SaveSupports + 1
                'set bridge indicator
                Try
                    Num = 0
                    For k = 0 To Ngirders - 1
                        If (Nsupports(k) > 0) Then
                            Num = Num + 1
                        ElseIf Nsupports(k) = 0 Then
                            Num = Num + 0
                        End If
                    Next
                    ' HasSupports is 1 when at least one girder has a support.
                    If (Num > 0) Then
                        HasSupports = 1
                    ElseIf (Num = 0) Then
                        HasSupports = 0
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If 'If (hasError1=0 and hasError2=0) Then
    End Sub
#End Region
#Region "Buttons"
    'This button opens the form to enter girder splices
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Save all the stuff 
        Button9_Click(New Object(), New EventArgs())
        ' Button3 stores only valid entries. The form stays open when the checks fail.
        Button3_Click(New Object(), New EventArgs())
        If hasError1 + hasError2 > 0 Then Exit Sub
        'Display form
        Me.Close()
        ' The first flag equal to 1 picks the next form, in this fixed order. With no flag set,
        ' Segments opens.
        If HasSplices = 1 Then
            Splices.Show()
        ElseIf HasStiffeners = 1 Then : Stiffeners.Show()
        ElseIf HasDiaphragms = 1 Then : Diaphragms.Show()
        ElseIf HasKframes = 1 Then : Kframes.Show()
        ElseIf HasXframes = 1 Then : Xframes2.Show()
        ElseIf HasLateralT = 1 Then : LateralTrusses.Show()
        ElseIf HasStruts = 1 Then : Struts.Show()
        ElseIf HasExtStiffeners = 1 Then : ExternalStiffeners.Show()
        ElseIf HasExtDiaphragms = 1 Then : ExternalDiaphragms.Show()
        ElseIf HasExtKframes = 1 Then : ExternalKframes.Show()
        ElseIf HasTempSupports = 1 Then : TempSupports.Show()
        ElseIf HasDappedEnds = 1 Then : DappedEnds.Show()
        ElseIf HasSprings = 1 Then : Springs.Show()
        ElseIf IsPlacementAnalysis = 1 Then : Deck_Placement.Show()
        ElseIf HasAdditionalSupports = 1 Then : Additional_Supports.Show()
        ElseIf HasAdditionalKeyPoints = 1 Then : AdditionalKeyPoints.Show()
        Else
            Segments.Show()
        End If
    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        'This procedure allows to go to the previous form
        'Save all the stuff
        Button9_Click(New Object(), New EventArgs())
        ' As with Next, invalid entries are not stored and the form stays open.
        Button3_Click(New Object(), New EventArgs())
        If hasError1 + hasError2 > 0 Then Exit Sub
        'Display previous form
        Me.Close()
        Define.Show()
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        MessageBox.Show("For pinned supports, select '1'; for roller supports, select '0'. More accurate restrain conditions may be specified by defining springs in a later form.", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Editing a count rebuilds the selected girder's rows with a default layout. On girder 1's tab
    ''' it also copies girder 1's locations and types to every other girder, through Button6.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        'This function modifies the table
        Button2_Click(New Object(), New EventArgs())
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'This button checks that the data retrieved is consistent and displays error messages otherwise
        Dim girderIndex, row As Integer
        'Check whether the number of supports makes no sense
        Try
            hasError1 = 0
            For girderIndex = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, girderIndex).Value >= 0 And Int(DataGridView1.Item(1, girderIndex).Value) = DataGridView1.Item(1, girderIndex).Value) Then : hasError1 = hasError1 + 1 : End If
            Next girderIndex
        Catch ex As Exception : hasError1 = hasError1 + 1 : End Try
        If (hasError1 > 0) Then
            MessageBox.Show("Please enter positive number of supports", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If (hasError1 = 0) Then
            'Check whether the support location makes sense 
            Try
                hasError2 = 0
                ' Messages only: nothing is stored here. hasError1 and hasError2 are left set, and
                ' Button3 recomputes them.
                For row = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(1, row).Value >= 0 And DataGridView2.Item(1, row).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next row
            Catch ex As Exception : hasError2 = hasError2 + 1 : End Try 'it also means an error
            If (hasError2 > 0) Then
                MessageBox.Show("The supports must be located somewhere between the ends of the girder", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            If (hasError2 = 0) Then
                Try
                    hasError2 = 0
                    For row = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        If Not (DataGridView2.Item(2, row).Value = 0 Or DataGridView2.Item(2, row).Value = 1) Then
                            hasError2 = hasError2 + 1
                        End If
                    Next row
                Catch ex As Exception : hasError2 = hasError2 + 1 : End Try 'it also means an error
                If (hasError2 > 0) Then
                    MessageBox.Show("The supports type must be specified as '1' for pins or '0' for rollers", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub
#End Region
#Region "Copy/paste functions"
    Private Sub DataGridView2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        'This function copies info from excel
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub
    Private Sub PasteClipboard()
        'This function copies info from excel
        Try
            Dim strings As String = Clipboard.GetText()
            ' Excel text uses CR LF line ends. Splitting on CR leaves an LF at the start of each
            ' later line, which TrimStart removes from its first cell.
            Dim lines As String() = strings.TrimEnd(ControlChars.Lf).Split(vbCr) ' Get clipboard data in lines
            Dim cells As String()
            Dim i, j, row, col As Integer
            ' get start columns and rows in table to fill
            row = DataGridView2.SelectedCells(0).RowIndex
            col = DataGridView2.SelectedCells(0).ColumnIndex
            ' parse and paste
            For i = 0 To lines.Length - 1
                If lines(i) <> "" Then
                    cells = lines(i).Split(vbTab) ' Now extract cell values by tabs 
                    ' for each row fill cells
                    j = col
                    ' A paste anchored in column 0, the read-only support numbers, is ignored.
                    If j > 0 Then
                        For k = 0 To cells.Length - 1
                            ' Cells past the last column are dropped for that line. Running past
                            ' the last row ends the whole paste, since no rows are added.
                            If j > DataGridView2.ColumnCount - 1 Then
                                Exit For ' exit when column is off the sheet
                            End If
                            If row > DataGridView2.Rows.Count - 1 Then
                                Exit Sub ' exit when the row is off the sheet
                            End If
                            With DataGridView2(j, row) ' assign line value to table
                                .Value = cells(k).TrimStart
                                j = j + 1
                            End With
                        Next k
                        row = row + 1
                    End If
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
