' Builds two group sequential charts for a one-mean test: a rejection-region plot of test
' statistics by look, and a chart whose GSPlotType is PercentSS with sample size on the X axis.
' Both methods follow the same path. They pick a pair of PanelObjects indexes from the design code
' and fill a SpInParmsType header with labels and settings on a cloned GSParms. They then fill one
' PlotArrayType row per look with the observed statistic and the current stage's efficacy and
' futility bounds converted from Z to T, and pass header and rows to
' PlotFrameLayout.AppendOutputAndPlot. They share _looks, _subjects, PanelObjects and the
' SequentialParams plot fields, and only their plot numbers 1 and 2 tell their output apart.
Imports Reporting
Imports Reporting.GroupSequentialModule
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.LegendStructures
Imports Reporting.Reporting2
Imports ZENDEZO.Enums
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI
#Region "Private"

#End Region
#Region " GS Design Plots "

    ''' <summary>
    ''' iStage is the current look. Bounds for every row come from _looks(iStage), so all looks show
    ''' the bound set held at the current stage. The plotted statistic for look k comes from
    ''' _looks(k).Z. iStage is passed ByRef but is only read.
    ''' </summary>
    Private Sub BuildFirstGsPlot(ByRef iStage As Integer)

        Dim PlotA As SpInParmsType
        Dim PlotNum As Integer
        Dim iLook As Integer
        Dim TPlotType As Integer
        Dim TEditInteractive As Integer
        Dim iRow As Integer

        ' _looks(0) holds design-level values such as NumStages, GSDesign and AlternativeHypo. A
        ' negative count exits at once. A count of zero still builds the header, but the final
        ' check skips plotting.
        iRow = _looks(0).NumStages
        If iRow < 0 Then Exit Sub

        With Me
            PlotA.CurveFitFlag = eCurve.GrpSeqFrm
            PlotA.Formtype = _FormType.GrpSeqFrm
            PlotA.VariableLabels = _variableLabels


            ' Each design code from 1 to 9 maps to two adjacent PanelObjects indexes: the first
            ' holds the plot options and output flag, the second the edit-interactive setting. A
            ' code outside 1 to 9 leaves both at 0, so PanelObjects(0) is read.
            Select Case _looks(0).GSDesign
                Case 1
                    TPlotType = 110
                    TEditInteractive = 111
                Case 2
                    TPlotType = 240
                    TEditInteractive = 241
                Case 3
                    TPlotType = 242
                    TEditInteractive = 243
                Case 4
                    TPlotType = 244
                    TEditInteractive = 245
                Case 5
                    TPlotType = 246
                    TEditInteractive = 247
                Case 6
                    TPlotType = 248
                    TEditInteractive = 249
                Case 7
                    TPlotType = 250
                    TEditInteractive = 251
                Case 8
                    TPlotType = 252
                    TEditInteractive = 253
                Case 9
                    TPlotType = 254
                    TEditInteractive = 255
            End Select


            ' Group names are used from index 1, so slot 0 of GroupName stays empty and every row
            ' below uses Group = 1.
            PlotA.NumGroups = 1
            ReDim PlotA.GroupName(PlotA.NumGroups)
            PlotA.GroupName(1) = StringTable.ReadString(121486)
            PlotA.EditInteractive = CInt(PanelObjects(TEditInteractive).V(0))

            PlotA.Overlay = eOverlay.NoRepeats

            PlotA.Labels.XVar = StringTable.ReadString(193426)
            PlotA.Labels.YVar = StringTable.ReadString(567907)
            PlotA.Labels.LabelT = StringTable.ReadString(567922)
            PlotA.DataLabelVar = 0
            PlotA.Labels.LabelX = PlotA.Labels.XVar
            PlotA.Labels.LabelY = PlotA.Labels.YVar
            PlotA.Labels.TextLabel1 = ""
            PlotA.OutMsg = PlotA.Labels.LabelT

            PlotA.Labels.LoadVariableInfo(0, 0, 0)

            ' The subtype and display toggles are copied from the plot-type panel object, so the
            ' panel's current choices decide how the chart is drawn.
            PlotA.PlotSubType = PanelObjects(TPlotType).PlotSubType
            PlotA.ShowRadiusPct = PanelObjects(TPlotType).ShowRadiusPct
            PlotA.ShowAlpha = PanelObjects(TPlotType).ShowAlpha
            PlotA.ShowNoInt = PanelObjects(TPlotType).ShowNoInt

            PlotA.NumRows = iRow

            ' PlotR is sized 0 to iRow, and only rows 1 to iRow are filled. Row 0 stays at its
            ' default values.
            Dim PlotR(iRow) As PlotArrayType
            'Fill In The Variables For The Plot Array For Each Separate Look
            PlotA.GSParms = CType(.SequentialParams.GSParms.Clone, SPL_GSType)

            ' These settings are made on PlotA's copy from Clone, after SequentialParams.GSParms
            ' has been copied.
            PlotA.GSParms.GSPlotType = eGSPlotType.RejectionRegion
            PlotA.GSParms.CrossedEfficacy = eCrossedBnd.Efficacy
            PlotA.GSParms.CrossedFutility = eCrossedBnd.Futility
            PlotA.GSParms.GSDesign = _looks(0).GSDesign
            PlotA.GSParms.GSDirection = _looks(0).AlternativeHypo


            ' Both label arrays span 0 to 9, but only entries 1 to 7 get text here. Wang_Tsiatis
            ' matches both conditions below, so it replaces both label 2 and label 4.
            ReDim PlotA.GSParms.OrigLabel(9), PlotA.GSParms.ActiveLabel(9)
            PlotA.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
            PlotA.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            PlotA.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            PlotA.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            PlotA.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            PlotA.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
            PlotA.GSParms.OrigLabel(7) = StringTable.ReadString(568097)

            If _looks(0).GSDesign = eGSDesign.BetaSpending Or _looks(0).GSDesign = eGSDesign.Wang_Tsiatis Then
                PlotA.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            End If
            If _looks(0).GSDesign = eGSDesign.ExactAlphaSpent Or _looks(0).GSDesign = eGSDesign.Wang_Tsiatis Then
                PlotA.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
            End If
            ' BuildActiveLabels runs after both overrides so that the active labels reflect the
            ' replaced text.
            PlotA.GSParms.BuildActiveLabels()
            ' ReDim without Preserve gives LineUpDown a fresh array of ten entries before
            ' SetLineUpDown fills it from PlotA.
            ReDim PlotA.GSParms.LineUpDown(9)

            SetLineUpDown(PlotA)

            For iLook = 1 To iRow
                With PlotR(iLook)
                    ' The row label comes from _subjects(iLook).Row, so _subjects must have an
                    ' entry for each look up to iRow.
                    .Text = _subjects(iLook).Row.ToString
                    .W = 1
                    .F = 1
                    .X = iLook
                    ' Only looks already reached show a statistic. With iStage = 2 and iRow = 4,
                    ' looks 1 and 2 plot _looks(1).Z and _looks(2).Z. Looks 3 and 4 get -1.7E+308,
                    ' the marker these methods also use for bounds with no value.
                    If iLook <= iStage Then .Y = _looks(iLook).Z Else .Y = -1.7E+308
                    .Group = 1
                    ReDim .GS(0)
                    With .GS(0)
                        ' TestDirection 1 takes efficacy from BE.HiBndZ and BH.LoBndZ, and
                        ' futility from BFE.LoBndZ and BFH.HiBndZ. Direction 0 swaps Hi and Lo for
                        ' each of the four. Any other value leaves the four fields at their
                        ' initial values.
                        Select Case _looks(iStage).BE.TestDirection
                            Case 1 'Upper
                                ' Each Z bound is converted to the T scale with the degrees of
                                ' freedom of the same look, df(iLook).
                                .Eff1 = ConvertZtoT(_looks(iStage).BE.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Eff2 = ConvertZtoT(_looks(iStage).BH.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut1 = ConvertZtoT(_looks(iStage).BFE.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut2 = ConvertZtoT(_looks(iStage).BFH.HiBndZ(iLook), _looks(iStage).df(iLook))
                            Case 0
                                .Eff1 = ConvertZtoT(_looks(iStage).BE.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Eff2 = ConvertZtoT(_looks(iStage).BH.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut1 = ConvertZtoT(_looks(iStage).BFE.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut2 = ConvertZtoT(_looks(iStage).BFH.LoBndZ(iLook), _looks(iStage).df(iLook))
                        End Select

                        ' The missing test runs on the converted value. A match with _missingValue
                        ' of either sign becomes the -1.7E+308 marker.
                        If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                        If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308


                        If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                        If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                        ' N and N1 both take N1(iLook), and N2 is kept separately.
                        .Info = _looks(iStage).InfoVal(iLook)
                        .N = _looks(iStage).N1(iLook)
                        .N1 = _looks(iStage).N1(iLook)
                        .N2 = _looks(iStage).N2(iLook)
                        .Look = iLook
                        ' ZType is set per look from BoundaryIndexes(iLook).
                        .ZType = BoundaryIndexes(iLook)
                    End With
                End With

            Next

            ' PlotNum 1 marks this as the first chart. V(0) of the plot-type panel object,
            ' NumPlots1 and WmfName1 go along with the header and rows.
            If iRow > 0 Then
                PlotA.NumRows = iRow
                PlotNum = 1
                Call PlotFrameLayout.AppendOutputAndPlot(PlotNum, PlotA, PlotR, .SequentialParams.NumPlots1,
                .SequentialParams.WmfName1, PanelObjects(TPlotType).V(0), ._panelForm)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Follows the same steps as BuildFirstGsPlot but uses its own panel index pairs, a different
    ''' X-axis label, the PercentSS plot type and plot number 2. Each row's X is a sample size
    ''' instead of the look number.
    ''' </summary>
    Private Sub PlotSampleSizeChart(ByRef iStage As Integer)

        Dim PlotA As SpInParmsType
        Dim PlotNum As Integer
        Dim iLook As Integer
        Dim TPlotType As Integer
        Dim TEditInteractive As Integer
        Dim iRow As Integer
        iRow = _looks(0).NumStages
        If iRow < 0 Then Exit Sub

        With Me
            PlotA.CurveFitFlag = eCurve.GrpSeqFrm
            PlotA.Formtype = _FormType.GrpSeqFrm
            PlotA.VariableLabels = _variableLabels


            ' Design codes 1 to 9 map to the index pairs 164/165 and 260 to 275. A code outside
            ' that range again leaves both indexes at 0.
            Select Case _looks(0).GSDesign
                Case 1
                    TPlotType = 164
                    TEditInteractive = 165
                Case 2
                    TPlotType = 260
                    TEditInteractive = 261
                Case 3
                    TPlotType = 262
                    TEditInteractive = 263
                Case 4
                    TPlotType = 264
                    TEditInteractive = 265
                Case 5
                    TPlotType = 266
                    TEditInteractive = 267
                Case 6
                    TPlotType = 268
                    TEditInteractive = 269
                Case 7
                    TPlotType = 270
                    TEditInteractive = 271
                Case 8
                    TPlotType = 272
                    TEditInteractive = 273
                Case 9
                    TPlotType = 274
                    TEditInteractive = 275
            End Select


            PlotA.NumGroups = 1
            ReDim PlotA.GroupName(PlotA.NumGroups)
            PlotA.GroupName(1) = StringTable.ReadString(121486)
            PlotA.EditInteractive = CInt(PanelObjects(TEditInteractive).V(0))

            PlotA.Overlay = eOverlay.NoRepeats

            PlotA.Labels.XVar = StringTable.ReadString(193410)
            PlotA.Labels.YVar = StringTable.ReadString(567907)
            PlotA.Labels.LabelT = StringTable.ReadString(567922)
            PlotA.DataLabelVar = 0
            PlotA.Labels.LabelX = PlotA.Labels.XVar
            PlotA.Labels.LabelY = PlotA.Labels.YVar
            PlotA.Labels.TextLabel1 = ""
            PlotA.OutMsg = PlotA.Labels.LabelT

            PlotA.Labels.LoadVariableInfo(0, 0, 0)

            PlotA.PlotSubType = PanelObjects(TPlotType).PlotSubType
            PlotA.ShowRadiusPct = PanelObjects(TPlotType).ShowRadiusPct
            PlotA.ShowAlpha = PanelObjects(TPlotType).ShowAlpha
            PlotA.ShowNoInt = PanelObjects(TPlotType).ShowNoInt

            PlotA.NumRows = iRow
            Dim PlotR(iRow) As PlotArrayType
            'Fill In The Variables For The Plot Array For Each Separate Look

            PlotA.GSParms = CType(.SequentialParams.GSParms.Clone, SPL_GSType)
            ' Only the plot type differs from the first chart's GSParms settings. The efficacy,
            ' futility, design and direction fields are set in the same way.
            PlotA.GSParms.GSPlotType = eGSPlotType.PercentSS
            PlotA.GSParms.CrossedEfficacy = eCrossedBnd.Efficacy
            PlotA.GSParms.CrossedFutility = eCrossedBnd.Futility
            PlotA.GSParms.GSDesign = _looks(0).GSDesign
            PlotA.GSParms.GSDirection = _looks(0).AlternativeHypo

            ReDim PlotA.GSParms.OrigLabel(9), PlotA.GSParms.ActiveLabel(9)
            PlotA.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
            PlotA.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            PlotA.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            PlotA.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            PlotA.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            PlotA.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
            PlotA.GSParms.OrigLabel(7) = StringTable.ReadString(568097)
            If _looks(0).GSDesign = eGSDesign.BetaSpending Or _looks(0).GSDesign = eGSDesign.Wang_Tsiatis Then
                PlotA.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            End If
            If _looks(0).GSDesign = eGSDesign.ExactAlphaSpent Or _looks(0).GSDesign = eGSDesign.Wang_Tsiatis Then
                PlotA.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
            End If
            PlotA.GSParms.BuildActiveLabels()
            ReDim PlotA.GSParms.LineUpDown(9)

            SetLineUpDown(PlotA)

            For iLook = 1 To iRow
                With PlotR(iLook)
                    .Text = _subjects(iLook).Row.ToString
                    .W = 1
                    .F = 1

                    ' X is not set here because one of its branches needs GS(0).N, which is filled
                    ' further down.
                    If iLook <= iStage Then .Y = _looks(iLook).Z Else .Y = -1.7E+308
                    .Group = 1
                    ReDim .GS(0)
                    With .GS(0)
                        ' Bound selection, conversion and missing-value handling are the same as
                        ' in the first chart: the current stage's bounds are converted with the
                        ' degrees of freedom of each look.
                        Select Case _looks(iStage).BE.TestDirection
                            Case 1 'Upper
                                .Eff1 = ConvertZtoT(_looks(iStage).BE.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Eff2 = ConvertZtoT(_looks(iStage).BH.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut1 = ConvertZtoT(_looks(iStage).BFE.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut2 = ConvertZtoT(_looks(iStage).BFH.HiBndZ(iLook), _looks(iStage).df(iLook))
                            Case 0
                                .Eff1 = ConvertZtoT(_looks(iStage).BE.LoBndZ(iLook), _looks(iStage).df(iLook))
                                .Eff2 = ConvertZtoT(_looks(iStage).BH.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut1 = ConvertZtoT(_looks(iStage).BFE.HiBndZ(iLook), _looks(iStage).df(iLook))
                                .Fut2 = ConvertZtoT(_looks(iStage).BFH.LoBndZ(iLook), _looks(iStage).df(iLook))
                        End Select

                        If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                        If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308


                        If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                        If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                        .Info = _looks(iStage).InfoVal(iLook)
                        .N = _looks(iStage).N1(iLook)
                        .N1 = _looks(iStage).N1(iLook)
                        .N2 = _looks(iStage).N2(iLook)
                        .Look = iLook
                        .ZType = BoundaryIndexes(iLook)
                    End With
                    ' This must follow the GS(0) block. Looks after iStage take N1 straight from
                    ' _looks(iStage), while earlier looks read GS(0).N, which was set from the
                    ' same source above.
                    If iLook > iStage Then .X = _looks(iStage).N1(iLook) Else .X = .GS(0).N

                End With
            Next
            ' PlotNum 2 keeps this chart apart from the first. It is still written through
            ' NumPlots1 and WmfName1.
            If iRow > 0 Then
                PlotA.NumRows = iRow
                PlotNum = 2
                Call PlotFrameLayout.AppendOutputAndPlot(PlotNum, PlotA, PlotR, .SequentialParams.NumPlots1,
                .SequentialParams.WmfName1, PanelObjects(TPlotType).V(0), ._panelForm)
            End If
        End With
    End Sub

#End Region


End Class
End Namespace
