' Builds the point and boundary data for two group sequential boundary plots and passes them to
' PlotFrameLayout.AppendOutputAndPlot. Both methods pick two panel object indexes by design
' number, fill an SpInParmsType with labels, panel display settings and a copy of
' GroupSequential.GSParms, then write one PlotArrayType row for each look. Each row holds the
' observed Z for looks up to PriorStg and the efficacy and futility bounds, all read from the look
' at PriorStg. The first plot puts looks at X equal to the look number, and the second puts them
' at the N1 sample size. Both methods read the shared _looks, _subjects, _panelObjects and
' StageFlags, and both pass the same GroupSequential.NumPlots1 and WmfName1.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI
    ''' <summary>
    ''' This procedure creates the raw data for the first group sequential boundary plot.
    ''' </summary>
    Private Sub BuildGroupSequentialPlotOne(ByRef PriorStg As Integer)
        Dim pvgs1, pcgs1, pvsw As Integer
        ' The stage count comes from look 0. A negative count exits at once, and zero runs through
        ' but produces no output at the TopLook > 0 check.
        Dim TopLook As Integer = _looks(0).NumStages
        If TopLook < 0 Then Exit Sub
        Dim SP As SpInParmsType

        SP.CurveFitFlag = 3 'Do not plot any fit line
        SP.Formtype = Enums._FormType.GrpSeqFrm
        SP.VariableLabels = _variableLabels
        ' pcgs1 is the panel object that supplies plot subtype and display flags and receives the
        ' output. pvgs1 supplies the interactive edit setting. A design outside 1 to 9 leaves both
        ' at 0, so panel object 0 is read.
        Select Case _looks(0).GSDesign
            Case 1
                pcgs1 = 110
                pvgs1 = 111
            Case 2
                pcgs1 = 240
                pvgs1 = 241
            Case 3
                pcgs1 = 242
                pvgs1 = 243
            Case 4
                pcgs1 = 244
                pvgs1 = 245
            Case 5
                pcgs1 = 246
                pvgs1 = 247
            Case 6
                pcgs1 = 248
                pvgs1 = 249
            Case 7
                pcgs1 = 250
                pvgs1 = 251
            Case 8
                pcgs1 = 252
                pvgs1 = 253
            Case 9
                pcgs1 = 254
                pvgs1 = 255
        End Select
        SP.NumGroups = 1
        ReDim SP.GroupName(SP.NumGroups)
        SP.GroupName(1) = "DES"
        SP.EditInteractive = CInt(_panelObjects(pvgs1).V(0))
        SP.Overlay = 0
        SP.Labels.XVar = "Number Not Responding"
        SP.Labels.YVar = "Reference Response Rate"
        SP.Labels.LabelT = ""
        SP.DataLabelVar = 0
        SP.Labels.LabelX = SP.Labels.XVar
        SP.Labels.LabelY = SP.Labels.YVar
        SP.Labels.TextLabel1 = ""
        SP.OutMsg = SP.Labels.LabelT
        SP.Labels.LoadVariableInfo(0, 0, 0)
        Dim P() As PlotArrayType
        Dim q As Integer
        With _panelObjects(pcgs1)
            SP.PlotSubType = .PlotSubType
            SP.ShowRadiusPct = .ShowRadiusPct
            SP.ShowAlpha = .ShowAlpha
            SP.ShowNoInt = .ShowNoInt
        End With
        SP.NumRows = TopLook
        ReDim P(TopLook)
        ' The plot type, crossing codes, design and direction are set on the cloned parameters,
        ' not on GroupSequential.GSParms itself.
        SP.GSParms = GroupSequential.GSParms.Clone
        SP.GSParms.GSPlotType = 1
        SP.GSParms.CrossedEfficacy = 3
        SP.GSParms.CrossedFutility = 2
        SP.GSParms.GSDesign = _looks(0).GSDesign
        SP.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Label slots 1 to 7 are filled. Designs 1 and 4 rename slot 2 to N1, and designs 7 and 4
        ' rename slot 4 to T1, so design 4 gets both changes. BuildActiveLabels must run after
        ' these renames.
        ReDim SP.GSParms.OrigLabel(9)
        ReDim SP.GSParms.ActiveLabel(9)
        SP.GSParms.OrigLabel(1) = "N"
        SP.GSParms.OrigLabel(2) = "Z"
        SP.GSParms.OrigLabel(3) = "Z1-alpha-L"
        SP.GSParms.OrigLabel(4) = "Z1-alpha-U"
        SP.GSParms.OrigLabel(5) = "Z-beta"
        SP.GSParms.OrigLabel(6) = "Reference Response Rate"
        SP.GSParms.OrigLabel(7) = "Information"
        If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then SP.GSParms.OrigLabel(2) = "N1"
        If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then SP.GSParms.OrigLabel(4) = "T1"
        SP.GSParms.BuildActiveLabels()
        ' LineUpDown is sized to 9 before SetLineUpDown fills it.
        ReDim SP.GSParms.LineUpDown(9)

        SetLineUpDown(SP)
        For q = 1 To TopLook ' Look
            With P(q)
                .Text = _subjects(q).Row.ToString
                .W = 1
                .F = 1
                .X = q
                ' Only looks already reached, up to PriorStg, have an observed Z. Later looks get
                ' -1.7E+308, the same value used below for missing bounds.
                If q <= PriorStg Then

                    .Y = _looks(q).Z
                Else

                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Every row takes its bounds from look PriorStg, not from look q. Direction 1
                    ' takes efficacy from BE's high bound and futility from BFE's low bound.
                    ' Direction 0 swaps high and low, and any other value sets none of the four
                    ' bounds.
                    Select Case _looks(PriorStg).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(PriorStg).BE.HiBndZ(q)
                            .Eff2 = _looks(PriorStg).BH.LoBndZ(q)
                            .Fut1 = _looks(PriorStg).BFE.LoBndZ(q)
                            .Fut2 = _looks(PriorStg).BFH.HiBndZ(q)
                        Case 0
                            .Eff1 = _looks(PriorStg).BE.LoBndZ(q)
                            .Eff2 = _looks(PriorStg).BH.HiBndZ(q)
                            .Fut1 = _looks(PriorStg).BFE.HiBndZ(q)
                            .Fut2 = _looks(PriorStg).BFH.LoBndZ(q)
                    End Select
                    ' A bound equal to _missingValue with either sign becomes -1.7E+308, matching
                    ' the marker used for unobserved Z.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(PriorStg).InfoVal(q)
                    ' N and N1 both hold N1(q) of look PriorStg.
                    .N = _looks(PriorStg).N1(q)
                    .N1 = _looks(PriorStg).N1(q)
                    .N2 = _looks(PriorStg).N2(q)

                    .Look = q
                    .ZType = StageFlags(q)
                End With
            End With
        Next

        ' pvsw is passed as 1 here and as 2 in BuildGroupSeqPlotType2. The output goes to panel
        ' object pcgs1.
        If TopLook > 0 Then                    ' Are there cases to put out.
            SP.NumRows = TopLook
            pvsw = 1
            PlotFrameLayout.AppendOutputAndPlot(pvsw, SP, P, GroupSequential.NumPlots1, GroupSequential.WmfName1, _panelObjects(pcgs1).V(0), _panelForm)
        End If

        Exit Sub


    End Sub
    ''' <summary>
    ''' This procedure creates the raw data for the second group sequential boundary plot.
    ''' </summary>
    Private Sub BuildGroupSeqPlotType2(ByRef PriorStg As Integer)
        Dim pvgs1, pcgs1, pvsw As Integer
        Dim TopLook As Integer = _looks(0).NumStages
        If TopLook < 0 Then Exit Sub
        Dim SP As SpInParmsType

        SP.CurveFitFlag = 3 'curve off
        SP.Formtype = Enums._FormType.GrpSeqFrm
        SP.VariableLabels = _variableLabels
        ' These are the same design branches as in the first plot, but with panel indexes 164/165
        ' and 260 to 275.
        Select Case _looks(0).GSDesign
            Case 1
                pcgs1 = 164
                pvgs1 = 165
            Case 2
                pcgs1 = 260
                pvgs1 = 261
            Case 3
                pcgs1 = 262
                pvgs1 = 263
            Case 4
                pcgs1 = 264
                pvgs1 = 265
            Case 5
                pcgs1 = 266
                pvgs1 = 267
            Case 6
                pcgs1 = 268
                pvgs1 = 269
            Case 7
                pcgs1 = 270
                pvgs1 = 271
            Case 8
                pcgs1 = 272
                pvgs1 = 273
            Case 9
                pcgs1 = 274
                pvgs1 = 275
        End Select
        SP.NumGroups = 1
        ReDim SP.GroupName(SP.NumGroups)
        SP.GroupName(1) = "DES"
        SP.EditInteractive = CInt(_panelObjects(pvgs1).V(0))
        SP.Overlay = 0
        SP.Labels.XVar = "Patient or Event Number"
        SP.Labels.YVar = "Reference Response Rate"
        SP.Labels.LabelT = ""
        SP.DataLabelVar = 0
        SP.Labels.LabelX = SP.Labels.XVar
        SP.Labels.LabelY = SP.Labels.YVar
        SP.Labels.TextLabel1 = ""
        SP.OutMsg = SP.Labels.LabelT
        SP.Labels.LoadVariableInfo(0, 0, 0)
        Dim P() As PlotArrayType
        Dim q As Integer
        With _panelObjects(pcgs1)
            SP.PlotSubType = .PlotSubType
            SP.ShowRadiusPct = .ShowRadiusPct
            SP.ShowAlpha = .ShowAlpha
            SP.ShowNoInt = .ShowNoInt
        End With
        SP.NumRows = TopLook
        ReDim P(TopLook)
        SP.GSParms = GroupSequential.GSParms.Clone
        ' Only GSPlotType differs from the first plot's parameter setup.
        SP.GSParms.GSPlotType = 2
        SP.GSParms.CrossedEfficacy = 3
        SP.GSParms.CrossedFutility = 2
        SP.GSParms.GSDesign = _looks(0).GSDesign
        SP.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim SP.GSParms.OrigLabel(9)
        ReDim SP.GSParms.ActiveLabel(9)
        SP.GSParms.OrigLabel(1) = "N"
        SP.GSParms.OrigLabel(2) = "Z"
        SP.GSParms.OrigLabel(3) = "Z1-alpha-L"
        SP.GSParms.OrigLabel(4) = "Z1-alpha-U"
        SP.GSParms.OrigLabel(5) = "Z-beta"
        SP.GSParms.OrigLabel(6) = "Reference Response Rate"
        SP.GSParms.OrigLabel(7) = "Information"
        If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then SP.GSParms.OrigLabel(2) = "N1"
        If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then SP.GSParms.OrigLabel(4) = "T1"
        SP.GSParms.BuildActiveLabels()
        ReDim SP.GSParms.LineUpDown(9)

        SetLineUpDown(SP)
        For q = 1 To TopLook ' Look
            With P(q)
                .Text = _subjects(q).Row.ToString
                .W = 1
                .F = 1
                ' Z is filled the same way as in the first plot, with -1.7E+308 for looks after
                ' PriorStg.
                If q <= PriorStg Then

                    .Y = _looks(q).Z
                Else

                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Bounds follow the same direction rule and the same missing value replacement
                    ' as in the first plot.
                    Select Case _looks(PriorStg).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(PriorStg).BE.HiBndZ(q)
                            .Eff2 = _looks(PriorStg).BH.LoBndZ(q)
                            .Fut1 = _looks(PriorStg).BFE.LoBndZ(q)
                            .Fut2 = _looks(PriorStg).BFH.HiBndZ(q)
                        Case 0
                            .Eff1 = _looks(PriorStg).BE.LoBndZ(q)
                            .Eff2 = _looks(PriorStg).BH.HiBndZ(q)
                            .Fut1 = _looks(PriorStg).BFE.HiBndZ(q)
                            .Fut2 = _looks(PriorStg).BFH.LoBndZ(q)
                    End Select
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(PriorStg).InfoVal(q)
                    .N = _looks(PriorStg).N1(q)
                    .N1 = _looks(PriorStg).N1(q)
                    .N2 = _looks(PriorStg).N2(q)

                    .Look = q
                    .ZType = StageFlags(q)
                End With
                ' X is the planned sample size rather than the look number. Both branches yield
                ' N1(q) of look PriorStg, because GS(0).N was just set to that value. For example,
                ' q = 3 with PriorStg = 2 uses _looks(2).N1(3). This block must stay after the
                ' GS(0) fill, or the else branch reads N before it is set.
                If q > PriorStg Then
                    .X = _looks(PriorStg).N1(q)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next

        ' With TopLook at zero nothing is appended. Otherwise the call matches the first plot
        ' except that pvsw is 2.
        If TopLook > 0 Then                    ' Are there cases to put out.
            SP.NumRows = TopLook
            pvsw = 2
            PlotFrameLayout.AppendOutputAndPlot(pvsw, SP, P, GroupSequential.NumPlots1, GroupSequential.WmfName1, _panelObjects(pcgs1).V(0), _panelForm)
        End If

        Exit Sub


    End Sub
End Class
End Namespace
