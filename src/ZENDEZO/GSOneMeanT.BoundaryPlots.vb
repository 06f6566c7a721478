' Two routines build group-sequential monitoring charts for a one-sample or paired t-test: one
' places each stage by its stage number, the other by its sample size. Each routine reads
' design-wide settings from _looks(0) and picks a pair of panel indices by design number. It then
' fills a SpInParmsType with labels and boundary parameters, builds one PlotArray row per stage,
' and passes both to PlotFrameLayout.AppendOutputAndPlot. Observed Z values come from each reached
' look's own entry. Boundaries, information and sample sizes for every stage come from the
' CurrentLook entry, with the Z bounds converted to the T scale using that entry's degrees of
' freedom.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT
    Inherits Object

    'Chart option variables

    Private Sub FillEfficacyPlot(ByRef CurrentLook As Integer)

        'Get the values for the chart options from the GSDesign
        Dim LoadedPanObj As Integer
        ' Both panel indices start at 0 and keep that value when GSDesign is not 1 through 9, so
        ' Panels(0) is read in that case.
        Dim DrawPanObj As Integer
        ' Row 0 of _looks holds design-wide settings and rows from 1 up hold individual looks. A
        ' NumStages of zero passes the check below but skips the final plotting call.
        Dim NumStages As Integer = _looks(0).NumStages

        ' Set some required variables
        '--------------------------------------------------------------------------------------------'

        If NumStages < 0 Then Exit Sub

        Dim TempPanObj As LegendStructures.SpInParmsType
        TempPanObj.CurveFitFlag = 3
        TempPanObj.Formtype = Enums._FormType.GrpSeqFrm
        TempPanObj.VariableLabels = _variableLabelSet

        ' Set the PanelObj indices for the Crossing Thresholds Graph
        Select Case _looks(0).GSDesign
            ' Each design maps to a drawing panel and the next index, whose V(0) sets interactive
            ' editing; for example, design 3 draws on panel 242 and reads panel 243.
            Case 1
                DrawPanObj = 110
                LoadedPanObj = 111
            Case 2
                DrawPanObj = 240
                LoadedPanObj = 241
            Case 3
                DrawPanObj = 242
                LoadedPanObj = 243
            Case 4
                DrawPanObj = 244
                LoadedPanObj = 245
            Case 5
                DrawPanObj = 246
                LoadedPanObj = 247
            Case 6
                DrawPanObj = 248
                LoadedPanObj = 249
            Case 7
                DrawPanObj = 250
                LoadedPanObj = 251
            Case 8
                DrawPanObj = 252
                LoadedPanObj = 253
            Case 9
                DrawPanObj = 254
                LoadedPanObj = 255
        End Select

        TempPanObj.NumGroups = 1
        ' ReDim to NumGroups gives indices 0 and 1, and only slot 1 is filled, matching the Group
        ' value of 1 set on every point.
        ReDim TempPanObj.GroupName(TempPanObj.NumGroups)
        TempPanObj.GroupName(1) = "1"

        TempPanObj.EditInteractive = CInt(Panels(LoadedPanObj).V(0))
        TempPanObj.Overlay = 0

        With TempPanObj.Labels
            'These variables are used to draw the plots on the screen
            .XVar = "Observation Times"
            .YVar = "Z-Score"
            .LabelT = "One-Sample (or Paired) T-Test Sequential Analysis Chart with Timescale Included"
        End With
        TempPanObj.DataLabelVar = 0
        With TempPanObj.Labels
            ' These variables are used to draw on the screen
            .LabelX = .XVar
            .LabelY = .YVar
            .TextLabel1 = ""
        End With

        TempPanObj.OutMsg = TempPanObj.Labels.LabelT
        TempPanObj.Labels.LoadVariableInfo(0, 0, 0)

        Dim PlotArray() As LegendStructures.PlotArrayType

        'Get whether plot will, or will not, have a radius and alpha
        '-----------------------------------------------------------------------------------------'
        With Panels(DrawPanObj)
            ' The display switches are taken from the drawing panel, not from the loaded panel.
            TempPanObj.PlotSubType = .PlotSubType
            TempPanObj.ShowRadiusPct = .ShowRadiusPct
            TempPanObj.ShowAlpha = .ShowAlpha
            TempPanObj.ShowNoInt = .ShowNoInt
        End With

        'Set plot values for all Plot and group types
        '-----------------------------------------------------------------------------------------'
        TempPanObj.NumRows = NumStages
        ' The array is sized NumStages+1 so that stages index directly from 1; element 0 is never
        ' filled.
        ReDim PlotArray(NumStages)

        ' This starts from the clone of the shared GSParms, then overrides the plot type (1 for
        ' this chart), the crossing codes, and the design and direction from _looks(0).
        TempPanObj.GSParms = CType(SequentialSettings.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
        TempPanObj.GSParms.GSPlotType = 1
        TempPanObj.GSParms.CrossedEfficacy = 3
        TempPanObj.GSParms.CrossedFutility = 2

        TempPanObj.GSParms.GSDesign = _looks(0).GSDesign
        TempPanObj.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Both label arrays get indices 0 through 9; slots 1 to 7 are named here and the rest stay
        ' empty.
        ReDim TempPanObj.GSParms.OrigLabel(9)
        ReDim TempPanObj.GSParms.ActiveLabel(9)

        TempPanObj.GSParms.OrigLabel(1) = "Look"
        TempPanObj.GSParms.OrigLabel(2) = "Fixed Length Forces Closure Theta"
        TempPanObj.GSParms.OrigLabel(3) = "Fixed Length Futility Closure Theta"
        TempPanObj.GSParms.OrigLabel(4) = "Fixed Length Efficacy Closure Theta"
        TempPanObj.GSParms.OrigLabel(5) = "Efficacy Boundary - Theta"
        TempPanObj.GSParms.OrigLabel(6) = "Futility Boundary - Theta"
        TempPanObj.GSParms.OrigLabel(7) = "Crossing C Boundary Or Freq"

        ' Designs 1 and 4 relabel slot 2, and designs 4 and 7 relabel slot 4, so design 4 gets
        ' both C labels. All overrides are in place before BuildActiveLabels runs.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            TempPanObj.GSParms.OrigLabel(2) = "Fixed Length Forces Closure C"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            TempPanObj.GSParms.OrigLabel(4) = "Fixed Length Efficacy Closure C"
        End If

        TempPanObj.GSParms.BuildActiveLabels()
        ' LineUpDown is resized to 0 through 9 just before SetLineUpDown receives the panel
        ' object.
        ReDim TempPanObj.GSParms.LineUpDown(9)
        SetLineUpDown(TempPanObj)

        For r As Integer = 1 To NumStages
            With PlotArray(r)
                .Text = _subjects(r).Row.ToString
                .W = 1
                .F = 1
                ' The x position is the stage index r, so looks are evenly spaced regardless of
                ' when they occurred.
                .X = r
                ' Observed Z is taken from look r's own entry, and only for looks already reached;
                ' later stages get -1.7E+308, the value also used below for missing bounds. For
                ' example, with CurrentLook 2 of 4 stages, rows 1 and 2 show _looks(1).Z and
                ' _looks(2).Z, while rows 3 and 4 carry only boundaries.
                If r <= CurrentLook Then
                    .Y = _looks(r).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Every stage's bounds are read from the CurrentLook entry, so earlier looks
                    ' are drawn against the latest boundaries. Direction 1 takes efficacy from BE
                    ' high and BH low, and futility from BFE low and BFH high; direction 0 swaps
                    ' every side. Any other direction leaves all four values at their defaults.
                    Select Case _looks(CurrentLook).BE.TestDirection
                        Case 1
                            ' Each Z bound is converted using stage r's degrees of freedom as
                            ' stored in the current look's entry.
                            .Eff1 = ConvertZtoT(_looks(CurrentLook).BE.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Eff2 = ConvertZtoT(_looks(CurrentLook).BH.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Fut1 = ConvertZtoT(_looks(CurrentLook).BFE.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Fut2 = ConvertZtoT(_looks(CurrentLook).BFH.HiBndZ(r), _looks(CurrentLook).df(r))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(CurrentLook).BE.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Eff2 = ConvertZtoT(_looks(CurrentLook).BH.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Fut1 = ConvertZtoT(_looks(CurrentLook).BFE.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Fut2 = ConvertZtoT(_looks(CurrentLook).BFH.LoBndZ(r), _looks(CurrentLook).df(r))
                    End Select

                    ' A converted bound equal to either sign of _missingValue is replaced by
                    ' -1.7E+308, so all missing values share one marker whichever direction
                    ' produced them.
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

                    ' Information and sample sizes also come from the CurrentLook entry; N repeats
                    ' N1 in this one-sample chart.
                    .Info = _looks(CurrentLook).InfoVal(r)
                    .N = _looks(CurrentLook).N1(r)
                    .N1 = _looks(CurrentLook).N1(r)
                    .N2 = _looks(CurrentLook).N2(r)
                    .Look = r

                    .ZType = StageMap(r)
                End With
            End With
        Next

        ' We will not draw the panel if we have zero observations
        '-----------------------------------------------------------------------------------------'
        If (NumStages > 0) Then
            ' NumRows is set to NumStages again here. The leading 1 matches GSPlotType 1 above,
            ' and the drawing panel's V(0) is passed along with the output names from
            ' SequentialSettings.
            TempPanObj.NumRows = NumStages
            Call PlotFrameLayout.AppendOutputAndPlot(1, TempPanObj, PlotArray, SequentialSettings.NumPlots1, SequentialSettings.WmfName1, Panels(DrawPanObj).V(0), _panelFrm)
        End If

    End Sub

    ''' <summary>
    ''' Builds the same chart as the stage-number plot, except for plot type 2, panels 164/165 and
    ''' 260 to 275, the x label, and an x position taken from sample size.
    ''' </summary>
    Private Sub BuildSampleSizePlot(ByRef CurrentLook As Integer)

        'Get the values for the chart options from the GSDesign
        Dim LoadedPanObj As Integer
        Dim DrawPanObj As Integer
        ' As in the stage-number chart, a design outside 1 to 9 leaves both panel indices at 0.
        Dim NumStages As Integer = _looks(0).NumStages

        ' Set some required variables
        '--------------------------------------------------------------------------------------------'

        If NumStages < 0 Then Exit Sub

        Dim TempPanObj As LegendStructures.SpInParmsType
        TempPanObj.CurveFitFlag = 3
        TempPanObj.Formtype = Enums._FormType.GrpSeqFrm
        TempPanObj.VariableLabels = _variableLabelSet

        ' Set the PanelObj indices for the Crossing Thresholds Graph
        Select Case _looks(0).GSDesign
            ' Design 1 uses panels 164 and 165, and designs 2 to 9 use consecutive pairs starting
            ' at 260; for example, design 5 draws on 266 and reads 267.
            Case 1
                DrawPanObj = 164
                LoadedPanObj = 165
            Case 2
                DrawPanObj = 260
                LoadedPanObj = 261
            Case 3
                DrawPanObj = 262
                LoadedPanObj = 263
            Case 4
                DrawPanObj = 264
                LoadedPanObj = 265
            Case 5
                DrawPanObj = 266
                LoadedPanObj = 267
            Case 6
                DrawPanObj = 268
                LoadedPanObj = 269
            Case 7
                DrawPanObj = 270
                LoadedPanObj = 271
            Case 8
                DrawPanObj = 272
                LoadedPanObj = 273
            Case 9
                DrawPanObj = 274
                LoadedPanObj = 275
        End Select

        TempPanObj.NumGroups = 1
        ReDim TempPanObj.GroupName(TempPanObj.NumGroups)
        TempPanObj.GroupName(1) = "1"

        TempPanObj.EditInteractive = CInt(Panels(LoadedPanObj).V(0))
        TempPanObj.Overlay = 0

        With TempPanObj.Labels
            'These variables are used to draw the plots on the screen
            .XVar = "Actual Sample Sizes"
            .YVar = "Z-Score"
            .LabelT = "One-Sample (or Paired) T-Test Sequential Analysis Chart with Timescale Included"
        End With
        TempPanObj.DataLabelVar = 0
        With TempPanObj.Labels
            ' These variables are used to draw on the screen
            .LabelX = .XVar
            .LabelY = .YVar
            .TextLabel1 = ""
        End With

        TempPanObj.OutMsg = TempPanObj.Labels.LabelT
        TempPanObj.Labels.LoadVariableInfo(0, 0, 0)

        Dim PlotArray() As LegendStructures.PlotArrayType

        'Get whether plot will, or will not, have a radius and alpha
        '-----------------------------------------------------------------------------------------'
        With Panels(DrawPanObj)
            TempPanObj.PlotSubType = .PlotSubType
            TempPanObj.ShowRadiusPct = .ShowRadiusPct
            TempPanObj.ShowAlpha = .ShowAlpha
            TempPanObj.ShowNoInt = .ShowNoInt
        End With

        'Set plot values for all Plot and group types
        '-----------------------------------------------------------------------------------------'
        TempPanObj.NumRows = NumStages
        ReDim PlotArray(NumStages)

        TempPanObj.GSParms = CType(SequentialSettings.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
        ' Plot type 2 pairs with the 2 passed to AppendOutputAndPlot at the end of this routine.
        TempPanObj.GSParms.GSPlotType = 2
        TempPanObj.GSParms.CrossedEfficacy = 3
        TempPanObj.GSParms.CrossedFutility = 2

        TempPanObj.GSParms.GSDesign = _looks(0).GSDesign
        TempPanObj.GSParms.GSDirection = _looks(0).AlternativeHypo

        ReDim TempPanObj.GSParms.OrigLabel(9)
        ReDim TempPanObj.GSParms.ActiveLabel(9)

        TempPanObj.GSParms.OrigLabel(1) = "Look"
        TempPanObj.GSParms.OrigLabel(2) = "Fixed Length Forces Closure Theta"
        TempPanObj.GSParms.OrigLabel(3) = "Fixed Length Futility Closure Theta"
        TempPanObj.GSParms.OrigLabel(4) = "Fixed Length Efficacy Closure Theta"
        TempPanObj.GSParms.OrigLabel(5) = "Efficacy Boundary - Theta"
        TempPanObj.GSParms.OrigLabel(6) = "Futility Boundary - Theta"
        TempPanObj.GSParms.OrigLabel(7) = "Crossing C Boundary Or Freq"

        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            TempPanObj.GSParms.OrigLabel(2) = "Fixed Length Forces Closure C"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            TempPanObj.GSParms.OrigLabel(4) = "Fixed Length Efficacy Closure C"
        End If

        TempPanObj.GSParms.BuildActiveLabels()
        ReDim TempPanObj.GSParms.LineUpDown(9)
        SetLineUpDown(TempPanObj)

        ' X is not set at the top of this loop; it is assigned last, after GS(0).N has been
        ' filled.
        For r As Integer = 1 To NumStages
            With PlotArray(r)
                .Text = _subjects(r).Row.ToString
                .W = 1
                .F = 1
                ' Reached looks show their own observed Z; later stages get the -1.7E+308 marker.
                If r <= CurrentLook Then
                    .Y = _looks(r).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' The direction-based choice of bounds and the Z-to-T conversion match the
                    ' stage-number chart, and all of them come from the CurrentLook entry.
                    Select Case _looks(CurrentLook).BE.TestDirection
                        Case 1
                            .Eff1 = ConvertZtoT(_looks(CurrentLook).BE.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Eff2 = ConvertZtoT(_looks(CurrentLook).BH.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Fut1 = ConvertZtoT(_looks(CurrentLook).BFE.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Fut2 = ConvertZtoT(_looks(CurrentLook).BFH.HiBndZ(r), _looks(CurrentLook).df(r))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(CurrentLook).BE.LoBndZ(r), _looks(CurrentLook).df(r))
                            .Eff2 = ConvertZtoT(_looks(CurrentLook).BH.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Fut1 = ConvertZtoT(_looks(CurrentLook).BFE.HiBndZ(r), _looks(CurrentLook).df(r))
                            .Fut2 = ConvertZtoT(_looks(CurrentLook).BFH.LoBndZ(r), _looks(CurrentLook).df(r))
                    End Select

                    ' Missing bounds of either sign become -1.7E+308 here as well.
                    If (.Fut1 = _missingValue) Or (.Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = _missingValue) Or (.Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = _missingValue) Or (.Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = _missingValue) Or (.Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

                    .Info = _looks(CurrentLook).InfoVal(r)
                    .N = _looks(CurrentLook).N1(r)
                    .N1 = _looks(CurrentLook).N1(r)
                    .N2 = _looks(CurrentLook).N2(r)

                    .Look = r

                    .ZType = StageMap(r)

                    ' Both branches yield the current look's N1(r), because GS(0).N was set to
                    ' that value above; moving this block before that assignment would read an
                    ' unset N for reached looks. The full PlotArray(r) path is needed because the
                    ' inner With targets GS(0). For example, with CurrentLook 2, stage 3 sits at
                    ' _looks(2).N1(3).
                    If r > CurrentLook Then
                        PlotArray(r).X = _looks(CurrentLook).N1(r)
                    Else
                        PlotArray(r).X = PlotArray(r).GS(0).N
                    End If
                End With
            End With
        Next

        ' We will not draw the panel if we have zero observations
        '-----------------------------------------------------------------------------------------'
        If (NumStages > 0) Then
            ' Nothing is drawn when NumStages is 0.
            TempPanObj.NumRows = NumStages
            Call PlotFrameLayout.AppendOutputAndPlot(2, TempPanObj, PlotArray, SequentialSettings.NumPlots1, SequentialSettings.WmfName1, Panels(DrawPanObj).V(0), _panelFrm)
        End If

    End Sub

End Class

End Namespace
