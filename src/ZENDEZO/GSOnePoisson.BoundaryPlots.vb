' Builds two group-sequential boundary charts, one plotting Z statistics against sample size and
' one against information value. Both plot routines read the design type and stage count from
' Looks(0), the observed Z of each completed look from Looks(i), and every stage's boundaries,
' information and sample sizes from the latest look, Looks(NumLooks). Each fills a
' LegendStructures.SpInParmsType with labels and a cloned GSParms, sizes LineUpDown, lets
' ConfigureLineDirections set its entries, and then passes the per-stage point array to
' PlotFrameLayout.AppendOutputAndPlot. Stages after the last completed look keep their boundaries
' but get a -1.7E+308 marker in place of a Z value.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    ''' <summary>
    ''' Draws observed Z values and boundaries against sample size for every planned stage; NumLooks
    ''' is the number of completed looks and must be a valid index into Looks, because
    ''' Looks(NumLooks) supplies all boundary data.
    ''' </summary>
    Private Sub PlotGroupSeqSampleSize(ByRef NumLooks As Integer)
        Dim GNum, NNum As Integer
        Dim NumStages As Integer = Looks(0).NumStages
        ' A count of zero passes this check, but the plot call at the end is skipped for it, so
        ' only a negative or zero count produces no chart.
        If NumStages < 0 Then
            Exit Sub
        End If
        Dim InputParms As LegendStructures.SpInParmsType
        With InputParms
        .CurveFitFlag = 3
        .Formtype = Enums._FormType.GrpSeqFrm
        .VariableLabels = _variableLabelsCode
        ' Each design number picks a pair of panel indices: GNum gives the chart's display
        ' settings and output target, and NNum gives the interactive-edit setting; any design
        ' outside 1 to 9 leaves both at 0.
        Select Case Looks(0).GSDesign
            Case 1
                GNum = 164
                NNum = 165
            Case 2
                GNum = 260
                NNum = 261
            Case 3
                GNum = 262
                NNum = 263
            Case 4
                GNum = 264
                NNum = 265
            Case 5
                GNum = 266
                NNum = 267
            Case 6
                GNum = 268
                NNum = 269
            Case 7
                GNum = 270
                NNum = 271
            Case 8
                GNum = 272
                NNum = 273
            Case 9
                GNum = 274
                NNum = 275
        End Select
        .NumGroups = 1
        ReDim .GroupName(.NumGroups)
        .GroupName(1) = "Group 1"
        .EditInteractive = CInt(PanelObjects(NNum).V(0))
        .Overlay = 0
        .Labels.XVar = "Analysis Number"
        .Labels.YVar = "Z Statistic"
        .Labels.LabelT = "Z-Values by Analysis"
        .DataLabelVar = 0
        .Labels.LabelX = .Labels.XVar
        .Labels.LabelY = .Labels.YVar
        .Labels.TextLabel1 = ""
        .OutMsg = .Labels.LabelT
        .Labels.XC = 0
        .Labels.YC = 0
        .Labels.OtherC = 0
        .PlotSubType = PanelObjects(GNum).PlotSubType
        .ShowRadiusPct = PanelObjects(GNum).ShowRadiusPct
        .ShowAlpha = PanelObjects(GNum).ShowAlpha
        .ShowNoInt = PanelObjects(GNum).ShowNoInt
        .NumRows = NumStages
        ' The array runs from 0 to NumStages, but the loop fills only 1 to NumStages, so element 0
        ' keeps default values.
        Dim p(NumStages) As LegendStructures.PlotArrayType
        ' Boundary settings are taken from the result of Clone, and the plot-type, stopping-rule,
        ' design and direction changes below are made on that result.
        .GSParms = _groupSeqDesign.GSParms.Clone
        .GSParms.GSPlotType = 2
        'sets the stopping rule
        .GSParms.CrossedEfficacy = 3
        .GSParms.CrossedFutility = 2
        .GSParms.GSDesign = Looks(0).GSDesign
        .GSParms.GSDirection = Looks(0).AlternativeHypo
        ReDim .GSParms.OrigLabel(9)
        ReDim .GSParms.ActiveLabel(9)
        .GSParms.OrigLabel(1) = "Efficacy Boundary Z(E)"
        .GSParms.OrigLabel(2) = "Futility Lower Boundary Z(L)"
        .GSParms.OrigLabel(3) = "Expected Z(E)"
        .GSParms.OrigLabel(4) = "Expected Z(L)"
        .GSParms.OrigLabel(5) = "Lower Research Boundary Z(L2)"
        .GSParms.OrigLabel(6) = "Futility Upper Boundary Z(U)"
        .GSParms.OrigLabel(7) = "Upper Research Boundary Z(U2)"

        ' Designs 1 and 4 relabel the second series as a single futility boundary; design 4 also
        ' matches the next test, so it gets both renamed labels.
        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            .GSParms.OrigLabel(2) = "Futility Boundary Z(F)"
        End If
        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            .GSParms.OrigLabel(4) = "Expected Z(F)"
        End If

        ' Runs only after all OrigLabel entries, including the design-specific renames, are in
        ' place, so the active labels reflect the final names.
        .GSParms.BuildActiveLabels()
        ' ReDim without Preserve gives ten zeroed entries; ConfigureLineDirections writes into
        ' this array, so the resize must come before the call, and entries it skips stay 0.
        ReDim .GSParms.LineUpDown(9)
        Call ConfigureLineDirections(InputParms)

        Dim i As Integer
        For i = 1 To NumStages
            p(i).Text = _subjectTypes(i).Row.ToString
            p(i).W = 1
            p(i).F = 1
                ' For example, with NumStages = 5 and NumLooks = 3, stages 1 to 3 take Z from
                ' Looks(1) to Looks(3), stages 4 and 5 get the -1.7E+308 marker, and all five
                ' stages take boundaries from Looks(3).
                If i <= NumLooks Then     'changed 1/16/09
                    p(i).Y = Looks(i).Z
                Else
                    p(i).Y = -1.7E+308
                End If
                p(i).Group = 1
                ReDim p(i).GS(0)
                With p(i).GS(0)
                    ' Direction 1 takes the efficacy bound from BE's upper array and futility from
                    ' BFE's lower one; direction 0 swaps every upper and lower choice. Any other
                    ' direction leaves all four values at their default of 0.
                    Select Case Looks(NumLooks).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(NumLooks).BE.HiBndZ(i)
                            .Eff2 = Looks(NumLooks).BH.LoBndZ(i)
                            .Fut1 = Looks(NumLooks).BFE.LoBndZ(i)
                            .Fut2 = Looks(NumLooks).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = Looks(NumLooks).BE.LoBndZ(i)
                            .Eff2 = Looks(NumLooks).BH.HiBndZ(i)
                            .Fut1 = Looks(NumLooks).BFE.HiBndZ(i)
                            .Fut2 = Looks(NumLooks).BFH.LoBndZ(i)
                    End Select
                    ' A bound equal to _missingValue with either sign is replaced by the same
                    ' -1.7E+308 marker used for unobserved Z values.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308


                    ' N and N1 both come from N1, so the sample-size field and the first count are
                    ' always equal here.
                    .Info = Looks(NumLooks).InfoVal(i)
                    .N = Looks(NumLooks).N1(i)
                    .N1 = Looks(NumLooks).N1(i)
                    .N2 = Looks(NumLooks).N2(i)
                    .Look = i
                    .ZType = BoundaryFlags(i)

            End With

                ' Both branches yield Looks(NumLooks).N1(i), since GS(0).N was just set from that
                ' same value.
                If i > NumLooks Then
                    p(i).X = Looks(NumLooks).N1(i)
                Else
                p(i).X = p(i).GS(0).N
                End If

            Next i
        ' Mode 2 is passed for this sample-size chart, while the information chart passes 0;
        ' output is appended through _groupSeqDesign's plot counter and file name.
        If NumStages > 0 Then 'changed 1/16/09
            .NumRows = NumStages
            Call PlotFrameLayout.AppendOutputAndPlot(2, InputParms, p, _groupSeqDesign.NumPlots1, _groupSeqDesign.WmfName1, PanelObjects(GNum).V(0), _panelForm)
        End If
        End With
    End Sub


    ''' <summary>
    ''' Same construction as the sample-size chart, but with information values on the X axis, plot
    ''' type 3, its own panel indices, and plot mode 0.
    ''' </summary>
    Private Sub PlotGroupSeqInformation(ByRef NumLooks As Integer)
        Dim GNum, NNum As Integer
        Dim NumStages As Integer = Looks(0).NumStages
        If NumStages < 0 Then
            Exit Sub
        End If
        Dim InputParms As LegendStructures.SpInParmsType
        With InputParms
        .CurveFitFlag = 3
        .Formtype = Enums._FormType.GrpSeqFrm
        .VariableLabels = _variableLabelsCode
        ' These panel index pairs differ from the sample-size chart's, so each chart keeps its own
        ' display and edit settings.
        Select Case Looks(0).GSDesign
            Case 1
                GNum = 167
                NNum = 168
            Case 2
                GNum = 280
                NNum = 281
            Case 3
                GNum = 282
                NNum = 283
            Case 4
                GNum = 284
                NNum = 285
            Case 5
                GNum = 286
                NNum = 287
            Case 6
                GNum = 288
                NNum = 289
            Case 7
                GNum = 290
                NNum = 291
            Case 8
                GNum = 292
                NNum = 293
            Case 9
                GNum = 294
                NNum = 295
        End Select
        .NumGroups = 1
        ReDim .GroupName(.NumGroups)
        .GroupName(1) = "Group 1"
        .EditInteractive = CInt(PanelObjects(NNum).V(0))
        .Overlay = 0
        .Labels.XVar = "Information Value"
        .Labels.YVar = "Z Statistic"
        .Labels.LabelT = "Z-Values by Analysis"
        .DataLabelVar = 0
        .Labels.LabelX = .Labels.XVar
        .Labels.LabelY = .Labels.YVar
        .Labels.TextLabel1 = ""
        .OutMsg = .Labels.LabelT
        .Labels.XC = 0
        .Labels.YC = 0
        .Labels.OtherC = 0
        .PlotSubType = PanelObjects(GNum).PlotSubType
        .ShowRadiusPct = PanelObjects(GNum).ShowRadiusPct
        .ShowAlpha = PanelObjects(GNum).ShowAlpha
        .ShowNoInt = PanelObjects(GNum).ShowNoInt
        .NumRows = NumStages
        Dim p(NumStages) As LegendStructures.PlotArrayType
        .GSParms = _groupSeqDesign.GSParms.Clone
        .GSParms.GSPlotType = 3 'Information Value Values
        .GSParms.CrossedEfficacy = 3
        .GSParms.CrossedFutility = 2
        .GSParms.GSDesign = Looks(0).GSDesign
        .GSParms.GSDirection = Looks(0).AlternativeHypo
        ReDim .GSParms.OrigLabel(9)
        ReDim .GSParms.ActiveLabel(9)
        .GSParms.OrigLabel(1) = "Efficacy Boundary Z(E)"
        .GSParms.OrigLabel(2) = "Futility Lower Boundary Z(L)"
        .GSParms.OrigLabel(3) = "Expected Z(E)"
        .GSParms.OrigLabel(4) = "Expected Z(L)"
        .GSParms.OrigLabel(5) = "Lower Research Boundary Z(L2)"
        .GSParms.OrigLabel(6) = "Futility Upper Boundary Z(U)"
        .GSParms.OrigLabel(7) = "Upper Research Boundary Z(U2)"


        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            .GSParms.OrigLabel(2) = "Futility Boundary Z(F)"
        End If
        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            .GSParms.OrigLabel(4) = "Expected Z(F)"
        End If

        .GSParms.BuildActiveLabels()
         ' As in the sample-size chart, the array must be sized and zeroed before
         ' ConfigureLineDirections writes into it.
         ReDim .GSParms.LineUpDown(9)
        Call ConfigureLineDirections(InputParms)

        Dim i As Integer
        For i = 1 To NumStages
            p(i).Text = _subjectTypes(i).Row.ToString
            p(i).W = 1
            p(i).F = 1
                If i <= NumLooks Then
                    p(i).Y = Looks(i).Z
                Else
                    p(i).Y = -1.7E+308
                End If
            p(i).Group = 1
            ReDim p(i).GS(0)
            With p(i).GS(0)
                    Select Case Looks(NumLooks).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(NumLooks).BE.HiBndZ(i)
                            .Eff2 = Looks(NumLooks).BH.LoBndZ(i)
                            .Fut1 = Looks(NumLooks).BFE.LoBndZ(i)
                            .Fut2 = Looks(NumLooks).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = Looks(NumLooks).BE.LoBndZ(i)
                            .Eff2 = Looks(NumLooks).BH.HiBndZ(i)
                            .Fut1 = Looks(NumLooks).BFE.HiBndZ(i)
                            .Fut2 = Looks(NumLooks).BFH.LoBndZ(i)
                    End Select
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                .Info = Looks(NumLooks).InfoVal(i)
                .N = Looks(NumLooks).N1(i)
                .N1 = Looks(NumLooks).N1(i)
                .N2 = Looks(NumLooks).N2(i)
                .Look = i
                .ZType = BoundaryFlags(i)
            End With

                ' Both branches give Looks(NumLooks).InfoVal(i), because GS(0).Info was set from
                ' it above.
                If i > NumLooks Then
                    p(i).X = Looks(NumLooks).InfoVal(i)
                Else
                    p(i).X = p(i).GS(0).Info
                End If
        Next i
                If NumStages > 0 Then  ' changed 1/16/09
                    .NumRows = NumStages
                    ' Mode 0 marks this as the information-value chart; it uses the same plot
                    ' counter and file name as the sample-size chart.
                    Call PlotFrameLayout.AppendOutputAndPlot(0, InputParms, p, _groupSeqDesign.NumPlots1, _groupSeqDesign.WmfName1, PanelObjects(GNum).V(0), _panelForm)
                End If

                End With

    End Sub
    ''' <summary>
    ''' Sets the 0 or 1 LineUpDown entries for boundary series 2 to 5 from the design number and the
    ''' alternative hypothesis in Looks(0); it expects LineUpDown to be already sized past index 5,
    ''' as both callers ReDim it to 9 first.
    ''' </summary>
    Private Sub ConfigureLineDirections(ByRef Parms As LegendStructures.SpInParmsType)
        Dim AltDir As Integer = 0
        AltDir = Looks(0).AlternativeHypo
        With Parms
            ' Designs 2, 5 and 8 use fixed values whatever the direction; for the others, AltDir 2
            ' sets each entry to the opposite of AltDir 1, and any other AltDir sets nothing,
            ' leaving the zeros from the ReDim.
            Select Case Looks(0).GSDesign
                Case 1
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                    End Select
                ' Design 2 ignores AltDir: entry 2 is 1 and entry 3 is 0.
                Case 2
                    .GSParms.LineUpDown(2) = 1
                    .GSParms.LineUpDown(3) = 0
                Case 3
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(3) = 1
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(3) = 0
                    End Select
                Case 4
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(4) = 1
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(4) = 0
                    End Select
                ' Design 5 sets four entries regardless of direction, matching the AltDir 2 values
                ' that design 6 uses.
                Case 5
                    .GSParms.LineUpDown(2) = 1
                    .GSParms.LineUpDown(4) = 0
                    .GSParms.LineUpDown(3) = 0
                    .GSParms.LineUpDown(5) = 1
                Case 6
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(4) = 1
                            .GSParms.LineUpDown(3) = 1
                            .GSParms.LineUpDown(5) = 0
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(4) = 0
                            .GSParms.LineUpDown(3) = 0
                            .GSParms.LineUpDown(5) = 1
                    End Select
                ' Design 7 touches only entry 4, so entries 2, 3 and 5 remain 0 from the caller's
                ' ReDim.
                Case 7
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(4) = 1
                        Case 2
                            .GSParms.LineUpDown(4) = 0
                    End Select
                ' Design 8 fixes entries 4 and 5 regardless of direction, matching the AltDir 2
                ' values that design 9 uses.
                Case 8
                    .GSParms.LineUpDown(4) = 0
                    .GSParms.LineUpDown(5) = 1
                Case 9
                    Select Case AltDir
                        Case 1
                            .GSParms.LineUpDown(4) = 1
                            .GSParms.LineUpDown(5) = 0
                        Case 2
                            .GSParms.LineUpDown(4) = 0
                            .GSParms.LineUpDown(5) = 1
                    End Select
            End Select
        End With
    End Sub

End Class

End Namespace
