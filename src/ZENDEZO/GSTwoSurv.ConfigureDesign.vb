' Fills the group-sequential state with a fixed 60-subject paired example, summarises it and,
' depending on panel flags, builds the boundary plots. ConfigureDesign sets the confidence and
' alpha defaults in GroupSeq and generates two values per subject. It then accumulates means and a
' cross-product sum from the unsorted pairs, and sorts copies for the moment sums. From those it
' fills sums of squares, correlation, mean intervals and normality tests before calling the plot
' builders. BuildFirstGroupPlot reads the stage count and boundaries from _looks and hands one
' point per look to PlotFrameLayout.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv
#Region " Dimensions "
#End Region
#Region " Write Subs "
    ''' <summary>
    ''' NumRows is not the sample size, which is GroupSeq.NumRows; it is only forwarded to the plot
    ''' builders, where it selects the look whose boundaries are drawn.
    ''' </summary>
    Private Sub ConfigureDesign(ByRef NumRows As Integer)

        Dim DiffValues() As Double
        Dim Counts() As Integer
        Dim Moments1() As Double
        Dim Moments2() As Double
        Dim MomentsDiff() As Double
        Dim Norm1 As NormalityTests.NormTestType
        Dim Norm2 As NormalityTests.NormTestType
        Dim NormDiff As NormalityTests.NormTestType
        Dim RowLabels() As String
        Dim OutText As String
        Dim ScatParms As Reporting2.ScatPlotMakeType
        Dim Sums1() As Double
        Dim Sums2() As Double
        Dim SumsDiff() As Double
        Dim CrossSum As Double
        Dim Sorted1() As Double
        Dim Values1() As Double
        Dim Sorted2() As Double
        Dim Values2() As Double
        Dim Dev1 As Double
        Dim Dev2 As Double

        GroupSeq.Layout = 1
        GroupSeq.MeanDiffType = 0
        GroupSeq.LoaCiType = 1
        GroupSeq.NumVars1 = 1
        GroupSeq.NumVars1 = 2
        GroupSeq.CILevel = 95
        GroupSeq.Summary.ZMult = 1.96
        GroupSeq.XSummary.ZMult = 1.96
        GroupSeq.YSummary.ZMult = 1.96
        GroupSeq.AlphaAssumptions = 0.05
        GroupSeq.Alpha = GroupSeq.AlphaAssumptions
        ' A CILevel of 95 gives CIAlpha = 1 - 95/100 = 0.05.
        GroupSeq.CIAlpha = 1 - GroupSeq.CILevel / 100

        ' The normal quantile at CIAlpha/2 = 0.025 is negative, so Abs turns it into about 1.96,
        ' matching the ZMult values set above.
        GroupSeq.Summary.ZCIAlpha = Abs(DistributionFunctions.NormalQuantile(GroupSeq.CIAlpha / 2))
        GroupSeq.XSummary.ZCIAlpha = GroupSeq.Summary.ZCIAlpha
        GroupSeq.YSummary.ZCIAlpha = GroupSeq.Summary.ZCIAlpha
        GroupSeq.CLAlphaStr = Format(GroupSeq.CILevel, StringTable.ReadString(119942))
        GroupSeq.Corr = GlobalSettings.EmptyValue
        GroupSeq.NumSubjects = 0
        GroupSeq.NumMeasurements = 0
        ' The sample size is fixed at 60. Subjects are stored 1-based, so Subjects(0) and index 0
        ' of every array sized from NumRows stay unused.
        GroupSeq.NumRows = 60

        ReDim Subjects(GroupSeq.NumRows)
        For _currentRow = 1 To GroupSeq.NumRows
            With Subjects(_currentRow)
                .Row = _currentRow
                .SubjectNo = _currentRow
                .XMeasurement.mi = 1
                .YMeasurement.mi = 1
                ReDim .X1(1)
                ReDim .X2(1)
                ReDim .Diff(1)
                ' Each subject has one value per variable: X1 = ln(row) and X2 = ln(row+2). Row 1
                ' gives 0 and about 1.099, so its difference ln(row/(row+2)) is about -1.099; at
                ' row 60 the difference has risen to about -0.033.
                .X1(1) = Log(_currentRow)
                .X2(1) = Log(_currentRow + 2)
                .XMeasurement.Mean = .X1(1)
                .YMeasurement.Mean = .X2(1)
                .Diff(1) = SpecialFunctions.SafeAdd(.X1(1), -.X2(1))
                .DifferenceMeasurement.Mean = SpecialFunctions.SafeAdd(.XMeasurement.Mean, -.YMeasurement.Mean)
            End With
        Next

        GroupSeq.NumSubjects = GroupSeq.NumRows
        ' Two measurements per subject, so 60 subjects give 120.
        GroupSeq.NumMeasurements = 2 * GroupSeq.NumRows

        ReDim Sorted1(GroupSeq.NumRows)
        ReDim Sorted2(GroupSeq.NumRows)
        ReDim Values1(GroupSeq.NumRows)
        ReDim Values2(GroupSeq.NumRows)
        ReDim DiffValues(GroupSeq.NumRows)
        ReDim Counts(GroupSeq.NumRows)
        ReDim RowLabels(GroupSeq.NumRows)

        ' The means are reset here, serve as running sums in the next loop, and are divided by N
        ' afterwards.
        MultiGroupAnalysis.ResetMean(GroupSeq.M1)
        MultiGroupAnalysis.ResetMean(GroupSeq.M2)
        MultiGroupAnalysis.ResetMean(GroupSeq.Diff)
        GroupSeq.M1.N = GroupSeq.NumRows
        GroupSeq.M2.N = GroupSeq.NumRows
        GroupSeq.Diff.N = GroupSeq.NumRows

        ' Values1 and Values2 keep the pairing by subject for the cross-product sum. The Sorted
        ' copies and DiffValues are reordered later and lose that pairing.
        For _currentRow = 1 To GroupSeq.NumSubjects
            With Subjects(_currentRow)
                Sorted1(_currentRow) = .X1(1)
                Sorted2(_currentRow) = .X2(1)
                Values1(_currentRow) = .X1(1)
                Values2(_currentRow) = .X2(1)
                DiffValues(_currentRow) = .Diff(1)
                GroupSeq.M1.Mean = GroupSeq.M1.Mean + .X1(1)
                GroupSeq.M2.Mean = GroupSeq.M2.Mean + .X2(1)
                GroupSeq.Diff.Mean = GroupSeq.Diff.Mean + .Diff(1)
                RowLabels(_currentRow) = .Row.ToString
                Counts(_currentRow) = 1
            End With
        Next

        ' CrossSum adds the products of each subject's deviations from the two means. It uses the
        ' unsorted Values arrays, so each product belongs to one subject.
        CrossSum = 0
        If GroupSeq.NumRows > 0 Then
            GroupSeq.M1.Mean = GroupSeq.M1.Mean / GroupSeq.M1.N
            GroupSeq.M2.Mean = GroupSeq.M2.Mean / GroupSeq.M2.N
            GroupSeq.Diff.Mean = GroupSeq.Diff.Mean / GroupSeq.Diff.N
            For _currentRow = 1 To GroupSeq.NumRows
                Dev1 = Values1(_currentRow) - GroupSeq.M1.Mean
                Dev2 = Values2(_currentRow) - GroupSeq.M2.Mean
                CrossSum += Dev1 * Dev2
            Next
        End If

        OutText = ""
        If GroupSeq.M1.N > 0 Then
            ' Each N equals NumRows here, so these resizes keep the arrays at their current
            ' length. Each SortLeadingDoubles call gets the count and its array; DiffValues is
            ' reordered itself, not a copy.
            ReDim Preserve Sorted1(CInt(GroupSeq.M1.N))
            ReDim Preserve Values1(CInt(GroupSeq.M1.N))
            ReDim Preserve Values2(CInt(GroupSeq.M1.N))
            ArraySorter.SortLeadingDoubles(CInt(GroupSeq.M1.N), Sorted1)
            ReDim Preserve Sorted2(CInt(GroupSeq.M2.N))
            ChartHelpers.PollForCancel()
            ArraySorter.SortLeadingDoubles(CInt(GroupSeq.M2.N), Sorted2)
            ChartHelpers.PollForCancel()
            ReDim Preserve DiffValues(CInt(GroupSeq.Diff.N))
            ArraySorter.SortLeadingDoubles(CInt(GroupSeq.Diff.N), DiffValues)
        End If

        GroupSeq.M1.Alpha = GroupSeq.CIAlpha
        GroupSeq.M2.Alpha = GroupSeq.CIAlpha
        GroupSeq.Diff.Alpha = GroupSeq.CIAlpha

        ' The normality results are reset before their MaxMoments fields are read by
        ' ComputeSeriesSums below.
        CriticalValueTable.ResetOmnibusResult(Norm1)
        CriticalValueTable.ResetOmnibusResult(Norm2)
        CriticalValueTable.ResetOmnibusResult(NormDiff)

        If GroupSeq.M1.N <= 0 Then Exit Sub

        ' Each series gets its own sums and moments arrays, and element 2 of each sums array
        ' becomes that series' SumSquares.
        MultiGroupAnalysis.ComputeSeriesSums(GroupSeq.M1.N, Sorted1, GroupSeq.M1.Mean, Norm1.MaxMoments, Sums1, Moments1, PanelForm)
        MultiGroupAnalysis.ComputeSeriesSums(GroupSeq.M2.N, Sorted2, GroupSeq.M2.Mean, Norm2.MaxMoments, Sums2, Moments2, PanelForm)
        MultiGroupAnalysis.ComputeSeriesSums(GroupSeq.Diff.N, DiffValues, GroupSeq.Diff.Mean, NormDiff.MaxMoments, SumsDiff, MomentsDiff, PanelForm)

        GroupSeq.M1.SumSquares = Sums1(2)
        GroupSeq.M2.SumSquares = Sums2(2)
        GroupSeq.Diff.SumSquares = SumsDiff(2)

        ' Corr is the cross-product sum divided by the square roots of both second sums. If either
        ' sum is not positive, as for a constant series, Corr keeps EmptyValue instead.
        If Sums1(2) > 0 And Sums2(2) > 0 Then
            GroupSeq.Corr = CrossSum / Sqrt(Sums1(2)) / Sqrt(Sums2(2))
        End If

        MultiGroupAnalysis.ComputeMeanInterval(GroupSeq.M1)
        MultiGroupAnalysis.ComputeMeanInterval(GroupSeq.M2)
        MultiGroupAnalysis.ComputeMeanInterval(GroupSeq.Diff)

        ' Only the difference series is passed to the moment tests.
        CriticalValueTable.ComputeMomentTests(GroupSeq.Diff.N, SumsDiff, MomentsDiff, NormDiff)

        ScatParms.NumRows = CInt(GroupSeq.M1.N)
        ScatParms.NumGroups = 1
        ScatParms.RadiusActive = 0
        ScatParms.GroupsActive = 0
        ScatParms.RowLabelsActive = -1
        ScatParms.XVarNo = 1
        ScatParms.YVarNo = 2

        ' The plot counters are cleared before the builders below append their output.
        GroupSeq.NumPlots = 0
        GroupSeq.NumPlots1 = 0

        ' Each plot is built only when its panel object's first value is nonzero; panel 109 drives
        ' BuildFirstGroupPlot.
        If PanelObjects(166).V(0) <> 0 Then
            BuildInfoBoundaryPlot(NumRows)
            ChartHelpers.PollForCancel()
        End If

        If PanelObjects(350).V(0) <> 0 Then
            BuildTimeBoundaryPlot(NumRows)
            ChartHelpers.PollForCancel()
        End If

        If PanelObjects(109).V(0) <> 0 Then
            BuildFirstGroupPlot(NumRows)
            ChartHelpers.PollForCancel()
        End If

        If PanelObjects(163).V(0) <> 0 Then
            BuildSecondGroupPlot(NumRows)
            ChartHelpers.PollForCancel()
        End If

        Return
    End Sub

    ''' <summary>
    ''' Plots one point per planned look. Looks up to NumRows show their observed Z and later looks
    ''' a placeholder, with all boundaries taken from look NumRows.
    ''' </summary>
    Private Sub BuildFirstGroupPlot(ByRef NumRows As Integer)

        Dim TitleNo As Integer
        Dim PanelNo As Integer

        Dim I As Integer
        Dim GSDesign As Integer

        ' GSDesign here holds the stage count; the design code is read separately from
        ' _looks(0).GSDesign. A negative count exits at once, while zero runs through but appends
        ' no plot.
        GSDesign = _looks(0).NumStages

        If GSDesign < 0 Then Exit Sub

        Dim InParms As LegendStructures.SpInParmsType               'LINK PLOT parameters needed by LINK PLOT Rou

        InParms.CurveFitFlag = 3
        InParms.Formtype = Enums._FormType.GrpSeqFrm
        InParms.VariableLabels = VariableLabelSetting

        'Type
        Select Case _looks(0).GSDesign
            ' Design codes 1 to 9 each map to their own plot panel and title panel. Any other code
            ' leaves both numbers at 0, so PanelObjects(0) is read.
            Case 1 : PanelNo = 110 : TitleNo = 111
            Case 2 : PanelNo = 240 : TitleNo = 241
            Case 3 : PanelNo = 242 : TitleNo = 243
            Case 4 : PanelNo = 244 : TitleNo = 245
            Case 5 : PanelNo = 246 : TitleNo = 247
            Case 6 : PanelNo = 248 : TitleNo = 249
            Case 7 : PanelNo = 250 : TitleNo = 251
            Case 8 : PanelNo = 252 : TitleNo = 253
            Case 9 : PanelNo = 254 : TitleNo = 255
        End Select

        InParms.NumGroups = 1
        ' GroupName is sized 0 to 1 and only slot 1 is used.
        ReDim InParms.GroupName(0 To InParms.NumGroups)
        InParms.GroupName(1) = ""
        InParms.EditInteractive = CInt(PanelObjects(TitleNo).V(0))
        InParms.Overlay = 0

        InParms.Labels.XVar = StringTable.ReadString(193426)
        InParms.Labels.YVar = "Information Time Proportion"
        InParms.Labels.LabelT = "Type I Error"      '= Type I Error
        InParms.DataLabelVar = 0
        InParms.Labels.LabelX = InParms.Labels.XVar
        InParms.Labels.LabelY = InParms.Labels.YVar
        InParms.Labels.TextLabel1 = ""
        InParms.OutMsg = InParms.Labels.LabelT
        InParms.Labels.LoadVariableInfo(0, 0, 0)


        With PanelObjects(PanelNo)
            InParms.PlotSubType = .PlotSubType
            InParms.ShowRadiusPct = .ShowRadiusPct
            InParms.ShowAlpha = .ShowAlpha
            InParms.ShowNoInt = .ShowNoInt
        End With

        InParms.NumRows = GSDesign

        ' Points occupy indexes 1 to GSDesign, leaving PlotArray(0) unused.
        Dim PlotArray(InParms.NumRows) As LegendStructures.PlotArrayType

        InParms.GSParms = GroupSeq.GSParms.Clone
        InParms.GSParms.GSPlotType = 1 'Type I.  Note that GSPlotType = ipTypeIError in GSMENU
        InParms.GSParms.CrossedEfficacy = 3
        InParms.GSParms.CrossedFutility = 2
        InParms.GSParms.GSDesign = _looks(0).GSDesign 'Save design code.
        InParms.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Label slots run 0 to 9 and slots 1 to 7 get standard text. Designs 1 and 4 replace label
        ' 2 and designs 4 and 7 replace label 4, so design 4 changes both. BuildActiveLabels runs
        ' only after these overrides.
        ReDim InParms.GSParms.OrigLabel(0 To 9)
        ReDim InParms.GSParms.ActiveLabel(0 To 9)
        InParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        InParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        InParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        InParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        InParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        InParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        InParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)

        If _looks(0).GSDesign = 1 Or
        _looks(0).GSDesign = 4 Then
            InParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or
        _looks(0).GSDesign = 4 Then
            InParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        InParms.GSParms.BuildActiveLabels()


        InParms.GSParms.LineUpDown = New Integer(0 To 9) {}
        SetLineUpDown(InParms)

        For I = 1 To GSDesign
            With PlotArray(I)
                .Text = Subjects(I).Row.ToString
                .W = 1.0#
                .F = 1.0#
                .X = I
                ' Looks already reached show their observed Z; later looks get -1.7E+308. For
                ' example, with NumRows = 2 and four stages, points 3 and 4 carry that value.
                If I <= NumRows Then
                    .Y = _looks(I).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0 To 0)
                With .GS(0)
                    ' Every point takes its boundaries from look NumRows, not from look I.
                    ' Direction 1 pairs the upper BE and lower BH bounds with the lower BFE and
                    ' upper BFH bounds, and direction 0 swaps each side. Any other direction
                    ' leaves all four fields at zero.
                    Select Case _looks(NumRows).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(NumRows).BE.HiBndZ(I)
                            .Eff2 = _looks(NumRows).BH.LoBndZ(I)
                            .Fut1 = _looks(NumRows).BFE.LoBndZ(I)
                            .Fut2 = _looks(NumRows).BFH.HiBndZ(I)
                        Case 0
                            .Eff1 = _looks(NumRows).BE.LoBndZ(I)
                            .Eff2 = _looks(NumRows).BH.HiBndZ(I)
                            .Fut1 = _looks(NumRows).BFE.HiBndZ(I)
                            .Fut2 = _looks(NumRows).BFH.LoBndZ(I)
                    End Select
                    ' MissingValue of either sign becomes -1.7E+308, the same value used for
                    ' unreached looks.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(NumRows).InfoVal(I)
                    .Time = _looks(NumRows).TimeVal(I)
                    ' N is the total over both groups, with each group's count kept in N1 and N2.
                    .N = _looks(NumRows).N1(I) + _looks(NumRows).N2(I)
                    .N1 = _looks(NumRows).N1(I)
                    .N2 = _looks(NumRows).N2(I)
                    .Look = I
                    .ZType = ZTypes(I)
                End With
            End With
        Next

        'If we have at least one observation, plot it
        If GSDesign > 0 Then

            InParms.NumRows = GSDesign
            ' The plot is appended using counter NumPlots1, file name WmfName1 and the chosen
            ' panel's flag value.
            PlotFrameLayout.AppendOutputAndPlot(1, InParms, PlotArray, GroupSeq.NumPlots1, GroupSeq.WmfName1, PanelObjects(PanelNo).V(0), PanelForm)

        End If
        Return

    End Sub
#End Region
End Class
End Namespace
