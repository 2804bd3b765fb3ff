' Presents the bridge model's feature and analysis switches as a 28-row checklist, and copies them
' to and from shared integer flags that hold 1 for on and 0 for off. On load, each flag equal to 1
' ticks its row in column 1, beside the label in column 0. Both buttons run the same sequence:
' warn about invalid combinations, clear the large-displacement and skew rows with a notice,
' re-run the checks silently, and only when they pass write every row back to its flag, close the
' form and open another. Button1 moves on to a form picked from the curvature, skew and
' multiple-girder flags; Button2 returns to the Start form.
Imports System.Math
Imports OpenTK
Public Class Features
    ''' <summary>
    ''' Set to 1 by any failed rule and tested before each later rule, so a pass stops checking
    ''' after the first failure; each click handler resets it to 0 before each of its two validation
    ''' passes, so nothing carries over between clicks.
    ''' </summary>
    Dim hasError As Integer

    ''' <summary>
    ''' The row indices fixed here are shared with both click handlers, which read column 1 by the
    ''' same numbers, so inserting or reordering a row means changing every matching index in this
    ''' file.
    ''' </summary>
    Private Sub Features_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid must have all 28 rows before any cell is addressed; indexing is (column, row),
        ' so (0, 5) is the label cell of row 5 and (1, 5) its tick cell.
        DataGridView1.RowCount = 28
        DataGridView1(0, 0).Value = "Curved bridge"
        DataGridView1(0, 1).Value = "Skewed supports"
        DataGridView1(0, 2).Value = "Multiple tub girders"
        DataGridView1(0, 3).Value = "Bridge supports"
        DataGridView1(0, 4).Value = "Splices/ Transitions"
        DataGridView1(0, 5).Value = "Interior web stiffeners"
        DataGridView1(0, 6).Value = "Interior diaphragms"
        DataGridView1(0, 7).Value = "Interior K-frames"
        DataGridView1(0, 8).Value = "Interior X-frames"
        DataGridView1(0, 9).Value = "Top lateral trusses"
        DataGridView1(0, 10).Value = "Struts"
        DataGridView1(0, 11).Value = "External web stiffeners"
        DataGridView1(0, 12).Value = "External diaphragms"
        DataGridView1(0, 13).Value = "External K-frames"
        DataGridView1(0, 14).Value = "Temporary supports"
        DataGridView1(0, 15).Value = "Dapped ends"
        DataGridView1(0, 16).Value = "Additional reference points"
        DataGridView1(0, 17).Value = "Erection analysis"
        DataGridView1(0, 18).Value = "Placement analysis"
        DataGridView1(0, 19).Value = "Eigenvalue buckling analysis"
        DataGridView1(0, 20).Value = "Point loads"
        DataGridView1(0, 21).Value = "Wind load"
        DataGridView1(0, 22).Value = "Springs"
        DataGridView1(0, 23).Value = "Special DOF fixities"
        DataGridView1(0, 24).Value = "Large displacement analysis"
        DataGridView1(0, 25).Value = "Modal dynamic analysis"
        DataGridView1(0, 26).Value = "Uniform loads"
        DataGridView1(0, 27).Value = "Thermal loads"

        ' Column 1 is only ever set to True here, never to False, and only for flags equal to
        ' exactly 1. An untouched cell keeps Nothing, which the late-bound '= True' tests in the
        ' click handlers read as not ticked and the '= False' tests read as unticked as well.
        If IsCurved = 1 Then DataGridView1(1, 0).Value = True
        If IsSkewed = 1 Then DataGridView1(1, 1).Value = True
        If HasMultipleGirders = 1 Then DataGridView1(1, 2).Value = True
        If HasSupports = 1 Then DataGridView1(1, 3).Value = True
        If HasSplices = 1 Then DataGridView1(1, 4).Value = True
        If HasStiffeners = 1 Then DataGridView1(1, 5).Value = True
        If HasDiaphragms = 1 Then DataGridView1(1, 6).Value = True
        If HasKframes = 1 Then DataGridView1(1, 7).Value = True
        If HasXframes = 1 Then DataGridView1(1, 8).Value = True
        If HasLateralT = 1 Then DataGridView1(1, 9).Value = True
        If HasStruts = 1 Then DataGridView1(1, 10).Value = True
        If HasExtStiffeners = 1 Then DataGridView1(1, 11).Value = True
        If HasExtDiaphragms = 1 Then DataGridView1(1, 12).Value = True
        If HasExtKframes = 1 Then DataGridView1(1, 13).Value = True
        If HasTempSupports = 1 Then DataGridView1(1, 14).Value = True
        If HasDappedEnds = 1 Then DataGridView1(1, 15).Value = True
        If HasAdditionalKeyPoints = 1 Then DataGridView1(1, 16).Value = True
        If IsErectionAnalysis = 1 Then DataGridView1(1, 17).Value = True
        If IsPlacementAnalysis = 1 Then DataGridView1(1, 18).Value = True
        If IsBucklingAnalysis = 1 Then DataGridView1(1, 19).Value = True
        If HasPointLoads = 1 Then DataGridView1(1, 20).Value = True
        If HasWindLoad = 1 Then DataGridView1(1, 21).Value = True
        If HasSprings = 1 Then DataGridView1(1, 22).Value = True
        If HasAdditionalSupports = 1 Then DataGridView1(1, 23).Value = True
        If IsLargeDisplacementAnalysis = 1 Then DataGridView1(1, 24).Value = True
        If IsModalDynamicAnalysis = 1 Then DataGridView1(1, 25).Value = True
        If HasUniformLoads = 1 Then DataGridView1(1, 26).Value = True
        If HasThermalLoads = 1 Then DataGridView1(1, 27).Value = True

    End Sub

    ''' <summary>
    ''' Moves forward. Validation runs twice: the first pass explains a failure in a warning box,
    ''' then two unavailable options are switched off, then a silent second pass recomputes hasError
    ''' from the grid as it now stands, and only that second result decides whether flags are saved
    ''' and the form changes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'ensure at least one analysis option is selected
        hasError = 0
        ' Rule 1: row 17 (erection) or row 18 (placement) must be ticked. Example: both unticked
        ' gives Not (False Or False) = True, so hasError becomes 1 and every later rule in this
        ' pass is skipped.
        If Not (DataGridView1(1, 17).Value = True Or DataGridView1(1, 18).Value = True) Then
            hasError = 1
            ' The warning only informs; once it is dismissed the handler carries on to the notices
            ' below rather than returning.
            MessageBox.Show("Please select at least one of the following: 'Erection analysis' or 'Placement analysis'", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        'ensure interior K, X, and struts are connected by interior stiffeners
        If hasError = 0 Then
            ' Rule 2: if row 7, 8 or 10 is ticked, row 5 must be too. Example: row 8 ticked with
            ' row 5 unticked fails here, while row 5 ticked with none of 7, 8 or 10 passes, since
            ' stiffeners alone need nothing else.
            If (DataGridView1(1, 7).Value = True Or DataGridView1(1, 8).Value = True Or DataGridView1(1, 10).Value = True) Then
                If Not (DataGridView1(1, 5).Value = True) Then
                    hasError = 1
                    MessageBox.Show("The interior K-frames, X-frames and struts must be attached to the tubs via interior stiffeners", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure single pair of external K-frames is connected to both tubs with external web stiffeners
        If hasError = 0 Then
            ' Rule 3: ticking row 13 needs both row 2 and row 11. The two inner tests are not
            ' chained, so with rows 2 and 11 both unticked the user sees two warnings in turn,
            ' while hasError is simply 1.
            If DataGridView1(1, 13).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                    MessageBox.Show("There must be multiple tubs to use external K-frames", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If Not (DataGridView1(1, 11).Value = True) Then
                    hasError = 1
                    MessageBox.Show("The external K-frames must be connected to the tubs by external stiffeners", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure that external diaphragms are only used if multiple tubs are present
        If hasError = 0 Then
            ' Rule 4: row 12 needs row 2; unlike rule 3, there is no stiffener requirement.
            If DataGridView1(1, 12).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                    MessageBox.Show("There must be multiple tubs to use external diaphragms", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure boundary conditions are defined
        If hasError = 0 Then
            ' Rule 5: at least one of row 3 or row 23 must be ticked, so the model has some
            ' boundary condition; either one alone is enough.
            If Not (DataGridView1(1, 3).Value = True Or DataGridView1(1, 23).Value = True) Then
                hasError = 1
                MessageBox.Show("Boundary conditions must be defined either by selecting 'Bridge supports' or 'Special DOF fixities'", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''consider new error options
        If DataGridView1(1, 24).Value = True Then
            ' Reached whether or not the first pass failed, so these notices can follow a warning.
            ' Row 24 is unticked in the grid itself and its flag is zeroed at once, so the flag
            ' stays 0 even if validation later fails and nothing else is saved.
            MsgBox("Large displacement analysis is not available on this version of the program. Note that second-order effects are not typically not significant for tub girder systems", MsgBoxStyle.Information)
            DataGridView1(1, 24).Value = False
            IsLargeDisplacementAnalysis = 0

        End If

        ' Same handling for row 1: the grid cell and IsSkewed are both cleared now, before any
        ' save, so the save block further down reads row 1 as unticked.
        If DataGridView1(1, 1).Value = True Then
            MsgBox("Skewed supports are not available on this version of the program", MsgBoxStyle.Information)
            DataGridView1(1, 1).Value = False
            IsSkewed = 0
        End If

        ' The second pass mirrors the five rules without message boxes. Rows 1 and 24, cleared
        ' just above, take part in no rule, so its verdict matches the first pass, which the user
        ' has already been told about.
        hasError = 0
        'ensure at least one analysis option is selected
        If Not (DataGridView1(1, 17).Value = True Or DataGridView1(1, 18).Value = True) Then
            hasError = 1
        End If

        'ensure interior K, X, and struts are connected by interior stiffeners
        If hasError = 0 Then
            If (DataGridView1(1, 7).Value = True Or DataGridView1(1, 8).Value = True Or DataGridView1(1, 10).Value = True) Then
                If Not (DataGridView1(1, 5).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure single pair of external K-frames is connected to both tubs with external web stiffeners
        If hasError = 0 Then
            ' As in the first pass, both inner tests can set hasError; only the final value
            ' matters, not how many tests failed.
            If DataGridView1(1, 13).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                End If
                If Not (DataGridView1(1, 11).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure that external diaphragms are only used if multiple tubs are present
        If hasError = 0 Then
            If DataGridView1(1, 12).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure boundary conditions are defined somehow
        If hasError = 0 Then
            ' Last rule before the save; if hasError is still 0 after this, every flag below is
            ' overwritten.
            If Not (DataGridView1(1, 3).Value = True Or DataGridView1(1, 23).Value = True) Then
                hasError = 1
            End If

        End If

        'save and go to next form
        If hasError = 0 Then
            'curve
            If DataGridView1(1, 0).Value = True Then
                ' Reached only when all five rules hold. Each row is written back as 1 if its cell
                ' compares equal to True and 0 otherwise, overwriting whatever the flag held, so
                ' unticking a row here turns off a feature set on an earlier visit.
                IsCurved = 1
            Else
                IsCurved = 0
            End If
            'skew
            If DataGridView1(1, 1).Value = False Then
                ' This test uses '= False' rather than '= True'; a cell holding Nothing also
                ' matches, so an untouched skew row counts as off. Turning skew off also zeroes
                ' Variables.Skew, so no skew value from an earlier visit survives.
                IsSkewed = 0
                Variables.Skew = 0
            Else
                IsSkewed = 1
            End If
            'multi-girders
            If DataGridView1(1, 2).Value = False Then
                HasMultipleGirders = 0
                ' Without multiple girders the girder count is forced to 1; for example, a count
                ' of 3 from an earlier visit becomes 1 when row 2 is unticked, while a ticked row
                ' 2 leaves Ngirders as it was.
                Ngirders = 1
            Else
                HasMultipleGirders = 1
            End If
            'supports
            If DataGridView1(1, 3).Value = True Then
                ' By rule 5, after saving at least one of HasSupports and HasAdditionalSupports is
                ' 1.
                HasSupports = 1
            Else
                HasSupports = 0
            End If
            'splices
            If DataGridView1(1, 4).Value = True Then
                HasSplices = 1
            Else
                HasSplices = 0
            End If
            'stiffeners
            If DataGridView1(1, 5).Value = True Then
                ' Because rule 2 passed, HasStiffeners is 1 whenever HasKframes, HasXframes or
                ' HasStruts ends up 1.
                HasStiffeners = 1
            Else
                HasStiffeners = 0
            End If
            'diaphragms
            If DataGridView1(1, 6).Value = True Then
                HasDiaphragms = 1
            Else
                HasDiaphragms = 0
            End If
            'Kframes
            If DataGridView1(1, 7).Value = True Then
                HasKframes = 1
            Else
                HasKframes = 0
            End If
            'Xframes
            If DataGridView1(1, 8).Value = True Then
                HasXframes = 1
            Else
                HasXframes = 0
            End If
            'LateralT
            If DataGridView1(1, 9).Value = True Then
                HasLateralT = 1
            Else
                HasLateralT = 0
            End If
            'Struts
            If DataGridView1(1, 10).Value = True Then
                HasStruts = 1
            Else
                HasStruts = 0
            End If
            'External Stiffeners
            If DataGridView1(1, 11).Value = True Then
                HasExtStiffeners = 1
            Else
                HasExtStiffeners = 0
            End If
            'External Diaphragms
            If DataGridView1(1, 12).Value = True Then
                ' By rule 4, HasExtDiaphragms can only be saved as 1 together with
                ' HasMultipleGirders as 1.
                HasExtDiaphragms = 1
            Else
                HasExtDiaphragms = 0
            End If
            'External Kframes
            If DataGridView1(1, 13).Value = True Then
                ' By rule 3, HasExtKframes can only be saved as 1 together with both
                ' HasMultipleGirders and HasExtStiffeners as 1.
                HasExtKframes = 1
            Else
                HasExtKframes = 0
            End If
            'TempSupports
            If DataGridView1(1, 14).Value = True Then
                HasTempSupports = 1
            Else
                HasTempSupports = 0
            End If
            'DappedEnds
            If DataGridView1(1, 15).Value = True Then
                HasDappedEnds = 1
            Else
                HasDappedEnds = 0
            End If
            'Additional reference points
            If DataGridView1(1, 16).Value = True Then
                ' Row 16, labelled Additional reference points, maps to HasAdditionalKeyPoints;
                ' the Load handler reads the same flag back into row 16.
                HasAdditionalKeyPoints = 1
            Else
                HasAdditionalKeyPoints = 0
            End If
            'Erection analysis
            If DataGridView1(1, 17).Value = True Then
                ' By rule 1, at least one of IsErectionAnalysis and IsPlacementAnalysis is 1 once
                ' these two blocks have run.
                IsErectionAnalysis = 1
            Else
                IsErectionAnalysis = 0
            End If
            'Placement Analysis
            If DataGridView1(1, 18).Value = True Then
                IsPlacementAnalysis = 1
            Else
                IsPlacementAnalysis = 0
            End If
            'Eigenvalue buckling analysis
            If DataGridView1(1, 19).Value = True Then
                IsBucklingAnalysis = 1
            Else
                IsBucklingAnalysis = 0
            End If
            'Nodal loads
            If DataGridView1(1, 20).Value = True Then
                HasPointLoads = 1
            Else
                HasPointLoads = 0
            End If
            'Wind load
            If DataGridView1(1, 21).Value = True Then
                HasWindLoad = 1
            Else
                HasWindLoad = 0
            End If
            'Springs
            If DataGridView1(1, 22).Value = True Then
                HasSprings = 1
            Else
                HasSprings = 0
            End If
            'Additional Supports
            If DataGridView1(1, 23).Value = True Then
                ' Row 23, labelled Special DOF fixities, maps to HasAdditionalSupports; this is
                ' the second of the two rows that can satisfy rule 5.
                HasAdditionalSupports = 1
            Else
                HasAdditionalSupports = 0
            End If
            'large displacement analysis
            If DataGridView1(1, 24).Value = True Then
                IsLargeDisplacementAnalysis = 1
            Else
                IsLargeDisplacementAnalysis = 0
            End If
            'modal dynamic analysis
            If DataGridView1(1, 25).Value = True Then
                IsModalDynamicAnalysis = 1
            Else
                IsModalDynamicAnalysis = 0
            End If
            'uniform loads
            If DataGridView1(1, 26).Value = True Then
                HasUniformLoads = 1
            Else
                HasUniformLoads = 0
            End If
            'thermal loads
            If DataGridView1(1, 27).Value = True Then
                HasThermalLoads = 1
            Else
                HasThermalLoads = 0
            End If
            '''''''''
            'end this form
            Close()

            'continue
            If IsCurved = 1 Then
                ' Flags are saved before Close, and the handler keeps running after Close, so the
                ' next form opens with them already in place. The choice runs in order: Curvature
                ' if curved, else Skew if skewed, else Spacing if there are several girders, else
                ' Span. Example: IsCurved 0, IsSkewed 0 and HasMultipleGirders 1 opens Spacing.
                My.Forms.Curvature.Show()
            Else
                If IsSkewed = 1 Then
                    My.Forms.Skew.Show()
                Else
                    If HasMultipleGirders = 1 Then
                        My.Forms.Spacing.Show()
                    Else
                        My.Forms.Span.Show()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the Start form. It repeats Button1's steps line for line, including both
    ''' validation passes, the notices for rows 24 and 1, and the full save, so the user cannot
    ''' leave backward with an invalid combination. Any rule change made in Button1 has to be made
    ''' here too.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'ensure at least one analysis option is selected
        hasError = 0
        ' Same rule 1 as in Button1; a failure here shows its warning and blocks both the save and
        ' the return to Start.
        If Not (DataGridView1(1, 17).Value = True Or DataGridView1(1, 18).Value = True) Then
            hasError = 1
            MessageBox.Show("Please select at least one of the following: 'Erection analysis' or 'Placement analysis'", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        'ensure interior K, X, and struts are connected by interior stiffeners
        If hasError = 0 Then
            If (DataGridView1(1, 7).Value = True Or DataGridView1(1, 8).Value = True Or DataGridView1(1, 10).Value = True) Then
                If Not (DataGridView1(1, 5).Value = True) Then
                    hasError = 1
                    MessageBox.Show("The interior K-frames, X-frames and struts must be attached to the tubs via interior stiffeners", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure single pair of external K-frames is connected to both tubs with external web stiffeners
        If hasError = 0 Then
            If DataGridView1(1, 13).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                    MessageBox.Show("There must be multiple tubs to use external K-frames", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If Not (DataGridView1(1, 11).Value = True) Then
                    hasError = 1
                    MessageBox.Show("The external K-frames must be connected to the tubs by external stiffeners", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure that external diaphragms are only used if multiple tubs are present
        If hasError = 0 Then
            If DataGridView1(1, 12).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                    MessageBox.Show("There must be multiple tubs to use external diaphragms", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'ensure boundary conditions are defined
        If hasError = 0 Then
            If Not (DataGridView1(1, 3).Value = True Or DataGridView1(1, 23).Value = True) Then
                hasError = 1
                MessageBox.Show("Boundary conditions must be defined either by selecting 'Bridge supports' or 'Special DOF fixities'", "TG Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''consider new error options
        If DataGridView1(1, 24).Value = True Then
            ' Clears row 24 and its flag even when the click ends up saving nothing, just as in
            ' Button1.
            MsgBox("Large displacement analysis is not available on this version of the program. Note that second-order effects are not typically not significant for tub girder systems", MsgBoxStyle.Information)
            DataGridView1(1, 24).Value = False
            IsLargeDisplacementAnalysis = 0

        End If

        If DataGridView1(1, 1).Value = True Then
            MsgBox("Skewed supports are not available on this version of the program", MsgBoxStyle.Information)
            DataGridView1(1, 1).Value = False
            IsSkewed = 0
        End If

        ' Silent re-check; since rows 1 and 24 take part in no rule, it repeats the verdict
        ' already shown by the warnings above.
        hasError = 0
        'ensure at least one analysis option is selected
        If Not (DataGridView1(1, 17).Value = True Or DataGridView1(1, 18).Value = True) Then
            hasError = 1
        End If

        'ensure interior K, X, and struts are connected by interior stiffeners
        If hasError = 0 Then
            If (DataGridView1(1, 7).Value = True Or DataGridView1(1, 8).Value = True Or DataGridView1(1, 10).Value = True) Then
                If Not (DataGridView1(1, 5).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure single pair of external K-frames is connected to both tubs with external web stiffeners
        If hasError = 0 Then
            If DataGridView1(1, 13).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                End If
                If Not (DataGridView1(1, 11).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure that external diaphragms are only used if multiple tubs are present
        If hasError = 0 Then
            If DataGridView1(1, 12).Value = True Then
                If Not (DataGridView1(1, 2).Value = True) Then
                    hasError = 1
                End If
            End If
        End If

        'ensure boundary conditions are defined somehow
        If hasError = 0 Then
            If Not (DataGridView1(1, 3).Value = True Or DataGridView1(1, 23).Value = True) Then
                hasError = 1
            End If

        End If

        'save and go to previous form
        If hasError = 0 Then
            'curve
            If DataGridView1(1, 0).Value = True Then
                ' Save block identical to Button1's: all 28 flags are overwritten from the grid,
                ' so the Load handler shows the current choices when this form is next opened.
                IsCurved = 1
            Else
                IsCurved = 0
            End If
            'skew
            If DataGridView1(1, 1).Value = False Then
                IsSkewed = 0
                ' As in Button1, an unticked or empty skew row zeroes both IsSkewed and
                ' Variables.Skew.
                Variables.Skew = 0
            Else
                IsSkewed = 1
            End If
            'multi-girders
            If DataGridView1(1, 2).Value = False Then
                HasMultipleGirders = 0
                ' Ngirders is reset to 1 here as well when row 2 is unticked.
                Ngirders = 1
            Else
                HasMultipleGirders = 1
            End If
            'supports
            If DataGridView1(1, 3).Value = True Then
                HasSupports = 1
            Else
                HasSupports = 0
            End If
            'splices
            If DataGridView1(1, 4).Value = True Then
                HasSplices = 1
            Else
                HasSplices = 0
            End If
            'stiffeners
            If DataGridView1(1, 5).Value = True Then
                HasStiffeners = 1
            Else
                HasStiffeners = 0
            End If
            'diaphragms
            If DataGridView1(1, 6).Value = True Then
                HasDiaphragms = 1
            Else
                HasDiaphragms = 0
            End If
            'Kframes
            If DataGridView1(1, 7).Value = True Then
                HasKframes = 1
            Else
                HasKframes = 0
            End If
            'Xframes
            If DataGridView1(1, 8).Value = True Then
                HasXframes = 1
            Else
                HasXframes = 0
            End If
            'LateralT
            If DataGridView1(1, 9).Value = True Then
                HasLateralT = 1
            Else
                HasLateralT = 0
            End If
            'Struts
            If DataGridView1(1, 10).Value = True Then
                HasStruts = 1
            Else
                HasStruts = 0
            End If
            'External Stiffeners
            If DataGridView1(1, 11).Value = True Then
                HasExtStiffeners = 1
            Else
                HasExtStiffeners = 0
            End If
            'External Diaphragms
            If DataGridView1(1, 12).Value = True Then
                HasExtDiaphragms = 1
            Else
                HasExtDiaphragms = 0
            End If
            'External Kframes
            If DataGridView1(1, 13).Value = True Then
                HasExtKframes = 1
            Else
                HasExtKframes = 0
            End If
            'TempSupports
            If DataGridView1(1, 14).Value = True Then
                HasTempSupports = 1
            Else
                HasTempSupports = 0
            End If
            'DappedEnds
            If DataGridView1(1, 15).Value = True Then
                HasDappedEnds = 1
            Else
                HasDappedEnds = 0
            End If
            'Additional reference points
            If DataGridView1(1, 16).Value = True Then
                HasAdditionalKeyPoints = 1
            Else
                HasAdditionalKeyPoints = 0
            End If
            'Erection analysis
            If DataGridView1(1, 17).Value = True Then
                IsErectionAnalysis = 1
            Else
                IsErectionAnalysis = 0
            End If
            'Placement Analysis
            If DataGridView1(1, 18).Value = True Then
                IsPlacementAnalysis = 1
            Else
                IsPlacementAnalysis = 0
            End If
            'Eigenvalue buckling analysis
            If DataGridView1(1, 19).Value = True Then
                IsBucklingAnalysis = 1
            Else
                IsBucklingAnalysis = 0
            End If
            'Nodal loads
            If DataGridView1(1, 20).Value = True Then
                HasPointLoads = 1
            Else
                HasPointLoads = 0
            End If
            'Wind load
            If DataGridView1(1, 21).Value = True Then
                HasWindLoad = 1
            Else
                HasWindLoad = 0
            End If
            'Springs
            If DataGridView1(1, 22).Value = True Then
                HasSprings = 1
            Else
                HasSprings = 0
            End If
            'Additional Supports
            If DataGridView1(1, 23).Value = True Then
                HasAdditionalSupports = 1
            Else
                HasAdditionalSupports = 0
            End If
            'large displacement analysis
            If DataGridView1(1, 24).Value = True Then
                IsLargeDisplacementAnalysis = 1
            Else
                IsLargeDisplacementAnalysis = 0
            End If
            'modal dynamic analysis
            If DataGridView1(1, 25).Value = True Then
                IsModalDynamicAnalysis = 1
            Else
                IsModalDynamicAnalysis = 0
            End If
            'uniform loads
            If DataGridView1(1, 26).Value = True Then
                HasUniformLoads = 1
            Else
                HasUniformLoads = 0
            End If
            'thermal loads
            If DataGridView1(1, 27).Value = True Then
                ' Row 27 is the last row written; after it the form closes and Start is shown
                ' instead of a next-step form, so both buttons leave the flags in the same state
                ' for the same grid contents.
                HasThermalLoads = 1
            Else
                HasThermalLoads = 0
            End If
            '''''''''
            'end this form
            Close()
            'continue
            My.Forms.Start.Show()

        End If
    End Sub
End Class
