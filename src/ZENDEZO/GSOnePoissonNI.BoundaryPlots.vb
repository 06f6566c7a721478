' Builds two group-sequential boundary plots for the Poisson non-inferiority procedure: Z-value
' against count, and Z-value against information. Each builder fills one
' LegendStructures.SpInParmsType with labels and panel settings, and fills a PlotArray with one
' row per stage. Each row holds the observed Z up to the active stage and that stage's boundary
' values, and the result goes to PlotFrameLayout.AppendOutputAndPlot. Both builders read the
' shared _looks, _subjects, _crossingFlags, _panelObjects and _groupSequential state. Both resize
' LineUpDown before calling SetLineDirections, which sets per-design line directions on the same
' Sp.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

#Region " Procedure Outputs "


#Region "Set Spin and WMF Print Buttons"

    'Builds the Z-value versus count plot
    Private Sub BuildSampleSizePlot(ByRef ActStage As Integer)

        ' Loop index over stages 1 to NumStages; row 0 of PlotArray is never filled.
        Dim I As Integer

        ' The stage count comes from look 0, which also supplies the design and hypothesis
        ' direction; stages themselves are indexed from 1.
        Dim NumStages As Integer = _looks(0).NumStages
        ' Only a negative count exits here; a count of 0 runs on, and the plot call near the end
        ' is skipped.
        If NumStages < 0 Then Exit Sub

        Dim Sp As New LegendStructures.SpInParmsType
        Sp.CurveFitFlag = 3
        Sp.Formtype = Enums._FormType.GrpSeqFrm
        Sp.VariableLabels = _variableLabelCode

        Dim WMF_Flow_Chart, Output_Form As Integer
        ' The design picks a pair of _panelObjects indices. The Select has no Case Else, so a
        ' design outside 1 to 9 leaves both indices at their default of 0.
        Select Case _looks(0).GSDesign
            Case 1
                WMF_Flow_Chart = 164 'This line value = the position in the wmffiles array
                Output_Form = 165
            Case 2
                WMF_Flow_Chart = 260
                Output_Form = 261
            Case 3
                WMF_Flow_Chart = 262
                Output_Form = 263
            Case 4
                WMF_Flow_Chart = 264
                Output_Form = 265
            Case 5
                WMF_Flow_Chart = 266
                Output_Form = 267
            Case 6
                WMF_Flow_Chart = 268
                Output_Form = 269
            Case 7
                WMF_Flow_Chart = 270
                Output_Form = 271
            Case 8
                WMF_Flow_Chart = 272
                Output_Form = 273
            Case 9
                WMF_Flow_Chart = 274
                Output_Form = 275
        End Select

        Sp.NumGroups = 1
        ' ReDim to NumGroups gives indices 0 and 1; only index 1 is filled, so group numbering
        ' starts at 1, matching .Group = 1 below.
        ReDim Sp.GroupName(Sp.NumGroups)
        Sp.GroupName(1) = "Poisson Non-Inferiority"
        ' EditInteractive is read from the Output_Form panel, while the plot settings further down
        ' come from the WMF_Flow_Chart panel.
        Sp.EditInteractive = _panelObjects(Output_Form).V(0)
        Sp.Overlay = 0

        Sp.Labels.XVar = "Count"
        Sp.Labels.YVar = "Z-Value"
        Sp.Labels.LabelT = "Z-Values Versus Count"
        Sp.DataLabelVar = 0
        Sp.Labels.LabelX = Sp.Labels.XVar
        Sp.Labels.LabelY = Sp.Labels.YVar
        Sp.Labels.TextLabel1 = ""
        Sp.OutMsg = Sp.Labels.LabelT

        Sp.Labels.LoadVariableInfo(0, 0, 0)

        Sp.PlotSubType = _panelObjects(WMF_Flow_Chart).PlotSubType
        Sp.ShowRadiusPct = _panelObjects(WMF_Flow_Chart).ShowRadiusPct
        Sp.ShowAlpha = _panelObjects(WMF_Flow_Chart).ShowAlpha
        Sp.ShowNoInt = _panelObjects(WMF_Flow_Chart).ShowNoInt

        Sp.NumRows = NumStages
        Dim PlotArray() As LegendStructures.PlotArrayType
        ReDim PlotArray(NumStages)

        ' Sp works on the value returned by Clone, cast to SPL_GSType, rather than on
        ' _groupSequential.GSParms itself.
        Sp.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
        Sp.GSParms.GSPlotType = 2  ' Z-Value
        Sp.GSParms.CrossedEfficacy = 3
        Sp.GSParms.CrossedFutility = 2  'changed 3/19/15
        Sp.GSParms.GSDesign = _looks(0).GSDesign
        Sp.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' ReDim to 9 gives slots 0 to 9; the lines below fill only 1 to 7.
        ReDim Sp.GSParms.OrigLabel(9)
        ReDim Sp.GSParms.ActiveLabel(9)

        'Reset the OrigLabel for the Current GSDesigns
        Sp.GSParms.OrigLabel(1) = "Efficacy Boundary on Count"
        Sp.GSParms.OrigLabel(2) = "Efficacy Boundary on Z-Value"
        Sp.GSParms.OrigLabel(3) = "Futility Boundary on Count"
        Sp.GSParms.OrigLabel(4) = "Futility Boundary on Z-Value"
        Sp.GSParms.OrigLabel(5) = "CDF Like Design"
        Sp.GSParms.OrigLabel(6) = "Stage-wise p-Value"
        Sp.GSParms.OrigLabel(7) = "Overall p-Value"

        ' Design 4 gets both binding labels, design 1 only the efficacy one and design 7 only the
        ' futility one.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            Sp.GSParms.OrigLabel(2) = "Binding Efficacy Boundary on Z-Value"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            Sp.GSParms.OrigLabel(4) = "Binding Futility Boundary on Z-Value"
        End If

        ' Called after every OrigLabel entry, including the binding overrides, has been set.
        Sp.GSParms.BuildActiveLabels()
        ' ReDim leaves all ten entries at 0; SetLineDirections assigns only some of them, so the
        ' rest stay 0. This must come before SetLineDirections, because a later ReDim would clear
        ' its values.
        ReDim Sp.GSParms.LineUpDown(9)

        SetLineDirections(Sp)

        For I = 1 To NumStages
            With PlotArray(I)
                .Text = _subjects(I).Row.ToString
                .W = 1.0#
                .F = 1.0#
                ' Observed Z comes from each stage's own look, but all boundaries below come from
                ' the ActStage look. Example: NumStages 4 and ActStage 2 give Y = _looks(1).Z and
                ' _looks(2).Z for rows 1 and 2, and -1.7E+308 for rows 3 and 4.
                If I <= ActStage Then .Y = _looks(I).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes HiBndZ from BE and BFH and LoBndZ from BH and BFE; 0
                    ' swaps Hi and Lo; any other value assigns none of the four.
                    Select Case _looks(ActStage).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(ActStage).BE.HiBndZ(I)
                            .Eff2 = _looks(ActStage).BH.LoBndZ(I)
                            .Fut1 = _looks(ActStage).BFE.LoBndZ(I)
                            .Fut2 = _looks(ActStage).BFH.HiBndZ(I)
                        Case 0
                            .Eff1 = _looks(ActStage).BE.LoBndZ(I)
                            .Eff2 = _looks(ActStage).BH.HiBndZ(I)
                            .Fut1 = _looks(ActStage).BFE.HiBndZ(I)
                            .Fut2 = _looks(ActStage).BFH.LoBndZ(I)
                    End Select
                    ' The missing-value code, of either sign, is replaced by -1.7E+308, the same
                    ' value used for stages not yet reached.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(ActStage).InfoVal(I)
                    ' N and N1 both take N1(I); N2 is copied separately.
                    .N = _looks(ActStage).N1(I)
                    .N1 = _looks(ActStage).N1(I)
                    .N2 = _looks(ActStage).N2(I)
                    .Look = I
                    ' Each row carries that stage's entry from _crossingFlags.
                    .ZType = _crossingFlags(I)
                End With
                ' Both branches give the same value: GS(0).N was just set to
                ' _looks(ActStage).N1(I), so X equals N1(I) for reached and unreached stages
                ' alike.
                If I > ActStage Then
                    .X = _looks(ActStage).N1(I)
                Else
                    .X = PlotArray(I).GS(0).N
                End If
            End With
        Next I

        ' Skips output when there are no stages. The first argument is 2 here and 0 in the
        ' information plot; the other arguments are shared.
        If NumStages > 0 Then
            Sp.NumRows = NumStages
            PlotFrameLayout.AppendOutputAndPlot(2, Sp, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(WMF_Flow_Chart).V(0), _panelForm)
        End If

    End Sub

    'Builds the Z-value versus information plot
    Private Sub BuildInformationPlot(ByRef ActStage As Integer)

        ' Same layout as BuildSampleSizePlot; the differences are the panel indices, the X
        ' variable, GSPlotType 3 and the first argument to AppendOutputAndPlot.
        Dim I As Integer

        Dim NumStages As Integer = _looks(0).NumStages
        If NumStages < 0 Then Exit Sub

        Dim Sp As New LegendStructures.SpInParmsType
        Sp.CurveFitFlag = 3
        Sp.Formtype = Enums._FormType.GrpSeqFrm
        Sp.VariableLabels = _variableLabelCode

        Dim WMF_Flow_Chart, Output_Form As Integer
        ' Design 1 maps to panels 167 and 168, designs 2 to 9 to pairs from 280 to 295. There is
        ' no Case Else, so an unlisted design leaves both indices at 0.
        Select Case _looks(0).GSDesign
            Case 1
                WMF_Flow_Chart = 167  'This line value = the position in the wmffiles array
                Output_Form = 168
            Case 2
                WMF_Flow_Chart = 280
                Output_Form = 281
            Case 3
                WMF_Flow_Chart = 282
                Output_Form = 283
            Case 4
                WMF_Flow_Chart = 284
                Output_Form = 285
            Case 5
                WMF_Flow_Chart = 286
                Output_Form = 287
            Case 6
                WMF_Flow_Chart = 288
                Output_Form = 289
            Case 7
                WMF_Flow_Chart = 290
                Output_Form = 291
            Case 8
                WMF_Flow_Chart = 292
                Output_Form = 293
            Case 9
                WMF_Flow_Chart = 294
                Output_Form = 295
        End Select

        Sp.NumGroups = 1
        ReDim Sp.GroupName(Sp.NumGroups)
        Sp.GroupName(1) = "Poisson Non-Inferiority"
        Sp.EditInteractive = _panelObjects(Output_Form).V(0)
        Sp.Overlay = 0

        Sp.Labels.XVar = "Information"
        Sp.Labels.YVar = "Z-Value"
        Sp.Labels.LabelT = "Z-Values Versus Count"
        Sp.DataLabelVar = 0
        Sp.Labels.LabelX = Sp.Labels.XVar
        Sp.Labels.LabelY = Sp.Labels.YVar
        Sp.Labels.TextLabel1 = ""
        Sp.OutMsg = Sp.Labels.LabelT

        Sp.Labels.LoadVariableInfo(0, 0, 0)

        Sp.PlotSubType = _panelObjects(WMF_Flow_Chart).PlotSubType
        Sp.ShowRadiusPct = _panelObjects(WMF_Flow_Chart).ShowRadiusPct
        Sp.ShowAlpha = _panelObjects(WMF_Flow_Chart).ShowAlpha
        Sp.ShowNoInt = _panelObjects(WMF_Flow_Chart).ShowNoInt

        Sp.NumRows = NumStages
        Dim PlotArray() As LegendStructures.PlotArrayType
        ReDim PlotArray(NumStages)

        ' GSPlotType is 3 here versus 2 in the count plot; the crossed-boundary settings are the
        ' same.
        Sp.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
        Sp.GSParms.GSPlotType = 3  ' Z-Value VS Information
        Sp.GSParms.CrossedEfficacy = 3
        Sp.GSParms.CrossedFutility = 2
        Sp.GSParms.GSDesign = _looks(0).GSDesign
        Sp.GSParms.GSDirection = _looks(0).AlternativeHypo

        ReDim Sp.GSParms.OrigLabel(9)
        ReDim Sp.GSParms.ActiveLabel(9)

        'Reset the OrigLabel for the Current GSDesigns
        Sp.GSParms.OrigLabel(1) = "Efficacy Boundary on Count"
        Sp.GSParms.OrigLabel(2) = "Efficacy Boundary on Z-Value"
        Sp.GSParms.OrigLabel(3) = "Futility Boundary on Count"
        Sp.GSParms.OrigLabel(4) = "Futility Boundary on Z-Value"
        Sp.GSParms.OrigLabel(5) = "CDF Like Design"
        Sp.GSParms.OrigLabel(6) = "Stage-wise p-Value"
        Sp.GSParms.OrigLabel(7) = "Overall p-Value"

        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            Sp.GSParms.OrigLabel(2) = "Binding Efficacy Boundary on Z-Value"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            Sp.GSParms.OrigLabel(4) = "Binding Futility Boundary on Z-Value"
        End If

        Sp.GSParms.BuildActiveLabels()
        ' As in the count plot, LineUpDown is reset to zeros just before SetLineDirections fills
        ' it.
        ReDim Sp.GSParms.LineUpDown(9)

        SetLineDirections(Sp)

        For I = 1 To NumStages
            With PlotArray(I)
                .Text = _subjects(I).Row.ToString
                .W = 1.0#
                .F = 1.0#
                ' Y follows the same rule as the count plot: observed Z for stages up to ActStage,
                ' -1.7E+308 after.
                If I <= ActStage Then .Y = _looks(I).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    Select Case _looks(ActStage).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(ActStage).BE.HiBndZ(I)
                            .Eff2 = _looks(ActStage).BH.LoBndZ(I)
                            .Fut1 = _looks(ActStage).BFE.LoBndZ(I)
                            .Fut2 = _looks(ActStage).BFH.HiBndZ(I)
                        Case 0
                            .Eff1 = _looks(ActStage).BE.LoBndZ(I)
                            .Eff2 = _looks(ActStage).BH.HiBndZ(I)
                            .Fut1 = _looks(ActStage).BFE.HiBndZ(I)
                            .Fut2 = _looks(ActStage).BFH.LoBndZ(I)
                    End Select
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(ActStage).InfoVal(I)
                    .N = _looks(ActStage).N1(I)
                    .N1 = _looks(ActStage).N1(I)
                    .N2 = _looks(ActStage).N2(I)
                    .Look = I
                    .ZType = _crossingFlags(I)
                End With
                ' Both branches yield InfoVal(I) from the ActStage look, since GS(0).Info was set
                ' from it just above.
                If I > ActStage Then
                    .X = _looks(ActStage).InfoVal(I)
                Else
                    .X = PlotArray(I).GS(0).Info
                End If
            End With
        Next I


        If NumStages > 0 Then
            Sp.NumRows = NumStages
            ' First argument 0, unlike 2 in the count plot.
            PlotFrameLayout.AppendOutputAndPlot(0, Sp, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(WMF_Flow_Chart).V(0), _panelForm)
        End If

    End Sub

    ''' <summary>
    ''' Sets entries 2 to 5 of Sp.GSParms.LineUpDown from the design and the alternative hypothesis
    ''' in look 0. It relies on the caller having just ReDimmed the array, so any entry it skips
    ''' stays 0.
    ''' </summary>
    Private Sub SetLineDirections(ByRef Sp As LegendStructures.SpInParmsType)

        ' Testdir is AlternativeHypo, with cases 1 and 2; this differs from TestDirection (1 or
        ' 0), which picks the boundary arrays in the plot loops. Any other value leaves the
        ' direction-dependent entries at 0.
        Dim Testdir As Integer = _looks(0).AlternativeHypo

        Select Case _looks(0).GSDesign
            Case 1
                '"Efficacy Boundary","Efficacy Boundary#1","Futility Boundary",
                '"Futility Boundary#1(Cap=Solid,Line=Dash,Cap=Dash)"
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(2) = 0
                    Case 2
                        Sp.GSParms.LineUpDown(2) = 1
                End Select
            ' Design 2 ignores Testdir and always sets entry 2 to 1 and entry 3 to 0, matching the
            ' reset value.
            Case 2
                '"Futility Boundary","Futility Boundary#1(Cap=Dash,Line=Solid,Cap=Dash)"
                Sp.GSParms.LineUpDown(2) = 1
                Sp.GSParms.LineUpDown(3) = 0
            Case 3
                '"Efficacy Boundary","Efficacy Boundary#1","Futility Boundary",
                '"Futility Boundary#1(Cap=Solid,Line=Dash,Cap=Dash)"
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(2) = 0
                        Sp.GSParms.LineUpDown(3) = 1
                    Case 2
                        Sp.GSParms.LineUpDown(2) = 1
                        Sp.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                '"Efficacy Boundary","Efficacy Boundary#2","Futility Boundary",
                '"Futility Boundary#2(Cap=Solid,Line=Dash,Cap=Dash)"
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(2) = 0
                        Sp.GSParms.LineUpDown(4) = 1
                    Case 2
                        Sp.GSParms.LineUpDown(2) = 1
                        Sp.GSParms.LineUpDown(4) = 0
                End Select
            ' Design 5 also ignores Testdir and gives entries 2 to 5 the values 1, 0, 0, 1.
            Case 5
                '"Efficacy Boundary","Futility Boundary#1(Cap=Dash,Line=Solid,Cap=Dash)",
                '"Futility Boundary#2(Cap=Dash,Line=Solid,Cap=Dash)","CDF Like Design##"
                Sp.GSParms.LineUpDown(2) = 1
                Sp.GSParms.LineUpDown(4) = 0
                Sp.GSParms.LineUpDown(3) = 0
                Sp.GSParms.LineUpDown(5) = 1
            ' Design 6 sets all four entries. Example: Testdir 2 gives entries 2, 3, 4, 5 the
            ' values 1, 0, 0, 1, and Testdir 1 inverts each.
            Case 6
                '"Efficacy Boundary","Futility Boundary#2(Cap=Dash,Line=Solid,Cap=Dash)",
                '"Futility Boundary#1(Cap=Solid,Line=Dash,Cap=Dash)","CDF Like Design##"
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(2) = 0
                        Sp.GSParms.LineUpDown(4) = 1
                        Sp.GSParms.LineUpDown(3) = 1
                        Sp.GSParms.LineUpDown(5) = 0
                    Case 2
                        Sp.GSParms.LineUpDown(2) = 1
                        Sp.GSParms.LineUpDown(4) = 0
                        Sp.GSParms.LineUpDown(3) = 0
                        Sp.GSParms.LineUpDown(5) = 1
                End Select
            ' Design 7 sets only entry 4: 1 for Testdir 1 and 0 for Testdir 2.
            Case 7
                '"Efficacy Boundary","Futility Boundary#2(Cap=Dash,Line=Solid,Cap=Dash)",
                '"Futility Boundary#3(Cap=Dash,Line=Solid,Cap=Dash)","CDF Like Design##"
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(4) = 1
                    Case 2
                        Sp.GSParms.LineUpDown(4) = 0
                End Select
            ' Design 8 ignores Testdir; entry 4 stays 0 and entry 5 becomes 1.
            Case 8
                Sp.GSParms.LineUpDown(4) = 0
                Sp.GSParms.LineUpDown(5) = 1
            ' Design 9 sets entries 4 and 5 to opposite values: 1 and 0 for Testdir 1, and 0 and 1
            ' for Testdir 2.
            Case 9
                Select Case Testdir
                    Case 1
                        Sp.GSParms.LineUpDown(4) = 1
                        Sp.GSParms.LineUpDown(5) = 0
                    Case 2
                        Sp.GSParms.LineUpDown(4) = 0
                        Sp.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

#End Region


#End Region

End Class
End Namespace
