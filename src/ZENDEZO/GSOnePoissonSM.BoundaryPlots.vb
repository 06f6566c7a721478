' Builds two group-sequential boundary charts for one look: one drawn against sample size and one
' against information. Each plot routine reads design-wide settings from _lookTypes(0) and picks a
' pair of panel objects by design number. It then fills a SpInParmsType with labels and a
' per-design GSParms setup. It fills one PlotArrayType row per stage with the observed Z up to the
' current look and that look's four boundary values, then hands both to
' PlotFrameLayout.AppendOutputAndPlot. SetLineUpDown is shared by both routines and must run after
' LineUpDown has been re-dimensioned.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

#Region "GrpSeqPanel"

    ''' <summary>
    ''' Draws stage-by-stage Z values and boundaries of look ZIndex with sample size on the X axis.
    ''' ZIndex is passed ByRef but only read; it decides both how many observed Z values appear and
    ''' which look's boundaries are drawn.
    ''' </summary>
    Private Sub PlotZScale(ByRef ZIndex As Integer)
        Dim PlotIndex1, PlotOnly, Stage As Integer
        Dim NumRows1 As Integer

        ' _lookTypes(0) holds the design-wide settings (stage count, design, alternative), while
        ' entries from 1 up are per look. A negative stage count ends the routine at once; zero
        ' builds the settings but skips the final plot call.
        NumRows1 = _lookTypes(0).NumStages
        If NumRows1 < 0 Then Exit Sub
        Dim SpInParmData As LegendStructures.SpInParmsType
        SpInParmData.CurveFitFlag = 3
        SpInParmData.Formtype = Enums._FormType.GrpSeqFrm
        SpInParmData.VariableLabels = _variableLabels

        ' Each design 1 to 9 maps to a pair of panel objects: the plot-options panel and, one
        ' index higher, the panel whose first value sets interactive legend editing. For example,
        ' design 3 gives 262 and 263. A design outside 1 to 9 leaves both indices at 0.
        Select Case _lookTypes(0).GSDesign
            Case 1
                PlotIndex1 = 164
                PlotOnly = 165
            Case 2
                PlotIndex1 = 260
                PlotOnly = 261
            Case 3
                PlotIndex1 = 262
                PlotOnly = 263
            Case 4
                PlotIndex1 = 264
                PlotOnly = 265
            Case 5
                PlotIndex1 = 266
                PlotOnly = 267
            Case 6
                PlotIndex1 = 268
                PlotOnly = 269
            Case 7
                PlotIndex1 = 270
                PlotOnly = 271
            Case 8
                PlotIndex1 = 272
                PlotOnly = 273
            Case 9
                PlotIndex1 = 274
                PlotOnly = 275
        End Select
        ' Legend - Editing Interactively
        SpInParmData.NumGroups = 1
        ' GroupName is sized 0..NumGroups and only slot 1 is filled, matching the Group = 1 given
        ' to every row below.
        ReDim SpInParmData.GroupName(SpInParmData.NumGroups)
        SpInParmData.GroupName(1) = StringTable.ReadString(121486)
        SpInParmData.EditInteractive = _panelObjects(PlotOnly).V(0)
        SpInParmData.Overlay = 0
        SpInParmData.Labels.XVar = StringTable.ReadString(193410)
        SpInParmData.Labels.YVar = StringTable.ReadString(567892)
        SpInParmData.Labels.LabelT = StringTable.ReadString(567922)

        SpInParmData.DataLabelVar = 0
        SpInParmData.Labels.LabelX = SpInParmData.Labels.XVar
        SpInParmData.Labels.LabelY = SpInParmData.Labels.YVar
        SpInParmData.Labels.TextLabel1 = ""
        ' The chart title also serves as the output message.
        SpInParmData.OutMsg = SpInParmData.Labels.LabelT

        SpInParmData.Labels.LoadVariableInfo(0, 0, 0)
        ' Rows are indexed 0..NumRows1 but only 1..NumRows1 are filled, one per stage; row 0 keeps
        ' its default values.
        Dim PlotArray(NumRows1) As LegendStructures.PlotArrayType
        With _panelObjects(PlotIndex1)
            ' Plot subtype and display options come from the plot-options panel chosen above, not
            ' from the legend panel.
            SpInParmData.PlotSubType = .PlotSubType : SpInParmData.ShowRadiusPct = .ShowRadiusPct
            SpInParmData.ShowAlpha = .ShowAlpha : SpInParmData.ShowNoInt = .ShowNoInt
        End With
        With SpInParmData
            .NumRows = NumRows1
            ' SP_GS Structure Variables
            .GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
            .GSParms.GSPlotType = 2
            .GSParms.CrossedEfficacy = 3
            .GSParms.CrossedFutility = 2
            .GSParms.GSDesign = _lookTypes(0).GSDesign
            .GSParms.GSDirection = _lookTypes(0).AlternativeHypo
            ' OrigLabel and ActiveLabel get slots 0..9, and slots 1..7 receive text. Designs 1 and
            ' 4 replace slot 2, and designs 7 and 4 replace slot 4, so design 4 gets both
            ' replacements.
            .GSParms.OrigLabel = New String(9) {}
            .GSParms.ActiveLabel = New String(9) {}
            .GSParms.OrigLabel(1) = StringTable.ReadString(190554)
            .GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            .GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            .GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            .GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            .GSParms.OrigLabel(6) = StringTable.ReadString(567965)
            .GSParms.OrigLabel(7) = StringTable.ReadString(568004)
            If _lookTypes(0).GSDesign = 1 Or _lookTypes(0).GSDesign = 4 Then
                .GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            End If
            If _lookTypes(0).GSDesign = 7 Or _lookTypes(0).GSDesign = 4 Then
                .GSParms.OrigLabel(4) = StringTable.ReadString(193836)
            End If
            ' Active labels are built only after every OrigLabel override above, so calling this
            ' earlier would miss the design-specific text.
            .GSParms.BuildActiveLabels()
            ' ReDim without Preserve gives LineUpDown fresh default slots 0..9. SetLineUpDown must
            ' come after this line because it writes into slots 2 to 5; slots it skips keep their
            ' defaults.
            ReDim SpInParmData.GSParms.LineUpDown(9)
            Call SetLineUpDown(SpInParmData)
        End With
        For Stage = 1 To NumRows1
            With PlotArray(Stage)
                ' Each row is labelled with the Row value of the matching _subjects entry.
                .Text = _subjects(Stage).Row.ToString
                .W = 1
                .F = 1
                ' Observed Z is shown only for looks already reached. With 5 stages and ZIndex 2,
                ' rows 1 and 2 take _lookTypes(1).Z and _lookTypes(2).Z, while rows 3 to 5 get
                ' -1.7E+308, the same value used below for missing boundaries.
                If Stage <= ZIndex Then
                    .Y = _lookTypes(Stage).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' All four boundaries for every stage come from the boundary sets of look
                    ' ZIndex, not from each stage's own entry. Direction 1 takes BE's upper, BH's
                    ' lower, BFE's lower and BFH's upper bound, and direction 0 swaps each choice.
                    ' Any other direction leaves the four fields unassigned.
                    Select Case _lookTypes(ZIndex).BE.TestDirection
                        Case 1
                            .Eff1 = _lookTypes(ZIndex).BE.HiBndZ(Stage)
                            .Eff2 = _lookTypes(ZIndex).BH.LoBndZ(Stage)
                            .Fut1 = _lookTypes(ZIndex).BFE.LoBndZ(Stage)
                            .Fut2 = _lookTypes(ZIndex).BFH.HiBndZ(Stage)
                        Case 0
                            .Eff1 = _lookTypes(ZIndex).BE.LoBndZ(Stage)
                            .Eff2 = _lookTypes(ZIndex).BH.HiBndZ(Stage)
                            .Fut1 = _lookTypes(ZIndex).BFE.HiBndZ(Stage)
                            .Fut2 = _lookTypes(ZIndex).BFH.LoBndZ(Stage)
                    End Select
                    ' A boundary equal to _missingValue with either sign is replaced by -1.7E+308,
                    ' so missing bounds get the same value as the Z of unreached looks.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _lookTypes(ZIndex).InfoVal(Stage)
                    ' N and N1 both take N1(Stage); N2 is kept separately.
                    .N = _lookTypes(ZIndex).N1(Stage)
                    .N1 = _lookTypes(ZIndex).N1(Stage)
                    .N2 = _lookTypes(ZIndex).N2(Stage)
                    .Look = Stage
                    .ZType = BoundaryFlags(Stage)
                End With
                ' Both branches give the same number, because GS(0).N was just set to
                ' _lookTypes(ZIndex).N1(Stage).
                If Stage > ZIndex Then
                    .X = _lookTypes(ZIndex).N1(Stage)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next Stage
        ' Plotting happens only when there is at least one stage. Mode 2 is passed here and
        ' PlotInfoScale passes 0, together with the plot counter and file name held by
        ' _groupSequential and the first value of the plot-options panel.
        If NumRows1 > 0 Then
            SpInParmData.NumRows = NumRows1
            Call PlotFrameLayout.AppendOutputAndPlot(2, SpInParmData, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotIndex1).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as PlotZScale, but with information on the X axis. Design 1 uses panels 167/168,
    ''' and designs 2 to 9 use pairs 20 above the Z-scale ones (280/281 up to 294/295). It also has
    ''' its own X label, GSPlotType 3, mode 0, and InfoVal as X.
    ''' </summary>
    Private Sub PlotInfoScale(ByRef ZIndex As Integer)
        Dim PlotIndex1, PlotOnly, Stage As Integer
        Dim NumRows1 As Integer

        NumRows1 = _lookTypes(0).NumStages
        If NumRows1 < 0 Then Exit Sub
        Dim SpInParmData As LegendStructures.SpInParmsType
        SpInParmData.CurveFitFlag = 3
        SpInParmData.Formtype = Enums._FormType.GrpSeqFrm
        SpInParmData.VariableLabels = _variableLabels

        Select Case _lookTypes(0).GSDesign
            Case 1
                PlotIndex1 = 167
                PlotOnly = 168
            Case 2
                PlotIndex1 = 280
                PlotOnly = 281
            Case 3
                PlotIndex1 = 282
                PlotOnly = 283
            Case 4
                PlotIndex1 = 284
                PlotOnly = 285
            Case 5
                PlotIndex1 = 286
                PlotOnly = 287
            Case 6
                PlotIndex1 = 288
                PlotOnly = 289
            Case 7
                PlotIndex1 = 290
                PlotOnly = 291
            Case 8
                PlotIndex1 = 292
                PlotOnly = 293
            Case 9
                PlotIndex1 = 294
                PlotOnly = 295
        End Select
        ' Legend - Editing Interactively
        SpInParmData.NumGroups = 1
        ReDim SpInParmData.GroupName(SpInParmData.NumGroups)
        SpInParmData.GroupName(1) = StringTable.ReadString(121486)
        SpInParmData.EditInteractive = _panelObjects(PlotOnly).V(0)
        SpInParmData.Overlay = 0
        SpInParmData.Labels.XVar = StringTable.ReadString(193437)
        SpInParmData.Labels.YVar = StringTable.ReadString(567892)
        SpInParmData.Labels.LabelT = StringTable.ReadString(567922)

        SpInParmData.DataLabelVar = 0
        SpInParmData.Labels.LabelX = SpInParmData.Labels.XVar
        SpInParmData.Labels.LabelY = SpInParmData.Labels.YVar
        SpInParmData.Labels.TextLabel1 = ""
        SpInParmData.OutMsg = SpInParmData.Labels.LabelT

        SpInParmData.Labels.LoadVariableInfo(0, 0, 0)
        Dim PlotArray(NumRows1) As LegendStructures.PlotArrayType
        With _panelObjects(PlotIndex1)
            SpInParmData.PlotSubType = .PlotSubType : SpInParmData.ShowRadiusPct = .ShowRadiusPct
            SpInParmData.ShowAlpha = .ShowAlpha : SpInParmData.ShowNoInt = .ShowNoInt
        End With
        With SpInParmData
            .NumRows = NumRows1
            ' SP_GS Structure Variables
            .GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
            .GSParms.GSPlotType = 3
            .GSParms.CrossedEfficacy = 3
            .GSParms.CrossedFutility = 2
            .GSParms.GSDesign = _lookTypes(0).GSDesign
            .GSParms.GSDirection = _lookTypes(0).AlternativeHypo
            .GSParms.OrigLabel = New String(9) {}
            .GSParms.ActiveLabel = New String(9) {}
            .GSParms.OrigLabel(1) = StringTable.ReadString(190554)
            .GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            .GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            .GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            .GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            .GSParms.OrigLabel(6) = StringTable.ReadString(567965)
            .GSParms.OrigLabel(7) = StringTable.ReadString(568004)
            If _lookTypes(0).GSDesign = 1 Or _lookTypes(0).GSDesign = 4 Then
                .GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            End If
            If _lookTypes(0).GSDesign = 7 Or _lookTypes(0).GSDesign = 4 Then
                .GSParms.OrigLabel(4) = StringTable.ReadString(193836)
            End If
            .GSParms.BuildActiveLabels()
            ReDim SpInParmData.GSParms.LineUpDown(9)
            Call SetLineUpDown(SpInParmData)
        End With
        For Stage = 1 To NumRows1
            With PlotArray(Stage)
                .Text = _subjects(Stage).Row.ToString
                .W = 1
                .F = 1
                If Stage <= ZIndex Then
                    .Y = _lookTypes(Stage).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    Select Case _lookTypes(ZIndex).BE.TestDirection
                        Case 1
                            .Eff1 = _lookTypes(ZIndex).BE.HiBndZ(Stage)
                            .Eff2 = _lookTypes(ZIndex).BH.LoBndZ(Stage)
                            .Fut1 = _lookTypes(ZIndex).BFE.LoBndZ(Stage)
                            .Fut2 = _lookTypes(ZIndex).BFH.HiBndZ(Stage)
                        Case 0
                            .Eff1 = _lookTypes(ZIndex).BE.LoBndZ(Stage)
                            .Eff2 = _lookTypes(ZIndex).BH.HiBndZ(Stage)
                            .Fut1 = _lookTypes(ZIndex).BFE.HiBndZ(Stage)
                            .Fut2 = _lookTypes(ZIndex).BFH.LoBndZ(Stage)
                    End Select
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _lookTypes(ZIndex).InfoVal(Stage)
                    .N = _lookTypes(ZIndex).N1(Stage)
                    .N1 = _lookTypes(ZIndex).N1(Stage)
                    .N2 = _lookTypes(ZIndex).N2(Stage)
                    .Look = Stage
                    .ZType = BoundaryFlags(Stage)
                End With
                ' Both branches give _lookTypes(ZIndex).InfoVal(Stage), because GS(0).Info was set
                ' from it above.
                If Stage > ZIndex Then
                    .X = _lookTypes(ZIndex).InfoVal(Stage)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next Stage
        If NumRows1 > 0 Then
            SpInParmData.NumRows = NumRows1
            Call PlotFrameLayout.AppendOutputAndPlot(0, SpInParmData, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotIndex1).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Sets 0/1 flags in LineUpDown slots 2 to 5 from the design number and the alternative in
    ''' _lookTypes(0), so LineUpDown must already have at least 6 slots. Designs 2, 5 and 8 set
    ''' fixed flags whatever the alternative. In the other designs, an alternative other than 1 or
    ''' 2, like a design outside 1 to 9, leaves every slot unchanged.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef SpInParmData As LegendStructures.SpInParmsType)
        Dim Hypo As Integer = _lookTypes(0).AlternativeHypo
        Select Case _lookTypes(0).GSDesign
            Case 1
                ' In designs 1, 3, 4 and 6, slot 2 is 0 for alternative 1 and 1 for alternative 2,
                ' and the other slots flip with it. For example, design 6 with alternative 1 gives
                ' slots 2 to 5 the values 0, 1, 1, 0.
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(2) = 0
                    Case 2
                        SpInParmData.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                ' Design 2's flags equal those of design 3 with alternative 2.
                SpInParmData.GSParms.LineUpDown(2) = 1
                SpInParmData.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(2) = 0
                        SpInParmData.GSParms.LineUpDown(3) = 1
                    Case 2
                        SpInParmData.GSParms.LineUpDown(2) = 1
                        SpInParmData.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(2) = 0
                        SpInParmData.GSParms.LineUpDown(4) = 1
                    Case 2
                        SpInParmData.GSParms.LineUpDown(2) = 1
                        SpInParmData.GSParms.LineUpDown(4) = 0
                End Select
            Case 5
                ' Design 5's flags equal those of design 6 with alternative 2: slots 2 to 5 get 1,
                ' 0, 0, 1.
                SpInParmData.GSParms.LineUpDown(2) = 1
                SpInParmData.GSParms.LineUpDown(4) = 0
                SpInParmData.GSParms.LineUpDown(3) = 0
                SpInParmData.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(2) = 0
                        SpInParmData.GSParms.LineUpDown(4) = 1
                        SpInParmData.GSParms.LineUpDown(3) = 1
                        SpInParmData.GSParms.LineUpDown(5) = 0
                    Case 2
                        SpInParmData.GSParms.LineUpDown(2) = 1
                        SpInParmData.GSParms.LineUpDown(4) = 0
                        SpInParmData.GSParms.LineUpDown(3) = 0
                        SpInParmData.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                ' Designs 7, 8 and 9 touch only slots 4 and 5, where slot 4 is 1 for alternative
                ' 1. Design 8 matches design 9 with alternative 2 (slot 4 = 0, slot 5 = 1).
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(4) = 1
                    Case 2
                        SpInParmData.GSParms.LineUpDown(4) = 0
                End Select
            Case 8
                SpInParmData.GSParms.LineUpDown(4) = 0
                SpInParmData.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case Hypo
                    Case 1
                        SpInParmData.GSParms.LineUpDown(4) = 1
                        SpInParmData.GSParms.LineUpDown(5) = 0
                    Case 2
                        SpInParmData.GSParms.LineUpDown(4) = 0
                        SpInParmData.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

#End Region

End Class
End Namespace
