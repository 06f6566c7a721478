' Two routines build group-sequential efficacy boundary plots from the per-look results in _looks,
' and each hands the finished plot to PlotFrameLayout.AppendOutputAndPlot. Each one fills a
' SpInParmsType settings record and one PlotArrayType row per stage. The design number in
' _looks(0).GSDesign picks the panel-object slots that hold the display options and edit flag.
' Each routine starts from a clone of GroupSeq.GSParms, sets the labels, and calls SetLineUpDown
' before filling the rows. ProbScaleEffPlotArrays puts the look number on the X axis (plot type
' 1), and BuildEfficacyPlot puts the combined sample size N1+N2 there (plot type 2).
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissons

        ''' <summary>
        ''' StgIdx is the current stage. Observed Z values are plotted only for looks up to StgIdx,
        ''' and every boundary and sample-size value is read from _looks(StgIdx). The routine never
        ''' assigns StgIdx, even though it is passed ByRef.
        ''' </summary>
        Private Sub ProbScaleEffPlotArrays(ByRef StgIdx As Int32)

            '   Efficacy Only Plots on Probability Scale

            Dim SpInParms As SpInParmsType
            Dim PlotArray() As PlotArrayType                   'Plot Array
            Dim i As Int32
            ' Element 0 of _looks supplies the design-level settings (stage count, design,
            ' direction), while elements 1..NumStages supply the observed Z of each look.
            Dim NumStages As Int32 = _looks(0).NumStages 'number of stages

            Dim PlotPtr As Int32
            Dim ParmPtr As Int32

            ' Only a negative count exits here. A count of zero still builds the settings, but the
            ' final NumStages > 0 check skips the plot call.
            If NumStages < 0 Then
                Exit Sub
            End If
            '   Set Values in Spinner Parameters Structure for Plot
            With SpInParms
                .CurveFitFlag = 3                                    'Set for Displaying Curves
                .Formtype = Enums._FormType.GrpSeqFrm
                .VariableLabels = VariableLabels           'variable labels

                ' Design 1 maps to panel objects 110/111, and designs 2 to 9 map to 240 + 2*(d-2)
                ' and the next slot, so design 5 gives 246/247. Any other design value leaves both
                ' pointers at zero.
                Select Case _looks(0).GSDesign
                    Case 1
                        PlotPtr = 110
                        ParmPtr = 111
                    Case 2
                        PlotPtr = 240
                        ParmPtr = 241
                    Case 3
                        PlotPtr = 242
                        ParmPtr = 243
                    Case 4
                        PlotPtr = 244
                        ParmPtr = 245
                    Case 5
                        PlotPtr = 246
                        ParmPtr = 247
                    Case 6
                        PlotPtr = 248
                        ParmPtr = 249
                    Case 7
                        PlotPtr = 250
                        ParmPtr = 251
                    Case 8
                        PlotPtr = 252
                        ParmPtr = 253
                    Case 9
                        PlotPtr = 254
                        ParmPtr = 255
                End Select

                .NumGroups = 1 'number of groups
                ' ReDim to NumGroups gives indices 0..1, and only index 1 is filled, keeping the
                ' 1-based numbering used for the plot rows.
                ReDim .GroupName(.NumGroups) 'set to one group
                .GroupName(1) = "Probability Scale"
                ' The interactive-edit flag comes from the first value of the parameter panel
                ' object paired with this design's plot panel.
                .EditInteractive = CInt(_panelObjects(ParmPtr).V(0))
                .Overlay = 0       'Don't Overlay
                .Labels.XVar = "Look"            'X axis label
                .Labels.YVar = "Test Statistic" 'used as a variable identifier
                .Labels.LabelT = "Product Limit Method"
                .DataLabelVar = 0   'Turn Off Variable and Graph Label Display
                .Labels.LabelX = .Labels.XVar     'Set X axis label
                .Labels.LabelY = .Labels.YVar  'Set Y axis label
                .Labels.TextLabel1 = ""     'Default No Footnote
                .OutMsg = .Labels.LabelT         'Return Label
                .Labels.LoadVariableInfo(0, 0, 0)
                ' The plot subtype and the radius, alpha and no-interval display options are
                ' copied from the plot panel object chosen above.
                With _panelObjects(PlotPtr)               'Panel Object
                    SpInParms.PlotSubType = .PlotSubType
                    SpInParms.ShowRadiusPct = .ShowRadiusPct
                    SpInParms.ShowAlpha = .ShowAlpha
                    SpInParms.ShowNoInt = .ShowNoInt

                End With
                .NumRows = NumStages
            End With

            ' The array spans 0..NumStages, and the loop fills only rows 1..NumStages.
            ReDim PlotArray(NumStages)

            ' Changes below are made to the object returned by Clone rather than to
            ' GroupSeq.GSParms itself.
            SpInParms.GSParms = CType(GroupSeq.GSParms.Clone, SPL_GSType)
            With SpInParms.GSParms
                .GSPlotType = 1
                .CrossedEfficacy = 3
                .CrossedFutility = 2
                .GSDesign = _looks(0).GSDesign
                .GSDirection = _looks(0).AlternativeHypo
                ' Both arrays span 0..9. Labels 1 to 7 are set here, and 0, 8 and 9 are left
                ' empty.
                ReDim .OrigLabel(9)
                ReDim .ActiveLabel(9)
                .OrigLabel(1) = "Test Statistic Critical Values"
                .OrigLabel(2) = "One-Sided Critical Values"
                .OrigLabel(3) = "One-Sided Alpha Level"
                .OrigLabel(4) = "One-Sided Alpha Spent"
                .OrigLabel(5) = "One-Sided Alpha Remaining"
                .OrigLabel(6) = "Efficacy Z-Value"
                .OrigLabel(7) = "Futility Z-Value"

                ' Design 4 satisfies both this test and the next one, so it replaces labels 2 and
                ' 4.
                If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
                    .OrigLabel(2) = "One Sided Boundary at Stage k"
                End If
                If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
                    .OrigLabel(4) = "One Sided Boundary at Stage k+1"
                End If
                ' Called only after the design-specific overrides so that it works from the final
                ' label text.
                .BuildActiveLabels()
                ' A fresh ten-element array is in place before SetLineUpDown receives the whole
                ' settings record.
                .LineUpDown = New Int32(9) {}
            End With

            SetLineUpDown(SpInParms)

            '   Set Plot Array
            For i = 1 To NumStages 'cycle through analysis
                PlotArray(i).Text = Subjects(i).Row.ToString
                PlotArray(i).W = 1
                PlotArray(i).F = 1
                PlotArray(i).X = i
                ' With NumStages = 4 and StgIdx = 2, rows 1 and 2 take Z from _looks(1) and
                ' _looks(2). Rows 3 and 4 get -1.7E+308, which is the value this file uses
                ' wherever a point has no value.
                If i <= StgIdx Then
                    PlotArray(i).Y = _looks(i).Z 'y value to be displayed
                Else
                    PlotArray(i).Y = -1.7E+308
                End If
                PlotArray(i).Group = 1

                ReDim PlotArray(i).GS(0)
                With PlotArray(i).GS(0)
                    ' With direction 1, efficacy uses BE's upper bound with BH's lower bound, and
                    ' futility uses BFE's lower bound with BFH's upper bound. Direction 0 swaps
                    ' every upper and lower choice, and any other value leaves the four fields
                    ' unset by this block.
                    Select Case _looks(StgIdx).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(StgIdx).BE.HiBndZ(i)
                            .Eff2 = _looks(StgIdx).BH.LoBndZ(i)
                            .Fut1 = _looks(StgIdx).BFE.LoBndZ(i)
                            .Fut2 = _looks(StgIdx).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = _looks(StgIdx).BE.LoBndZ(i)
                            .Eff2 = _looks(StgIdx).BH.HiBndZ(i)
                            .Fut1 = _looks(StgIdx).BFE.HiBndZ(i)
                            .Fut2 = _looks(StgIdx).BFH.LoBndZ(i)
                    End Select

                    ' A boundary equal to plus or minus MissingValue is turned into the same
                    ' -1.7E+308 placeholder used for unobserved Z values.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then
                        .Fut2 = -1.7E+308
                    End If
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then
                        .Eff2 = -1.7E+308
                    End If

                    ' Information and sample sizes for every row, including looks after StgIdx,
                    ' come from the arrays of the current stage's look.
                    .Info = _looks(StgIdx).InfoVal(i)
                    .N = _looks(StgIdx).N1(i) + _looks(StgIdx).N2(i)
                    .N1 = _looks(StgIdx).N1(i)
                    .N2 = _looks(StgIdx).N2(i)
                    .Look = i
                    .ZType = ZTypes(i)
                End With
            Next i


            ' NumRows is set again just before the call, and nothing is plotted when there are no
            ' stages.
            If NumStages > 0 Then
                SpInParms.NumRows = NumStages
                ' The leading 1 matches GSPlotType 1, the look-number plot. The value of the plot
                ' panel object is passed along with the group-sequential plot count and file name.
                Call PlotFrameLayout.AppendOutputAndPlot(1, SpInParms, PlotArray, GroupSeq.NumPlots1, GroupSeq.WmfName1, _panelObjects(PlotPtr).V(0), PanelForm)
            End If

        End Sub '	ProbScaleEffPlotArrays

        ''' <summary>
        ''' This routine follows the same steps as ProbScaleEffPlotArrays, but it uses panel slots
        ''' 164/165 and 260 to 275, the "Samples" axis and plot type 2. Its X value is the combined
        ''' sample size rather than the look number.
        ''' </summary>
        Private Sub BuildEfficacyPlot(ByRef StgIdx As Int32)

            '   Efficacy Only Plot, use as reading data into spreadsheet for spinner and into array for panel object plots
            Dim SpInParms As SpInParmsType
            Dim PlotArray() As PlotArrayType 'Plot Array
            Dim i As Int32
            Dim NumStages As Int32 = _looks(0).NumStages 'number of stages

            Dim PlotPtr As Int32
            Dim ParmPtr As Int32

            If NumStages < 0 Then
                Exit Sub
            End If

            '   Set Values in Spinner Parameters Structure for Plot
            With SpInParms
                .CurveFitFlag = 3                                    'Set for Displaying Curves
                .Formtype = Enums._FormType.GrpSeqFrm
                .VariableLabels = VariableLabels           'variable labels

                ' Design 1 maps to 164/165, and designs 2 to 9 map to 260 + 2*(d-2) and the next
                ' slot, so design 3 gives 262/263. Any other value leaves both pointers at zero.
                Select Case _looks(0).GSDesign
                    Case 1
                        PlotPtr = 164
                        ParmPtr = 165
                    Case 2
                        PlotPtr = 260
                        ParmPtr = 261
                    Case 3
                        PlotPtr = 262
                        ParmPtr = 263
                    Case 4
                        PlotPtr = 264
                        ParmPtr = 265
                    Case 5
                        PlotPtr = 266
                        ParmPtr = 267
                    Case 6
                        PlotPtr = 268
                        ParmPtr = 269
                    Case 7
                        PlotPtr = 270
                        ParmPtr = 271
                    Case 8
                        PlotPtr = 272
                        ParmPtr = 273
                    Case 9
                        PlotPtr = 274
                        ParmPtr = 275
                End Select
                .NumGroups = 1 'number of groups
                ReDim .GroupName(.NumGroups) 'set to one group
                .GroupName(1) = "Probability Scale"
                .EditInteractive = CInt(_panelObjects(ParmPtr).V(0))
                .Overlay = 0      'Don't Overlay
                ' The X axis here is sample size, unlike the look axis of the probability-scale
                ' plot.
                .Labels.XVar = "Samples" 'X axis label
                .Labels.YVar = "Test Statistic" 'used as a variable identifier
                .Labels.LabelT = "Product Limit Method"
                .DataLabelVar = 0 'Turn Off Variable and Graph Label Display
                .Labels.LabelX = .Labels.XVar 'Set X axis label
                .Labels.LabelY = .Labels.YVar  'Set Y axis label
                .Labels.TextLabel1 = "" 'Default No Footnote
                .OutMsg = .Labels.LabelT  'Return Label
                .Labels.LoadVariableInfo(0, 0, 0)
                With _panelObjects(PlotPtr)               'Panel Object
                    SpInParms.PlotSubType = .PlotSubType
                    SpInParms.ShowRadiusPct = .ShowRadiusPct
                    SpInParms.ShowAlpha = .ShowAlpha
                    SpInParms.ShowNoInt = .ShowNoInt

                End With
                .NumRows = NumStages
            End With

            ReDim PlotArray(NumStages)

            SpInParms.GSParms = CType(GroupSeq.GSParms.Clone, SPL_GSType)

            '   Set GS Plotting Parameters
            With SpInParms.GSParms
                ' This value must agree with the first argument of AppendOutputAndPlot below.
                .GSPlotType = 2 'Efficacy Only Plot "Product Limit Method"
                .CrossedEfficacy = 3
                .CrossedFutility = 2
                .GSDesign = _looks(0).GSDesign
                .GSDirection = _looks(0).AlternativeHypo
                ReDim .OrigLabel(9)
                ReDim .ActiveLabel(9)
                .OrigLabel(1) = "Test Statistic Critical Values"
                .OrigLabel(2) = "One-Sided Critical Values"
                .OrigLabel(3) = "One-Sided Alpha Level"
                .OrigLabel(4) = "One-Sided Alpha Spent"
                .OrigLabel(5) = "One-Sided Alpha Remaining"
                .OrigLabel(6) = "Efficacy Z-Value"
                .OrigLabel(7) = "Futility Z-Value"

                If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
                    .OrigLabel(2) = "One Sided Boundary at Stage k"
                End If
                If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
                    .OrigLabel(4) = "One Sided Boundary at Stage k+1"
                End If
                .BuildActiveLabels()
                .LineUpDown = New Int32(9) {}
            End With

            SetLineUpDown(SpInParms)

            '   Set Plot Array
            For i = 1 To NumStages 'cycle through analysis
                PlotArray(i).Text = Subjects(i).Row.ToString
                PlotArray(i).W = 1
                PlotArray(i).F = 1
                ' Looks after StgIdx keep the -1.7E+308 placeholder instead of an observed Z.
                If i <= StgIdx Then
                    PlotArray(i).Y = _looks(i).Z 'y value to be displayed
                Else
                    PlotArray(i).Y = -1.7E+308
                End If
                PlotArray(i).Group = 1

                ReDim PlotArray(i).GS(0)
                With PlotArray(i).GS(0)
                    ' Boundary selection by test direction is the same as in
                    ' ProbScaleEffPlotArrays.
                    Select Case _looks(StgIdx).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(StgIdx).BE.HiBndZ(i)
                            .Eff2 = _looks(StgIdx).BH.LoBndZ(i)
                            .Fut1 = _looks(StgIdx).BFE.LoBndZ(i)
                            .Fut2 = _looks(StgIdx).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = _looks(StgIdx).BE.LoBndZ(i)
                            .Eff2 = _looks(StgIdx).BH.HiBndZ(i)
                            .Fut1 = _looks(StgIdx).BFE.HiBndZ(i)
                            .Fut2 = _looks(StgIdx).BFH.LoBndZ(i)
                    End Select

                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then
                        .Fut2 = -1.7E+308
                    End If
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then
                        .Eff2 = -1.7E+308
                    End If

                    ' Sizes come from _looks(StgIdx) for every row, so later looks show the
                    ' current stage's values.
                    .Info = _looks(StgIdx).InfoVal(i)
                    .N = _looks(StgIdx).N1(i) + _looks(StgIdx).N2(i)
                    .N1 = _looks(StgIdx).N1(i)
                    .N2 = _looks(StgIdx).N2(i)
                    .Look = i
                    .ZType = ZTypes(i)
                End With
                ' X is set only after GS(0) is filled because the Else branch reads GS(0).N. Both
                ' branches give N1(i)+N2(i) from _looks(StgIdx), so N1 = 30 and N2 = 25 give X =
                ' 55.
                If i > StgIdx Then
                    PlotArray(i).X = _looks(StgIdx).N1(i) + _looks(StgIdx).N2(i)
                Else
                    PlotArray(i).X = PlotArray(i).GS(0).N
                End If
            Next i

            If NumStages > 0 Then
                SpInParms.NumRows = NumStages
                ' The leading 2 matches GSPlotType 2, the sample-size efficacy plot.
                Call PlotFrameLayout.AppendOutputAndPlot(2, SpInParms, PlotArray, GroupSeq.NumPlots1, GroupSeq.WmfName1, _panelObjects(PlotPtr).V(0), PanelForm)
            End If
        End Sub '	BuildEfficacyPlot

    End Class
End Namespace
