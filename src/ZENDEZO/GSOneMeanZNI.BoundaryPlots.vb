' Builds two group-sequential boundary plots for a one-mean test: one with sample size on the X
' axis and one with information on the X axis. Both builders follow the same path: they pick a
' pair of panel slots from the design number, fill an SpInParmsType with labels and a copy of
' GSParms, set line directions through SetLineUpDown, add one PlotArrayType row per stage, and
' pass it all to PlotFrameLayout.AppendOutputAndPlot. Looks(0) supplies the stage count, the
' design and the direction. Looks(Good) supplies every boundary, sample size and information
' value.
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

    ''' <summary>
    ''' Good is the last look with an observed Z. It is the cut-off for real Y values and also picks
    ''' which look's boundary arrays are read. It is passed ByRef but never changed here.
    ''' </summary>
    Private Sub BuildZPlot(ByRef Good As Integer)
        Dim i As Integer
        Dim Num As Integer
        Dim iPan As Integer
        Dim iPlot As Integer
        Dim A As SpInParmsType
        Dim NumRows As Integer
        Dim PlotData() As PlotArrayType

        ' Looks(0).NumStages gives the number of plot rows, indexed 1 to NumRows. A negative count
        ' leaves at once. A count of zero runs the setup, but the loop does nothing and the plot
        ' call below is skipped.
        NumRows = Looks(0).NumStages

        If (NumRows < 0) Then
            Exit Sub
        End If

        A.CurveFitFlag = 3
        A.Formtype = Enums._FormType.GrpSeqFrm
        A.VariableLabels = _variableLabels


        ' Each design number maps to a panel index iPan. The panel at iPan+1 supplies the
        ' interactive-edit flag, and iPan itself supplies the plot sub-type, the display options
        ' and the V(0) passed to the plot call.
        Select Case Looks(0).GSDesign
            Case 1
                iPan = 164
                iPlot = iPan + 1
            Case 2
                iPan = 260
                iPlot = iPan + 1
            Case 3
                iPan = 262
                iPlot = iPan + 1
            Case 4
                iPan = 264
                iPlot = iPan + 1
            Case 5
                iPan = 266
                iPlot = iPan + 1
            Case 6
                iPan = 268
                iPlot = iPan + 1
            Case 7
                iPan = 270
                iPlot = iPan + 1
            Case 8
                iPan = 272
                iPlot = iPan + 1
            Case 9
                iPan = 274
                iPlot = iPan + 1
        End Select

        A.NumGroups = 1
        ReDim A.GroupName(A.NumGroups)
        A.GroupName(1) = StringTable.ReadString(121486) & " 1"
        ' The edit flag is read from iPlot, the companion panel, and not from iPan.
        A.EditInteractive = _panelObjects(iPlot).V(0)
        A.Overlay = 0
        A.Labels.XVar = "Sample Size"
        A.Labels.YVar = StringTable.ReadString(567892)
        A.Labels.LabelT = StringTable.ReadString(567922)
        A.DataLabelVar = 0
        A.Labels.LabelX = A.Labels.XVar
        A.Labels.LabelY = A.Labels.YVar
        A.Labels.TextLabel1 = ""
        A.OutMsg = A.Labels.LabelT

        A.Labels.LoadVariableInfo(0, 0, 0)

        'Set all data needed for the tTypes' plot

        A.PlotSubType = _panelObjects(iPan).PlotSubType
        A.ShowRadiusPct = _panelObjects(iPan).ShowRadiusPct
        A.ShowAlpha = _panelObjects(iPan).ShowAlpha
        A.ShowNoInt = _panelObjects(iPan).ShowNoInt
        A.NumRows = NumRows
        ReDim PlotData(NumRows)
        ' The plot uses the result of Clone instead of _groupSequential.GSParms itself, and the
        ' fields below are set on that result. CrossedEfficacy 3 and CrossedFutility 2 are set the
        ' same way in both builders.
        A.GSParms = CType(_groupSequential.GSParms.Clone(), SPL_GSType)
        A.GSParms.GSPlotType = 2   'Z-Stats Plot
        A.GSParms.CrossedEfficacy = 3
        A.GSParms.CrossedFutility = 2
        A.GSParms.GSDesign = Looks(0).GSDesign
        A.GSParms.GSDirection = Looks(0).AlternativeHypo
        ReDim A.GSParms.OrigLabel(9)
        ReDim A.GSParms.ActiveLabel(9)
        ' Boundary slots 1 to 4 hold fixed labels, which the design checks below may override.
        ' OrigLabel and ActiveLabel are sized 0 to 9, and only slots 1 to 7 are filled here.
        A.GSParms.OrigLabel(1) = "Futility: Upper/Lower Boundary"
        A.GSParms.OrigLabel(2) = "Futility: Lower/Upper Boundary"
        A.GSParms.OrigLabel(3) = "Efficacy: Upper/Lower Boundary"
        A.GSParms.OrigLabel(4) = "Efficacy: Lower/Upper Boundary"
        A.GSParms.OrigLabel(5) = "Mean"
        A.GSParms.OrigLabel(6) = "Actual Z-Stat"
        A.GSParms.OrigLabel(7) = "CurrentSampleSize"

        ' Design 4 meets both conditions. That leaves slots 1 and 4 labelled futility and slots 2
        ' and 3 labelled efficacy.
        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            A.GSParms.OrigLabel(2) = "Efficacy: Upper/Lower Boundary"
        End If

        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            A.GSParms.OrigLabel(4) = "Futility: Upper/Lower Boundary"
        End If

        ' Must run after every OrigLabel override, so the active labels reflect the final
        ' design-specific text.
        A.GSParms.BuildActiveLabels()

        ' LineUpDown has to be allocated before SetLineUpDown, which writes slots 2 to 5 into this
        ' array.
        ReDim A.GSParms.LineUpDown(9)

        SetLineUpDown(A)

        'Get the GrpSeqData
        For i = 1 To NumRows

            ' PlotData(0) is allocated but never filled, because rows run from 1 to match stage
            ' numbers.
            With PlotData(i)
                .Text = _subjects(i).Row.ToString()
                .W = 1.0#
                .F = 1.0#
                'Set Actual Z Stats
                If i <= Good Then
                    ' Stages not yet reached get -1.7E+308, the same value used below for missing
                    ' boundaries. For example, with Good = 2 and NumRows = 4, rows 1 and 2 plot
                    ' Looks(1).Z and Looks(2).Z, while rows 3 and 4 get the sentinel.
                    .Y = Looks(i).Z
                Else
                    .Y = -1.7E+308
                End If

                .Group = 1            'The GROUP NUMBER
                ReDim .GS(0)          'The ACTUAL DATA VECTOR to be plotted for each Z
                With .GS(0)
                    ' Every stage takes its boundaries from the latest look, Looks(Good), even for
                    ' earlier stages. A TestDirection of 1 pairs the high efficacy bound with the
                    ' low BH bound. A TestDirection of 0 swaps high and low for all four
                    ' boundaries.
                    Num = Looks(Good).BE.TestDirection
                    Select Case Num
                        Case 1
                            .Eff1 = Looks(Good).BE.HiBndZ(i)
                            .Eff2 = Looks(Good).BH.LoBndZ(i)
                            .Fut1 = Looks(Good).BFE.LoBndZ(i)
                            .Fut2 = Looks(Good).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = Looks(Good).BE.LoBndZ(i)
                            .Eff2 = Looks(Good).BH.HiBndZ(i)
                            .Fut1 = Looks(Good).BFE.HiBndZ(i)
                            .Fut2 = Looks(Good).BFH.LoBndZ(i)
                    End Select

                    'Set MissingNum values to this value (this is then caught by the Z-Stats Plot routine)
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    ' Both signs of _missingValue are treated as missing, so a negated missing
                    ' marker still becomes the sentinel.
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308

                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

                    ' .N and .N1 both take N1(i). ZType records the crossing status that
                    ' CrossedBoundaries holds for stage i.
                    .Info = Looks(Good).InfoVal(i)
                    .N = Looks(Good).N1(i)
                    .N1 = Looks(Good).N1(i)
                    .N2 = Looks(Good).N2(i)
                    .Look = i
                    .ZType = CrossedBoundaries(i)

                End With
                'Set Actual Stages
                If i > Good Then
                    ' Both branches give Looks(Good).N1(i), because .GS(0).N was set from that
                    ' value above.
                    .X = Looks(Good).N1(i)
                Else
                    .X = .GS(0).N
                End If

            End With
        Next i

        ' The first argument is 2 here and 0 in BuildInfoPlot. The output goes to the panel frame
        ' with the iPan panel's V(0).
        If NumRows > 0 Then
            A.NumRows = NumRows
            Call PlotFrameLayout.AppendOutputAndPlot(2, A, PlotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(iPan).V(0), _panelFrm)
        End If

    End Sub

    ''' <summary>
    ''' Matches BuildZPlot step for step, except for the panel numbers (167 and 280 to 294), the
    ''' X-axis label, GSPlotType 3, the X value taken from information, and the first argument of
    ''' the plot call.
    ''' </summary>
    Private Sub BuildInfoPlot(ByRef Good As Integer)
        Dim i As Integer
        Dim Num As Integer
        Dim iPan As Integer
        Dim iPlot As Integer
        Dim A As SpInParmsType
        Dim NumRows As Integer
        Dim PlotData() As PlotArrayType

        NumRows = Looks(0).NumStages

        If (NumRows < 0) Then
            Exit Sub
        End If
        A.CurveFitFlag = 3
        A.Formtype = Enums._FormType.GrpSeqFrm
        A.VariableLabels = _variableLabels


        ' As in BuildZPlot, iPan gives the display options and iPan+1 gives the edit flag. These
        ' indices sit in a separate range from the Z plot's, so each plot keeps its own settings.
        Select Case Looks(0).GSDesign
            Case 1
                iPan = 167
                iPlot = iPan + 1
            Case 2
                iPan = 280
                iPlot = iPan + 1
            Case 3
                iPan = 282
                iPlot = iPan + 1
            Case 4
                iPan = 284
                iPlot = iPan + 1
            Case 5
                iPan = 286
                iPlot = iPan + 1
            Case 6
                iPan = 288
                iPlot = iPan + 1
            Case 7
                iPan = 290
                iPlot = iPan + 1
            Case 8
                iPan = 292
                iPlot = iPan + 1
            Case 9
                iPan = 294
                iPlot = iPan + 1
        End Select

        A.NumGroups = 1
        ReDim A.GroupName(A.NumGroups)
        A.GroupName(1) = StringTable.ReadString(121486) & " 1"
        A.EditInteractive = _panelObjects(iPlot).V(0)
        A.Overlay = 0
        ' This builder reads its X-axis label from the string table, where BuildZPlot writes it as
        ' a literal.
        A.Labels.XVar = StringTable.ReadString(193437)
        A.Labels.YVar = StringTable.ReadString(567892)
        A.Labels.LabelT = StringTable.ReadString(567922)
        A.DataLabelVar = 0
        A.Labels.LabelX = A.Labels.XVar
        A.Labels.LabelY = A.Labels.YVar
        A.Labels.TextLabel1 = ""
        A.OutMsg = A.Labels.LabelT

        A.Labels.LoadVariableInfo(0, 0, 0)

        'Set all data needed for the tTypes' plot

        A.PlotSubType = _panelObjects(iPan).PlotSubType
        A.ShowRadiusPct = _panelObjects(iPan).ShowRadiusPct
        A.ShowAlpha = _panelObjects(iPan).ShowAlpha
        A.ShowNoInt = _panelObjects(iPan).ShowNoInt
        A.NumRows = NumRows
        ReDim PlotData(NumRows)
        ' GSPlotType 3 marks this plot as the information-based variant. The other GSParms fields
        ' are set exactly as in BuildZPlot.
        A.GSParms = CType(_groupSequential.GSParms.Clone(), SPL_GSType)
        A.GSParms.GSPlotType = 3
        A.GSParms.CrossedEfficacy = 3
        A.GSParms.CrossedFutility = 2
        A.GSParms.GSDesign = Looks(0).GSDesign
        A.GSParms.GSDirection = Looks(0).AlternativeHypo
        ReDim A.GSParms.OrigLabel(9)
        ReDim A.GSParms.ActiveLabel(9)
        A.GSParms.OrigLabel(1) = "Futility: Upper/Lower Boundary"
        A.GSParms.OrigLabel(2) = "Futility: Lower/Upper Boundary"
        A.GSParms.OrigLabel(3) = "Efficacy: Upper/Lower Boundary"
        A.GSParms.OrigLabel(4) = "Efficacy: Lower/Upper Boundary"
        A.GSParms.OrigLabel(5) = "Mean"
        A.GSParms.OrigLabel(6) = "Actual Z-Stat"
        A.GSParms.OrigLabel(7) = "CurrentSampleSize"

        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            A.GSParms.OrigLabel(2) = "Efficacy: Upper/Lower Boundary"
        End If

        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            A.GSParms.OrigLabel(4) = "Futility: Upper/Lower Boundary"
        End If

        A.GSParms.BuildActiveLabels()

        ReDim A.GSParms.LineUpDown(9)

        SetLineUpDown(A)

        'Get the GrpSeqData
        For i = 1 To NumRows

            With PlotData(i)
                .Text = _subjects(i).Row.ToString()
                .W = 1.0#
                .F = 1.0#
                'Set Actual Z Stats
                If i <= Good Then
                    .Y = Looks(i).Z
                Else
                    .Y = -1.7E+308
                End If

                .Group = 1            'The GROUP NUMBER
                ReDim .GS(0)          'The ACTUAL DATA VECTOR to be plotted for each Z
                With .GS(0)
                    ' The boundaries come from Looks(Good) with the same TestDirection mapping as
                    ' the Z plot, so the two plots show identical boundary values.
                    Num = Looks(Good).BE.TestDirection
                    Select Case Num
                        Case 1
                            .Eff1 = Looks(Good).BE.HiBndZ(i)
                            .Eff2 = Looks(Good).BH.LoBndZ(i)
                            .Fut1 = Looks(Good).BFE.LoBndZ(i)
                            .Fut2 = Looks(Good).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = Looks(Good).BE.LoBndZ(i)
                            .Eff2 = Looks(Good).BH.HiBndZ(i)
                            .Fut1 = Looks(Good).BFE.HiBndZ(i)
                            .Fut2 = Looks(Good).BFH.LoBndZ(i)
                    End Select

                    'Set MissingNum values to this value (this is then caught by the Z-Stats Plot routine)
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308

                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

                    .Info = Looks(Good).InfoVal(i)
                    .N = Looks(Good).N1(i)
                    .N1 = Looks(Good).N1(i)
                    .N2 = Looks(Good).N2(i)
                    .Look = i
                    .ZType = CrossedBoundaries(i)

                End With
                'Set Actual Stages
                If i > Good Then
                    ' Both branches give Looks(Good).InfoVal(i), because .GS(0).Info was set from
                    ' that value above. X is therefore the planned information level for every
                    ' stage.
                    .X = Looks(Good).InfoVal(i)
                Else
                    .X = .GS(0).Info
                End If

            End With
        Next i

        If NumRows > 0 Then
            A.NumRows = NumRows
            Call PlotFrameLayout.AppendOutputAndPlot(0, A, PlotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(iPan).V(0), _panelFrm)
        End If

    End Sub

    ''' <summary>
    ''' Sets a 0 or 1 flag in LineUpDown slots 2 to 5, chosen by the design number and by
    ''' AlternativeHypo D. Designs 2, 5 and 8 ignore D. In the other designs, a D other than 1 or 2
    ''' writes nothing. Slots not named for a design are left as they were after the caller's ReDim.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef A As SpInParmsType)
        Dim D As Integer

        D = Looks(0).AlternativeHypo
        Select Case Looks(0).GSDesign
            Case 1
                Select Case D
                    Case 1
                        A.GSParms.LineUpDown(2) = 0
                    Case 2
                        A.GSParms.LineUpDown(2) = 1
                End Select

            Case 2
                A.GSParms.LineUpDown(2) = 1
                A.GSParms.LineUpDown(3) = 0

            Case 3
                Select Case D
                    Case 1
                        A.GSParms.LineUpDown(2) = 0
                        A.GSParms.LineUpDown(3) = 1
                    Case 2
                        A.GSParms.LineUpDown(2) = 1
                        A.GSParms.LineUpDown(3) = 0
                End Select

            Case 4
                Select Case D
                    Case 1
                        A.GSParms.LineUpDown(2) = 0
                        A.GSParms.LineUpDown(4) = 1
                    Case 2
                        A.GSParms.LineUpDown(2) = 1
                        A.GSParms.LineUpDown(4) = 0
                End Select

            Case 5
                A.GSParms.LineUpDown(2) = 1
                A.GSParms.LineUpDown(4) = 0
                A.GSParms.LineUpDown(3) = 0
                A.GSParms.LineUpDown(5) = 1

            ' Example: design 6 with D = 1 sets slots 2 through 5 to 0, 1, 1, 0. D = 2 flips each
            ' of them, giving 1, 0, 0, 1.
            Case 6
                Select Case D
                    Case 1
                        A.GSParms.LineUpDown(2) = 0
                        A.GSParms.LineUpDown(4) = 1
                        A.GSParms.LineUpDown(3) = 1
                        A.GSParms.LineUpDown(5) = 0
                    Case 2
                        A.GSParms.LineUpDown(2) = 1
                        A.GSParms.LineUpDown(4) = 0
                        A.GSParms.LineUpDown(3) = 0
                        A.GSParms.LineUpDown(5) = 1
                End Select

            Case 7
                Select Case D
                    Case 1
                        A.GSParms.LineUpDown(4) = 1
                    Case 2
                        A.GSParms.LineUpDown(4) = 0
                End Select

            Case 8
                A.GSParms.LineUpDown(4) = 0
                A.GSParms.LineUpDown(5) = 1

            Case 9
                Select Case D
                    Case 1  'IN THIS CASE THIS IS THE UPPER CURVE
                        A.GSParms.LineUpDown(4) = 1
                        A.GSParms.LineUpDown(5) = 0
                    Case 2 'IN THIS CASE THIS IS THE LOWER CURVE
                        A.GSParms.LineUpDown(4) = 0
                        A.GSParms.LineUpDown(5) = 1
                End Select
        End Select


    End Sub
End Class
End Namespace
