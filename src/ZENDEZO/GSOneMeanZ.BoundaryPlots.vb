' Builds the two group-sequential boundary plots for the current look and fills in the
' line-direction flags they share. Both builders follow the same path: they pick a pair of
' panel-object indices from the design code, fill the labels and GSParms, and call SetLineUpDown.
' They then build one plot row per stage and pass the rows to PlotFrameLayout.AppendOutputAndPlot.
' The primary plot puts the N1 sample count on X and the alternate plot puts the information value
' on X. For both, the observed Z of each look up to `current` goes on Y, and all boundaries come
' from the `current` look's record.
Option Strict Off
Option Explicit On
Imports Reporting
Imports VB = Microsoft.VisualBasic
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

    ''' <summary>
    ''' Draws the stage-by-stage plot with sample count on X. `current` is the index of the latest
    ''' look. It is only read here, never changed. Rows after it get boundaries but no observed Z.
    ''' </summary>
    Private Sub BuildPrimaryGroupSeqPlot(ByRef current As Integer)
        Dim G As Integer
        Dim PKEndPoint As Integer
        Dim NumStages As Integer
        NumStages = _looks(0).NumStages
        ' A stage count of zero passes this check, but no rows are built and the plot call further
        ' down is skipped.
        If NumStages < 0 Then Exit Sub
        Dim InParms As LegendStructures.SpInParmsType
        InParms.CurveFitFlag = 3
        InParms.Formtype = Enums._FormType.GrpSeqFrm
        InParms.VariableLabels = VariableLabels
        ' Each design code 1 to 9 selects a pair of panel-object indices. G supplies the display
        ' options and the plot flag, and PKEndPoint supplies the edit flag. Any other code leaves
        ' both at 0, so panel object 0 is read.
        Select Case _looks(0).GSDesign
            Case 1
                G = 164
                PKEndPoint = 165
            Case 2
                G = 260
                PKEndPoint = 261
            Case 3
                G = 262
                PKEndPoint = 263
            Case 4
                G = 264
                PKEndPoint = 265
            Case 5
                G = 266
                PKEndPoint = 267
            Case 6
                G = 268
                PKEndPoint = 269
            Case 7
                G = 270
                PKEndPoint = 271
            Case 8
                G = 272
                PKEndPoint = 273
            Case 9
                G = 274
                PKEndPoint = 275
        End Select
        InParms.NumGroups = 1
        ReDim InParms.GroupName(InParms.NumGroups)
        InParms.GroupName(1) = StringTable.ReadString(121486)
        InParms.EditInteractive = _panelObjects(PKEndPoint).V(0)
        InParms.Overlay = 0
        InParms.Labels.XVar = StringTable.ReadString(193410)
        InParms.Labels.YVar = StringTable.ReadString(567892)
        InParms.Labels.LabelT = StringTable.ReadString(567922)
        InParms.DataLabelVar = 0
        InParms.Labels.LabelX = InParms.Labels.XVar
        InParms.Labels.LabelY = InParms.Labels.YVar
        InParms.Labels.TextLabel1 = ""
        InParms.OutMsg = InParms.Labels.LabelT
        InParms.Labels.LoadVariableInfo(0, 0, 0)
        InParms.PlotSubType = _panelObjects(G).PlotSubType
        InParms.ShowRadiusPct = _panelObjects(G).ShowRadiusPct
        InParms.ShowAlpha = _panelObjects(G).ShowAlpha
        InParms.ShowNoInt = _panelObjects(G).ShowNoInt
        InParms.NumRows = NumStages
        ' Slot 0 is allocated but never filled, because the loop below starts at stage 1.
        Dim PlotArray(NumStages) As LegendStructures.PlotArrayType
        InParms.GSParms = Design.GSParms.Clone
        InParms.GSParms.GSPlotType = 2
        InParms.GSParms.CrossedEfficacy = 3
        InParms.GSParms.CrossedFutility = 2
        InParms.GSParms.GSDesign = _looks(0).GSDesign
        InParms.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Only labels 1 to 7 are filled, so slots 8 and 9 keep their defaults.
        ReDim InParms.GSParms.OrigLabel(9)
        ReDim InParms.GSParms.ActiveLabel(9)
        InParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        InParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        InParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        InParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        InParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        InParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        InParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        ' Design 4 hits both overrides, so labels 2 and 4 change. Designs 1 and 7 each change only
        ' one of them.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then InParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then InParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        ' This call has to come after the overrides so the active labels are built from the final
        ' original labels.
        InParms.GSParms.BuildActiveLabels()
        ' SetLineUpDown writes indices up to 5, so the array must be resized before that call.
        ReDim InParms.GSParms.LineUpDown(9)
        SetLineUpDown(InParms)
        For i As Integer = 1 To NumStages
            PlotArray(i).Text = Subjects(i).Row.ToString
            PlotArray(i).W = 1.0#
            PlotArray(i).F = 1.0#
            ' Observed points come from each look's own record (_looks(i).Z). For example, with
            ' current = 2, stages 1 and 2 show Z from looks 1 and 2, and stage 3 gets a Y value
            ' near the most negative Double.
            If i <= current Then
                PlotArray(i).Y = _looks(i).Z
            Else : PlotArray(i).Y = -1.7E+308
            End If
            PlotArray(i).Group = 1
            ReDim PlotArray(i).GS(0)
            With PlotArray(i).GS(0)
                ' All four boundaries come from the current look's record, so boundaries from
                ' earlier looks are not shown. Direction 1 takes the upper efficacy bound (BE),
                ' the lower BH bound, the lower BFE bound and the upper BFH bound. Direction 0
                ' flips each of these choices.
                Select Case _looks(current).BE.TestDirection
                    Case 1
                        .Eff1 = _looks(current).BE.HiBndZ(i)
                        .Eff2 = _looks(current).BH.LoBndZ(i)
                        .Fut1 = _looks(current).BFE.LoBndZ(i)
                        .Fut2 = _looks(current).BFH.HiBndZ(i)
                    Case 0
                        .Eff1 = _looks(current).BE.LoBndZ(i)
                        .Eff2 = _looks(current).BH.HiBndZ(i)
                        .Fut1 = _looks(current).BFE.HiBndZ(i)
                        .Fut2 = _looks(current).BFH.LoBndZ(i)
                End Select
                ' A bound equal to SentinelValue with either sign is replaced by a value near the
                ' most negative Double. The same value is used for unobserved Z.
                If .Fut1 = SentinelValue Or .Fut1 = -SentinelValue Then .Fut1 = -1.7E+308
                If .Fut2 = SentinelValue Or .Fut2 = -SentinelValue Then .Fut2 = -1.7E+308
                If .Eff1 = SentinelValue Or .Eff1 = -SentinelValue Then .Eff1 = -1.7E+308
                If .Eff2 = SentinelValue Or .Eff2 = -SentinelValue Then .Eff2 = -1.7E+308
                .Info = _looks(current).InfoVal(i)
                ' N and N1 both take the current look's N1 entry for this stage.
                .N = _looks(current).N1(i)
                .N1 = _looks(current).N1(i)
                .N2 = _looks(current).N2(i)
                .Look = i
                .ZType = ZTypes(i)
                ' Both branches give the same X, because GS(0).N was just set from
                ' _looks(current).N1(i).
                If i > current Then
                    PlotArray(i).X = _looks(current).N1(i)
                Else
                    PlotArray(i).X = PlotArray(i).GS(0).N
                End If
            End With
        Next
        ' Only a positive stage count reaches the plot call. NumRows is written again with the
        ' same NumStages value set before the loop.
        If NumStages > 0 Then
            InParms.NumRows = NumStages
            PlotFrameLayout.AppendOutputAndPlot(2, InParms, PlotArray,
                 Design.NumPlots1, Design.WmfName1, _panelObjects(G).V(0), ParentPanel)
        End If
    End Sub

    ''' <summary>
    ''' This is the same as BuildPrimaryGroupSeqPlot except for four things: a separate set of
    ''' panel-object indices, a different X-axis label, plot type 3, and the information value on X.
    ''' Keep any changes to the shared steps in step between the two methods.
    ''' </summary>
    Private Sub BuildAlternateGroupSeqPlot(ByRef current As Integer)
        Dim G As Integer
        Dim PKEndPoint As Integer
        Dim NumStages As Integer
        NumStages = _looks(0).NumStages
        If NumStages < 0 Then Exit Sub
        Dim InParms As LegendStructures.SpInParmsType
        InParms.CurveFitFlag = 3
        InParms.Formtype = Enums._FormType.GrpSeqFrm
        InParms.VariableLabels = VariableLabels
        ' The indices run 167/168 for design 1 and 280 to 295 for designs 2 to 9, in pairs in the
        ' same order as the primary plot. An unmatched design code again leaves both at 0.
        Select Case _looks(0).GSDesign
            Case 1
                G = 167
                PKEndPoint = 168
            Case 2
                G = 280
                PKEndPoint = 281
            Case 3
                G = 282
                PKEndPoint = 283
            Case 4
                G = 284
                PKEndPoint = 285
            Case 5
                G = 286
                PKEndPoint = 287
            Case 6
                G = 288
                PKEndPoint = 289
            Case 7
                G = 290
                PKEndPoint = 291
            Case 8
                G = 292
                PKEndPoint = 293
            Case 9
                G = 294
                PKEndPoint = 295
        End Select
        InParms.NumGroups = 1
        ReDim InParms.GroupName(InParms.NumGroups)
        InParms.GroupName(1) = StringTable.ReadString(121486)
        InParms.EditInteractive = _panelObjects(PKEndPoint).V(0)
        InParms.Overlay = 0
        InParms.Labels.XVar = StringTable.ReadString(193437)
        InParms.Labels.YVar = StringTable.ReadString(567892)
        InParms.Labels.LabelT = StringTable.ReadString(567922)
        InParms.DataLabelVar = 0
        InParms.Labels.LabelX = InParms.Labels.XVar
        InParms.Labels.LabelY = InParms.Labels.YVar
        InParms.Labels.TextLabel1 = ""
        InParms.OutMsg = InParms.Labels.LabelT
        InParms.Labels.LoadVariableInfo(0, 0, 0)
        InParms.PlotSubType = _panelObjects(G).PlotSubType
        InParms.ShowRadiusPct = _panelObjects(G).ShowRadiusPct
        InParms.ShowAlpha = _panelObjects(G).ShowAlpha
        InParms.ShowNoInt = _panelObjects(G).ShowNoInt
        InParms.NumRows = NumStages
        Dim PlotArray(NumStages) As LegendStructures.PlotArrayType
        InParms.GSParms = Design.GSParms.Clone
        ' Type 3 marks this as the information-scale version, where the primary plot sets 2.
        InParms.GSParms.GSPlotType = 3
        InParms.GSParms.CrossedEfficacy = 3
        InParms.GSParms.CrossedFutility = 2
        InParms.GSParms.GSDesign = _looks(0).GSDesign
        InParms.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim InParms.GSParms.OrigLabel(9)
        ReDim InParms.GSParms.ActiveLabel(9)
        InParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        InParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        InParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        InParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        InParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        InParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        InParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then InParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then InParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        InParms.GSParms.BuildActiveLabels()
        ReDim InParms.GSParms.LineUpDown(9)
        SetLineUpDown(InParms)
        For i As Integer = 1 To NumStages
            PlotArray(i).Text = Subjects(i).Row.ToString
            PlotArray(i).W = 1.0#
            PlotArray(i).F = 1.0#
            ' As in the primary plot, Z comes from each look's own record up to `current`, and
            ' later stages get a Y value near the most negative Double.
            If i <= current Then
                PlotArray(i).Y = _looks(i).Z
            Else : PlotArray(i).Y = -1.7E+308
            End If
            PlotArray(i).Group = 1
            ReDim PlotArray(i).GS(0)
            With PlotArray(i).GS(0)
                ' The boundary selection and sentinel replacement match the primary plot step for
                ' step.
                Select Case _looks(current).BE.TestDirection
                    Case 1
                        .Eff1 = _looks(current).BE.HiBndZ(i)
                        .Eff2 = _looks(current).BH.LoBndZ(i)
                        .Fut1 = _looks(current).BFE.LoBndZ(i)
                        .Fut2 = _looks(current).BFH.HiBndZ(i)
                    Case 0
                        .Eff1 = _looks(current).BE.LoBndZ(i)
                        .Eff2 = _looks(current).BH.HiBndZ(i)
                        .Fut1 = _looks(current).BFE.HiBndZ(i)
                        .Fut2 = _looks(current).BFH.LoBndZ(i)
                End Select
                If .Fut1 = SentinelValue Or .Fut1 = -SentinelValue Then .Fut1 = -1.7E+308
                If .Fut2 = SentinelValue Or .Fut2 = -SentinelValue Then .Fut2 = -1.7E+308
                If .Eff1 = SentinelValue Or .Eff1 = -SentinelValue Then .Eff1 = -1.7E+308
                If .Eff2 = SentinelValue Or .Eff2 = -SentinelValue Then .Eff2 = -1.7E+308
                .Info = _looks(current).InfoVal(i)
                .N = _looks(current).N1(i)
                .N1 = _looks(current).N1(i)
                .N2 = _looks(current).N2(i)
                .Look = i
                .ZType = ZTypes(i)
                ' X is the current look's InfoVal for this stage in both branches, because
                ' GS(0).Info was just set from the same entry.
                If i > current Then
                    PlotArray(i).X = _looks(current).InfoVal(i)
                Else
                    PlotArray(i).X = PlotArray(i).GS(0).Info
                End If
            End With
        Next
        If NumStages > 0 Then
            InParms.NumRows = NumStages
            ' The first argument is 0 here and 2 in the primary plot. Both plots use the same plot
            ' counter and file name from Design.
            PlotFrameLayout.AppendOutputAndPlot(0, InParms, PlotArray,
                 Design.NumPlots1, Design.WmfName1, _panelObjects(G).V(0), ParentPanel)
        End If
    End Sub

    ''' <summary>
    ''' Sets entries 2 to 5 of LineUpDown to 0 or 1, based on the design code and the alternative
    ''' hypothesis. The array must already be sized to at least 6 elements. Entries this method does
    ''' not touch, including 1 and 6 to 9, keep whatever ReDim left. An alternative hypothesis other
    ''' than 1 or 2 sets nothing for designs 1, 3, 4, 6, 7 and 9.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef InParms As LegendStructures.SpInParmsType)
        Dim AlternativeHypo As Integer = _looks(0).AlternativeHypo
        Select Case _looks(0).GSDesign
            ' Design 1 sets only entry 2. For example, AlternativeHypo = 2 gives LineUpDown(2) =
            ' 1.
            Case 1
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(2) = 0
                    Case 2
                        InParms.GSParms.LineUpDown(2) = 1
                End Select
            ' Designs 2, 5 and 8 ignore the hypothesis and set fixed values.
            Case 2
                InParms.GSParms.LineUpDown(2) = 1
                InParms.GSParms.LineUpDown(3) = 0
            ' For designs 3, 4 and 6, hypothesis 2 flips every value that hypothesis 1 sets. For
            ' example, design 6 gives 0,1,1,0 for entries 2 to 5 under hypothesis 1 and 1,0,0,1
            ' under hypothesis 2.
            Case 3
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(2) = 0
                        InParms.GSParms.LineUpDown(3) = 1
                    Case 2
                        InParms.GSParms.LineUpDown(2) = 1
                        InParms.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(2) = 0
                        InParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        InParms.GSParms.LineUpDown(2) = 1
                        InParms.GSParms.LineUpDown(4) = 0
                End Select
            Case 5
                InParms.GSParms.LineUpDown(2) = 1
                InParms.GSParms.LineUpDown(4) = 0
                InParms.GSParms.LineUpDown(3) = 0
                InParms.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(2) = 0
                        InParms.GSParms.LineUpDown(4) = 1
                        InParms.GSParms.LineUpDown(3) = 1
                        InParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        InParms.GSParms.LineUpDown(2) = 1
                        InParms.GSParms.LineUpDown(4) = 0
                        InParms.GSParms.LineUpDown(3) = 0
                        InParms.GSParms.LineUpDown(5) = 1
                End Select
            ' Designs 7 to 9 touch only entries 4 and 5 and leave entries 2 and 3 unset.
            Case 7
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        InParms.GSParms.LineUpDown(4) = 0
                End Select
            Case 8
                InParms.GSParms.LineUpDown(4) = 0
                InParms.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case AlternativeHypo
                    Case 1
                        InParms.GSParms.LineUpDown(4) = 1
                        InParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        InParms.GSParms.LineUpDown(4) = 0
                        InParms.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

End Class
End Namespace
