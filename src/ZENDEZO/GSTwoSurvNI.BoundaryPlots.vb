' Turns the group-sequential look data into a boundary chart for the survival comparison, in two
' forms. One form puts each look's index on the X axis and the other puts its combined sample size
' there. Both methods read the design, stage count and observed Z values from _looks(0) and from
' looks 1..nlook. They take every stage's boundaries and sizes from the look at nlook, and the
' display options from a pair of _panelObjects entries chosen by design. Each fills a
' SpInParmsType and a PlotArrayType array, then passes them to PlotFrameLayout.AppendOutputAndPlot
' with a plot type of 1 or 2 that matches GSParms.GSPlotType.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>
    ''' Plots one row per planned stage against the stage number. Observed Z values are shown only
    ''' for stages up to nlook. All boundary, information, time and size columns come from
    ''' _looks(nlook). nlook is passed ByRef but is only read here.
    ''' </summary>
    Private Sub BuildGroupSeqPlot2(ByRef nlook As Integer)
        
        Dim plt As Integer
        Dim noplt As Integer
        ' The planned stage count sets both the array size and the loop bound. A negative count
        ' leaves without plotting, and a count of zero runs through but is stopped by the numl > 0
        ' test before output.
        Dim numl As Integer = _looks(0).NumStages
        If numl < 0 Then
            Exit Sub
        End If

        Dim SPInParms As LegendStructures.SpInParmsType
        SPInParms.CurveFitFlag = 3
        SPInParms.Formtype = Enums._FormType.GrpSeqFrm
        SPInParms.VariableLabels = _variableLabels
        ' Each design code 1 to 9 maps to a pair of panel indices. plt supplies the plot options
        ' and output setting, and noplt, the next index, supplies the interactive-edit flag. Any
        ' other design code leaves both at 0, so _panelObjects(0) is read.
        Select Case _looks(0).GSDesign
            Case 1
                plt = 110
                noplt = 111
            Case 2
                plt = 240
                noplt = 241
            Case 3
                plt = 242
                noplt = 243
            Case 4
                plt = 244
                noplt = 245
            Case 5
                plt = 246
                noplt = 247
            Case 6
                plt = 248
                noplt = 249
            Case 7
                plt = 250
                noplt = 251
            Case 8
                plt = 252
                noplt = 253
            Case 9
                plt = 254
                noplt = 255
        End Select

        SPInParms.NumGroups = 1
        ReDim SPInParms.GroupName(SPInParms.NumGroups)
        SPInParms.GroupName(1) = "Response Boundaries for Boundary Plot"
        ' EditInteractive comes from the companion panel, while the show options and final output
        ' flag below come from the plt panel.
        SPInParms.EditInteractive = _panelObjects(noplt).V(0)

        SPInParms.Overlay = 0
        SPInParms.Labels.XVar = "Effect Boundary Time"
        SPInParms.Labels.YVar = "Proportion Surviving"
        SPInParms.Labels.LabelT = "Response Boundary Plot"
        SPInParms.DataLabelVar = 0
        SPInParms.Labels.LabelX = SPInParms.Labels.XVar
        SPInParms.Labels.LabelY = SPInParms.Labels.YVar
        SPInParms.Labels.TextLabel1 = ""
        SPInParms.OutMsg = SPInParms.Labels.LabelT
        SPInParms.Labels.LoadVariableInfo(0, 0, 0)

        With _panelObjects(plt)
            SPInParms.PlotSubType = .PlotSubType
            SPInParms.ShowRadiusPct = .ShowRadiusPct
            SPInParms.ShowAlpha = .ShowAlpha
            SPInParms.ShowNoInt = .ShowNoInt
        End With
        SPInParms.NumRows = numl
        ' The array is declared with upper bound numl, so it holds numl + 1 slots; the loop fills
        ' only 1..numl and leaves slot 0 at its defaults.
        Dim SPPlotdata(numl) As LegendStructures.PlotArrayType
        ' The per-plot overrides that follow are written to the result of Clone, not to
        ' _groupSequential.GSParms itself.
        SPInParms.GSParms = _groupSequential.GSParms.Clone
        SPInParms.GSParms.GSPlotType = 1
        SPInParms.GSParms.CrossedEfficacy = 3
        SPInParms.GSParms.CrossedFutility = 2
        SPInParms.GSParms.GSDesign = _looks(0).GSDesign
        SPInParms.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Both label arrays run 0..9, but only slots 1 to 7 get text here; slots 0, 8 and 9 stay
        ' empty.
        ReDim SPInParms.GSParms.OrigLabel(9), SPInParms.GSParms.ActiveLabel(9)
        SPInParms.GSParms.OrigLabel(1) = "1-Sided Efficacy Boundary"
        SPInParms.GSParms.OrigLabel(2) = "2-Sided Efficacy Lower Boundary"
        SPInParms.GSParms.OrigLabel(3) = "2-Sided Efficacy Upper Boundary"
        SPInParms.GSParms.OrigLabel(4) = "1-Sided Inefficacy Boundary"
        SPInParms.GSParms.OrigLabel(5) = "2-Sided Inefficacy Lower Boundary"
        SPInParms.GSParms.OrigLabel(6) = "1-Sided Proportion Boundary"
        SPInParms.GSParms.OrigLabel(7) = "2-Sided Proportion Boundary"
        ' Designs 1 and 4 reuse slot 2 for a one-sided proportion label in place of the two-sided
        ' lower efficacy label.
        If (_looks(0).GSDesign = 1) Or (_looks(0).GSDesign = 4) Then
            SPInParms.GSParms.OrigLabel(2) = "1-Sided Proportion Boundary"
        End If
        ' Designs 4 and 7 rename slot 4. Design 4 therefore gets both overrides, while design 1 or
        ' 7 gets only one.
        If (_looks(0).GSDesign = 7) Or (_looks(0).GSDesign = 4) Then
            SPInParms.GSParms.OrigLabel(4) = "Inefficacy Lower Boundary"
        End If
        ' Called only after every OrigLabel entry, including the design-specific overrides, is
        ' final, so it works from the finished set of labels.
        SPInParms.GSParms.BuildActiveLabels()

        ' LineUpDown is sized to 0..9 before SetLineUpDown receives SPInParms, matching the label
        ' arrays above.
        ReDim SPInParms.GSParms.LineUpDown(9)
        SetLineUpDown(SPInParms)
        ' J is both the stage number and the row index. For example, with numl = 4 and nlook = 2,
        ' rows 1 and 2 get observed Z values and rows 3 and 4 get the -1.7E+308 marker.
        For J = 1 To numl
            With SPPlotdata(J)

                .Text = _subjects(J).Row.ToString
                .W = 1
                .F = 1
                .X = J
                ' Looks already reached carry an observed Z. Later planned looks get -1.7E+308,
                ' the same no-data marker used for missing boundaries below.
                If J <= nlook Then
                    .Y = _looks(J).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes the high bound of BE and BFH and the low bound of BH
                    ' and BFE; direction 0 swaps every high and low. Any other value assigns no
                    ' boundary here.
                    Select Case _looks(nlook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(nlook).BE.HiBndZ(J)
                            .Eff2 = _looks(nlook).BH.LoBndZ(J)
                            .Fut1 = _looks(nlook).BFE.LoBndZ(J)
                            .Fut2 = _looks(nlook).BFH.HiBndZ(J)

                        Case 0
                            .Eff1 = _looks(nlook).BE.LoBndZ(J)
                            .Eff2 = _looks(nlook).BH.HiBndZ(J)
                            .Fut1 = _looks(nlook).BFE.HiBndZ(J)
                            .Fut2 = _looks(nlook).BFH.LoBndZ(J)
                    End Select
                    ' A boundary equal to _missingValue with either sign becomes -1.7E+308, so one
                    ' marker stands for "no boundary" whatever sign the source used.
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308
                    ' Information, time and sample sizes for every stage, including future ones,
                    ' come from the current look's projected arrays, indexed by stage J.
                    .Info = _looks(nlook).InfoVal(J)
                    .Time = _looks(nlook).TimeVal(J)
                    .N = _looks(nlook).N1(J) + _looks(nlook).N2(J)
                    .N1 = _looks(nlook).N1(J)
                    .N2 = _looks(nlook).N2(J)
                    .Look = J
                    .ZType = _zTypes(J)
                End With
            End With
        Next J
        ' Output happens only when at least one stage exists. The trailing argument 1 matches
        ' GSPlotType = 1 set above.
        If (numl > 0) Then
            SPInParms.NumRows = numl
            PlotFrameLayout.AppendOutputAndPlot(1, SPInParms, SPPlotdata, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plt).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Builds the same boundary chart as BuildGroupSeqPlot2, but with the combined sample size on
    ''' the X axis. It uses its own design-to-panel index pairs and GSPlotType 2.
    ''' </summary>
    Private Sub BuildGroupSeqPlotByN(ByRef nlook As Integer)
        
        Dim plt As Integer
        Dim noplt As Integer

        Dim numl As Integer = _looks(0).NumStages
        If numl < 0 Then
            Exit Sub
        End If
        Dim SPInParms As LegendStructures.SpInParmsType
        SPInParms.CurveFitFlag = 3
        SPInParms.Formtype = Enums._FormType.GrpSeqFrm
        SPInParms.VariableLabels = _variableLabels
        ' The panel index pairs differ from the time-based chart: design 1 uses 164/165, and
        ' designs 2 to 9 use 260 to 275 in consecutive pairs.
        Select Case _looks(0).GSDesign
            Case 1
                plt = 164
                noplt = 165
            Case 2
                plt = 260
                noplt = 261
            Case 3
                plt = 262
                noplt = 263
            Case 4
                plt = 264
                noplt = 265
            Case 5
                plt = 266
                noplt = 267
            Case 6
                plt = 268
                noplt = 269
            Case 7
                plt = 270
                noplt = 271
            Case 8
                plt = 272
                noplt = 273
            Case 9
                plt = 274
                noplt = 275
        End Select

        SPInParms.NumGroups = 1
        ReDim SPInParms.GroupName(SPInParms.NumGroups)
        SPInParms.GroupName(1) = "Response Boundaries for Boundary Plot"
        SPInParms.EditInteractive = _panelObjects(noplt).V(0)

        SPInParms.Overlay = 0
        ' Only the X-axis label differs from the time-based chart; the title, Y label and group
        ' name are the same.
        SPInParms.Labels.XVar = "Effect Boundary Number of Patients"
        SPInParms.Labels.YVar = "Proportion Surviving"
        SPInParms.Labels.LabelT = "Response Boundary Plot"
        SPInParms.DataLabelVar = 0
        SPInParms.Labels.LabelX = SPInParms.Labels.XVar
        SPInParms.Labels.LabelY = SPInParms.Labels.YVar
        SPInParms.Labels.TextLabel1 = ""
        SPInParms.OutMsg = SPInParms.Labels.LabelT
        SPInParms.Labels.LoadVariableInfo(0, 0, 0)

        With _panelObjects(plt)
            SPInParms.PlotSubType = .PlotSubType
            SPInParms.ShowRadiusPct = .ShowRadiusPct
            SPInParms.ShowAlpha = .ShowAlpha
            SPInParms.ShowNoInt = .ShowNoInt
        End With
        SPInParms.NumRows = numl
        Dim SPPlotdata(numl) As LegendStructures.PlotArrayType
        SPInParms.GSParms = _groupSequential.GSParms.Clone
        ' GSPlotType 2 marks this as the sample-size chart and matches the first argument passed
        ' to AppendOutputAndPlot below.
        SPInParms.GSParms.GSPlotType = 2
        SPInParms.GSParms.CrossedEfficacy = 3
        SPInParms.GSParms.CrossedFutility = 2
        SPInParms.GSParms.GSDesign = _looks(0).GSDesign
        SPInParms.GSParms.GSDirection = _looks(0).AlternativeHypo

        ReDim SPInParms.GSParms.OrigLabel(9), SPInParms.GSParms.ActiveLabel(9)
        SPInParms.GSParms.OrigLabel(1) = "1-Sided Efficacy Boundary"
        SPInParms.GSParms.OrigLabel(2) = "2-Sided Efficacy Lower Boundary"
        SPInParms.GSParms.OrigLabel(3) = "2-Sided Efficacy Upper Boundary"
        SPInParms.GSParms.OrigLabel(4) = "1-Sided Inefficacy Boundary"
        SPInParms.GSParms.OrigLabel(5) = "2-Sided Inefficacy Lower Boundary"
        SPInParms.GSParms.OrigLabel(6) = "1-Sided Proportion Boundary"
        SPInParms.GSParms.OrigLabel(7) = "2-Sided Proportion Boundary"
        If (_looks(0).GSDesign = 1) Or (_looks(0).GSDesign = 4) Then
            SPInParms.GSParms.OrigLabel(2) = "1-Sided Proportion Boundary"
        End If
        If (_looks(0).GSDesign = 7) Or (_looks(0).GSDesign = 4) Then
            SPInParms.GSParms.OrigLabel(4) = "Inefficacy Lower Boundary"
        End If
        SPInParms.GSParms.BuildActiveLabels()

        ReDim SPInParms.GSParms.LineUpDown(9)
        SetLineUpDown(SPInParms)
        For J = 1 To numl
            With SPPlotdata(J)

                .Text = _subjects(J).Row.ToString
                .W = 1
                .F = 1
                ' Unlike the time-based chart, X is not set here. It is assigned at the end of the
                ' inner block, once GS(0).N is known.
                If J <= nlook Then
                    .Y = _looks(J).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1

                ReDim .GS(0)
                With .GS(0)
                    ' The boundary selection by TestDirection and the missing-value replacement
                    ' below work exactly as in BuildGroupSeqPlot2.
                    Select Case _looks(nlook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(nlook).BE.HiBndZ(J)
                            .Eff2 = _looks(nlook).BH.LoBndZ(J)
                            .Fut1 = _looks(nlook).BFE.LoBndZ(J)
                            .Fut2 = _looks(nlook).BFH.HiBndZ(J)

                        Case 0
                            .Eff1 = _looks(nlook).BE.LoBndZ(J)
                            .Eff2 = _looks(nlook).BH.HiBndZ(J)
                            .Fut1 = _looks(nlook).BFE.HiBndZ(J)
                            .Fut2 = _looks(nlook).BFH.LoBndZ(J)
                    End Select
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308
                    .Info = _looks(nlook).InfoVal(J)
                    .Time = _looks(nlook).TimeVal(J)
                    .N = _looks(nlook).N1(J) + _looks(nlook).N2(J)
                    .N1 = _looks(nlook).N1(J)
                    .N2 = _looks(nlook).N2(J)
                    .Look = J
                    .ZType = _zTypes(J)
                    ' SPPlotdata(J) is named explicitly because the inner With targets .GS(0).
                    ' Both branches give N1(J) + N2(J) from _looks(nlook); for example, N1 = 40
                    ' and N2 = 45 give X = 85 for stage J.
                    If J > nlook Then
                        SPPlotdata(J).X = _looks(nlook).N1(J) + _looks(nlook).N2(J)
                    Else
                        SPPlotdata(J).X = SPPlotdata(J).GS(0).N
                    End If
                End With
            End With
        Next
        ' The trailing argument 2 matches GSPlotType = 2. The plot count, file name and output
        ' flag are the same sources as in the time-based chart.
        If (numl > 0) Then
            SPInParms.NumRows = numl
            PlotFrameLayout.AppendOutputAndPlot(2, SPInParms, SPPlotdata, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plt).V(0), _panelForm)
        End If
    End Sub

End Class
End Namespace
