' Builds two hierarchical clusterings from one shared setup and can draw them together as a
' heatmap. PopulateDendrogramParameters fills linkage, alpha, beta, gamma and display settings in
' DD1(0) from fixed PanelObj slots, clones it into DD1(1) and DD1(2) with Index 1 and 2, and runs
' each clone through table loading, StandardizeAndComputeDistances, ComputeLinkageClusters and
' cluster assignment, in that order. StandardizeAndComputeDistances rescales XData per variable,
' derives percentiles and bin edges, and fills the packed distance matrix and the
' RowMatrix/ClusterMatrix position maps that ComputeLinkageClusters reads. ComputeLinkageClusters
' merges the closest pair NumRows-1 times, records each merge, and then scores the result by
' comparing the saved starting distances with the final ones. Cancellation is polled throughout,
' and progress lines go to the panel's notes box when a panel is passed.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.CompilerServices
Imports ZENDEZO.Enums

Namespace Reporting
Friend Module DendrogramHelpers
    ''' <summary>
    ''' Replaces the passed array with a single element whose inner arrays run 0..9, except Pairs at
    ''' 0..10 and Shifts at 0..1. ReDim is used without Preserve, so any earlier contents are
    ''' discarded.
    ''' </summary>
    Friend Sub InitClusterRecord(ByRef s() As GroupSequentialModule.PanelItem)
        ReDim s(0) : With s(0)
            ReDim .PageIndexes(9), .Ranks(9), .Weights2(9), .Pairs(10), .Buckets(9), .Masks(9), .Slots(9), .Shifts(1)
        End With
    End Sub

    ''' <summary>
    ''' Reads settings from PanelObj slots 16, 21, 22, 23, 30, 45 and 46. It fills only DD1(0) and
    ''' then assigns DD1(1) and DD1(2), so DD1 must already hold at least three elements. When
    ''' DD1(1).ShowDendrogram is 1, it also builds the heatmap labels and draws the heatmap.
    ''' </summary>
    Friend Sub PopulateDendrogramParameters(ByRef PanelObj() As Reporting2.PanelObjType, ByRef DD1() As AnalysisModels.DblDendro1Type, ByRef VA() As AnalysisModels.ClusterData, ByRef d As ZENDEZO.PanelFrm)
        Dim c As ZENDEZO.PanelFrm = d, CharMisc() As String, S() As GroupSequentialModule.PanelItem
        InitClusterRecord(S)
        Dim CharVal As String, Z, Index As Integer, DDS As PlotStructures.DblDendroStructure, INS As PlotStructures.DendroInStructure, BK As System.ComponentModel.BackgroundWorker
        Dim LateArgs() As Object, CopyBack() As Boolean
        With DD1(0)
            ' These arrays are resized before DD1(0) is cloned at the end of this With block.
            ReDim .WmfName(1), .SectionList(1), .Break(1), .BreakValues(1, 1)

            ' Two placeholder strings in the label name are replaced with the same text. That text
            ' is the formatted name of the label variable when LabelVar is positive, otherwise a
            ' fixed table string.
            If .LabelVar > 0 Then
                .ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, .ClusterInfo.LabelName, StringTable.ReadString(573473), ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .LabelVar))
                .ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, .ClusterInfo.LabelName, StringTable.ReadString(207165), ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .LabelVar))
            Else
                .ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, .ClusterInfo.LabelName, StringTable.ReadString(573473), StringTable.ReadString(525881))
                .ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, .ClusterInfo.LabelName, StringTable.ReadString(207165), StringTable.ReadString(525881))
            End If
            ' DistanceType and ScaleType are fixed here whatever the panel holds. The three type
            ' values later select display names at position value+1.
            .DistanceType = 0 : .ScaleType = 3 : .LinkType = PanelObj(30).V(0)
            ' The argument goes in an array with CopyBack True, so a ByRef change made by the
            ' late-bound Strings member (whose name comes from the string table) is written back
            ' to the panel slot on the next lines.
            LateArgs = New Object() {PanelObj(21).V(0)} : CopyBack = New Boolean() {True}
            CharVal = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack))
            If CopyBack(0) Then PanelObj(21).V(0) = LateArgs(0)
            ' In a single-line If, both statements after Then belong to the Then part and both
            ' after Else belong to the Else part. A match sets AlphaType 1, which makes
            ' ComputeLinkageClusters weight by cluster size; otherwise the text is parsed as a
            ' fixed Alpha.
            If CharVal = StringTable.ReadString(971250) Then .AlphaType = 1 : .Alpha = 0 Else .AlphaType = 0 : .Alpha = SpecialFunctions.ToDouble2(CharVal)
            LateArgs = New Object() {PanelObj(22).V(0)} : CopyBack = New Boolean() {True}
            CharVal = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack))
            If CopyBack(0) Then PanelObj(22).V(0) = LateArgs(0)
            ' BetaType 1 makes ComputeLinkageClusters derive Beta from cluster sizes. A parsed
            ' Beta is clamped to [-1, 1], so 1.7 becomes 1.0 and -3 becomes -1.0.
            If CharVal = StringTable.ReadString(971261) Then
                .BetaType = 1 : .Beta = 0
            Else
                .BetaType = 0 : .Beta = SpecialFunctions.ToDouble2(CharVal)
                If .Beta < -1.0# Then .Beta = -1.0#
                If .Beta > 1.0# Then .Beta = 1.0#
            End If
            .Gamma = SpecialFunctions.ToDouble2(PanelObj(23).V(0))
            ' MaxClusters keeps the parsed Double. ReportClusters goes through CInt, which rounds
            ' halves to even, so 4.5 gives 4 and 5.5 gives 6.
            .MaxClusters = SpecialFunctions.ToDouble2(PanelObj(16).V(0)) : .ReportClusters = CInt(SpecialFunctions.ToDouble2(PanelObj(16).V(0)))
            ' NumSteps 100 and Scaling 1 select 100 count-based bin edges in
            ' StandardizeAndComputeDistances. LabelVar is set to 0 here, after the label name
            ' above was built from its earlier value, so LabVarName receives the fixed table
            ' string.
            .OhmMode = 60 : .NumSteps = 100 : .Scaling = 1 : .ClusterInfo.Rightspace = 300 : .LabelVar = 0
            If .LabelVar > 0 Then .LabVarName = ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .LabelVar) Else .LabVarName = StringTable.ReadString(145154)
            ChartHelpers.PollForCancel()
            ' With one group, every row's Group entry from 1 to RowTotal is 1. Index 0 is left at
            ' 0. Every pair then passes the same-group test for the Index 1 record, and the
            ' cross-group gap step is skipped.
            .BreakParams.MaxBreaks = 1 : .NumGroups = 1 : ReDim .Group(VA(0).RowTotal)
            For Index = 1 To VA(0).RowTotal : .Group(Index) = 1 : Next
        End With
        ' The heatmap data type below is computed as LastIndex + 3 * FirstIndex, and both are
        ' zeroed here before loading. DD1(1) gets Index 1, which uses group-aware distances;
        ' DD1(2) gets Index 2.
        VA(0).LastIndex = 0 : VA(0).FirstIndex = 0 : DD1(1) = DD1(0).Clone : DD1(1).Index = 1 : DD1(2) = DD1(0).Clone : DD1(2).Index = 2

#Region " Set LinkTypeName "
        ' A settings text is split on a separator into CharMisc, presized to 0..10. Type value t
        ' maps to CharMisc(t + 1); for example, LinkType 2 reads CharMisc(3).
        ReDim CharMisc(10) : Z = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(1596), StringTable.ReadString(78222), CharMisc)
        DD1(2).LinkTypeName = CharMisc(DD1(2).LinkType + 1) : DD1(1).LinkTypeName = CharMisc(DD1(1).LinkType + 1)
#End Region
#Region " Set DistanceTypeName "
        ' DistanceType is 0 here, so both records read CharMisc(1).
        ReDim CharMisc(10) : Z = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(11), StringTable.ReadString(78222), CharMisc)
        DD1(2).DistanceTypeName = CharMisc(DD1(2).DistanceType + 1) : DD1(1).DistanceTypeName = CharMisc(DD1(1).DistanceType + 1)
#End Region
#Region " Set ScaleTypeName "
        ' ScaleType is 3, so both records read CharMisc(4).
        ReDim CharMisc(10) : Z = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(12), StringTable.ReadString(78222), CharMisc)
        DD1(2).ScaleTypeName = CharMisc(DD1(2).ScaleType + 1) : DD1(1).ScaleTypeName = CharMisc(DD1(1).ScaleType + 1)
#End Region
        CharMisc = Nothing
        ' The order matters because each stage reads what the previous one filled. For example,
        ' ComputeLinkageClusters needs DistMat, RowMatrix and ClusterMatrix from
        ' StandardizeAndComputeDistances. Both records load from the same VA(0).
        AxisScaling2.LoadTableData(DD1(1), VA(0), c) : AxisScaling2.LoadTableData(DD1(2), VA(0), c)
        StandardizeAndComputeDistances(DD1(1), c) : StandardizeAndComputeDistances(DD1(2), c) : ChartHelpers.PollForCancel()
        ComputeLinkageClusters(DD1(1), c) : ComputeLinkageClusters(DD1(2), c) : ChartHelpers.PollForCancel()
        AxisScaling2.AssignClusters(DD1(1), c) : AxisScaling2.AssignClusters(DD1(2), c) : ChartHelpers.PollForCancel()
        ' The heatmap count is kept on DD1(0), but the file names are stored on DD1(1). ReDim
        ' Preserve keeps the names already stored.
        DD1(0).NumHeatMaps = 0
        If DD1(1).ShowDendrogram = 1 Then
            DD1(0).NumHeatMaps += 1 : ReDim Preserve DD1(1).WmfName(DD1(0).NumHeatMaps)
            DD1(1).WmfName(DD1(0).NumHeatMaps) = PathHelper.CombinePath(StringTable.ReadString(1140566), StringTable.ReadString(565155))
            DDS.PlotSubType = PanelObj(45).PlotSubType
            ' DDS settings are parsed from the text in PanelObj(45).V(0). For example, LastIndex 2
            ' and FirstIndex 1 give data type 5. The Select below maps 0..8 to the left label; 0
            ' uses the record's own HeatMapLabel, and any other value leaves LabelL unset.
            DDS.LoadFields(PanelObj(45).V(0)) : DDS.Parms.HeatmapDataType = VA(0).LastIndex + 3 * VA(0).FirstIndex : DDS.VarScaleType = VA(0).LastIndex : DDS.RowScaleType = VA(0).FirstIndex
            INS.SPL.PlotSubType = CInt(DDS.PlotSubType) : INS.SPL.MetaFileName = DD1(1).WmfName(DD1(0).NumHeatMaps)
            INS.SPL.Labels.LabelT = StringTable.ReadString(984327) & DD1(0).HeatMapTitle : INS.SPL.Labels.LabelX = StringTable.ReadString(145225) : INS.SPL.Labels.FooterLabel = StringTable.ReadString(833857) : INS.SPL.Labels.GroupLabel = StringTable.ReadString(153911)
            Select Case DDS.Parms.HeatmapDataType
                Case 0 : INS.SPL.Labels.LabelL = DD1(0).HeatMapLabel
                Case 1 : INS.SPL.Labels.LabelL = StringTable.ReadString(971314)
                Case 2 : INS.SPL.Labels.LabelL = StringTable.ReadString(230634)
                Case 3 : INS.SPL.Labels.LabelL = StringTable.ReadString(971314)
                Case 4 : INS.SPL.Labels.LabelL = StringTable.ReadString(971329)
                Case 5 : INS.SPL.Labels.LabelL = StringTable.ReadString(971408)
                Case 6 : INS.SPL.Labels.LabelL = StringTable.ReadString(230634)
                Case 7 : INS.SPL.Labels.LabelL = StringTable.ReadString(971493)
                Case 8 : INS.SPL.Labels.LabelL = StringTable.ReadString(971578)
            End Select
            ' The minimum label takes the second record's linkage name and the maximum label the
            ' first's. Both are joined between two table strings into LabelM.
            INS.SPL.Labels.MinLabel = DD1(2).LinkTypeName : INS.SPL.Labels.MaxLabel = DD1(1).LinkTypeName
            INS.SPL.Labels.LabelM = StringTable.ReadString(971669) & INS.SPL.Labels.MinLabel & StringTable.ReadString(971734) & INS.SPL.Labels.MaxLabel

            INS.SPL.EditInteractive = PanelObj(46).V(0)
            If DD1(1).LabelVar > 0 Then INS.SPL.Labels.LabelY = ProcDataHelpers.FormatValueLabel(DD1(1).VariableNames, 0, 0, DD1(1).LabelVar) Else INS.SPL.Labels.LabelY = StringTable.ReadString(145225)
            INS.SPL.Labels.LoadVariableInfo(0, 0, 0) : INS.SPL.GraphicsInitType = 2 : BK = New BackgroundWorker
            ' The editor opens only when interactive editing is on and GlobalSettings.IsSaved is
            ' False. It receives clones of the plot settings and of both records.
            If INS.SPL.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                Dim _BS As ZENDEZO.DblDendroFrm = My.Forms.DblDendroFrm
                _BS.DendroInput.SPL = INS.SPL.Clone : _BS.DendroInput.SPL.GraphicsInitType = 2 : _BS.DendroInput.InString = PanelObj(45).V(0)
                _BS.RowDendro = DD1(1).Clone : _BS.VariableDendro = DD1(2).Clone : _BS.VarScaleType = VA(0).LastIndex : _BS.RowScaleType = VA(0).FirstIndex
                ' ShowDialog blocks until the editor closes. After that, the edited InString is
                ' written back to the panel slot unless _isInitialized2 is set, and DDS is
                ' reparsed so the drawing uses the panel's current text.
                _BS.ShowDialog()
                If Not _BS._isInitialized2 Then PanelObj(45).V(0) = _BS.DendroInput.InString
                DDS.LoadFields(PanelObj(45).V(0))
                _BS.Dispose()
            End If
            ' Drawing uses the first record for rows and the second for variables, together with
            ' the BackgroundWorker created above.
            AxisScaling2.DrawHeatmap(INS, DDS, BK, DD1(1), DD1(2))
        End If

    End Sub

    ' Set DD.MaxDistance for Dendrogram
    Public Sub StandardizeAndComputeDistances(ByRef DD As AnalysisModels.DblDendro1Type, ByRef VXDendro As ZENDEZO.PanelFrm)
        ' Works in stages. First it sums per-variable deviations and fills in zero scales with a
        ' fallback. It then divides each value by its variable's scale while collecting the raw
        ' values into a sorted frequency table for percentiles and bin edges. Last, it fills
        ' DistMat and the position maps. The value -1.7E+308 marks a missing value and is skipped
        ' in every pass.
        Dim X As Double, BetweenGroupDist As Double, C As Integer, R As Integer, K As Integer, J As Integer, DKJ As Double
        Dim MeanColumn As Double, XX As Double, H As Integer, SizeA As Integer, PA() As Double, PV() As Integer, IP1 As Integer, XA() As Double
        Dim WX As Double
        If VXDendro IsNot Nothing Then
            With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(833043)) : End With
        End If
        ' Computes the bounds MaxRIndex and MaxCIndex for a NumRows by NumRows packed layout.
        ' DistMat and DistMatHold are sized from them. RowMatrix and ClusterMatrix later store,
        ' for each pair (R, K), the packed cell.
        MatrixPrintHelpers.MapTriangularIndexSafe(DD.ClusterInfo.NumRows, DD.ClusterInfo.NumRows, DD.ClusterInfo.MaxRIndex, DD.ClusterInfo.MaxCIndex)
        ReDim DD.DistMat(DD.ClusterInfo.MaxRIndex, DD.ClusterInfo.MaxCIndex), DD.DistMatHold(DD.ClusterInfo.MaxRIndex, DD.ClusterInfo.MaxCIndex)
        ReDim DD.RowMatrix(DD.ClusterInfo.NumRows, DD.ClusterInfo.NumRows), DD.ClusterMatrix(DD.ClusterInfo.NumRows, DD.ClusterInfo.NumRows)
        ' PA collects up to NumRows*NumVars raw values from index 1 on, and SizeA counts them.
        ReDim PA(DD.ClusterInfo.NumRows * DD.NumVars) : SizeA = 0
        ' ScaleFactors and StandardDeviations are added to with +=, so they must start at zero.
        ' The sample standard deviation divides by CountDbl - 1; for example, deviations -1, 0 and
        ' 1 with count 3 give sqrt(2/2) = 1. A count of 1 or less gives 0.
        For C = 1 To DD.NumVars
            MeanColumn = DD.MeanAry(C)
            For R = 1 To DD.ClusterInfo.NumRows
                ' Cancellation is checked every 40 rows to limit the cost of polling.
                If R Mod 40 = 0 Then ChartHelpers.PollForCancel()
                X = DD.XData(C, R)
                If X <> -1.7E+308 Then
                    XX = X - MeanColumn : DD.ScaleFactors(C) += Math.Abs(XX) : DD.StandardDeviations(C) += XX * XX
                End If
            Next R
            If DD.CountDbl(C) > 1 Then DD.StandardDeviations(C) = Math.Sqrt(DD.StandardDeviations(C) / (DD.CountDbl(C) - 1)) Else DD.StandardDeviations(C) = 0
        Next C

        ' The fallback is the mean of the chosen scale over all variables, zeros included; for
        ' example, SDs of 2, 0 and 4 give 2, which then replaces the 0. If ScaleType matches none
        ' of the three cases, J stays 0, the fallback is 1 and no column is rescaled.
        BetweenGroupDist = 0 : J = 0
        For C = 1 To DD.NumVars
            Select Case DD.ScaleType
                Case DendroScaleType.SD : BetweenGroupDist += DD.StandardDeviations(C) : J += 1
                Case DendroScaleType.MeanAbsDev : BetweenGroupDist += DD.ScaleFactors(C) : J += 1
                Case DendroScaleType.Range : BetweenGroupDist += DD.Range(C) : J += 1
            End Select
        Next C
        If J > 0 Then BetweenGroupDist /= J Else BetweenGroupDist = 1
        For C = 1 To DD.NumVars
            Select Case DD.ScaleType
                Case DendroScaleType.SD : If DD.StandardDeviations(C) = 0 Then DD.StandardDeviations(C) = BetweenGroupDist
                Case DendroScaleType.MeanAbsDev : If DD.ScaleFactors(C) = 0 Then DD.ScaleFactors(C) = BetweenGroupDist
                Case DendroScaleType.Range : If DD.Range(C) = 0 Then DD.Range(C) = BetweenGroupDist
            End Select
        Next C
        ' Min(0) and Max(0) track the scaled values, while MinRaw(0) and MaxRaw(0) track the raw
        ' ones. Both start at the opposite extreme so the first value always replaces them.
        DD.Min(0) = 1.7E+308 : DD.Max(0) = -1.7E+308 : DD.MinRaw(0) = 1.7E+308 : DD.MaxRaw(0) = -1.7E+308
        For C = 1 To DD.NumVars
            ' The sum of absolute deviations becomes a mean by dividing by the count. This runs
            ' after the fallback step, so a fallback value is divided as well.
            DD.ScaleFactors(C) = DD.ScaleFactors(C) / DD.CountDbl(C)
            For R = 1 To DD.ClusterInfo.NumRows
                X = DD.XData(C, R)
                If R Mod 40 = 0 Then ChartHelpers.PollForCancel()
                If X <> -1.7E+308 Then
                    ' PA receives the raw value, before XData is divided in place. A scale of zero
                    ' or less leaves the value unchanged.
                    SizeA += 1 : PA(SizeA) = DD.XData(C, R)
                    Select Case DD.ScaleType
                        Case DendroScaleType.SD : If DD.StandardDeviations(C) > 0 Then DD.XData(C, R) /= DD.StandardDeviations(C) Else DD.XData(C, R) = X
                        Case DendroScaleType.MeanAbsDev : If DD.ScaleFactors(C) > 0 Then DD.XData(C, R) /= DD.ScaleFactors(C) Else DD.XData(C, R) = X
                        Case DendroScaleType.Range : If DD.Range(C) > 0 Then DD.XData(C, R) /= DD.Range(C) Else DD.XData(C, R) = X
                    End Select
                    If DD.XData(C, R) < DD.Min(0) Then DD.Min(0) = DD.XData(C, R)
                    If DD.XData(C, R) > DD.Max(0) Then DD.Max(0) = DD.XData(C, R)
                    If X < DD.MinRaw(0) Then DD.MinRaw(0) = X
                    If X > DD.MaxRaw(0) Then DD.MaxRaw(0) = X
                End If
            Next R
        Next C
        ' Sorts PA(1..SizeA) and folds equal values into distinct values XA(1..IP1) with counts
        ' PV. For example, 2,2,5,7,7,7 gives XA = 2,5,7 and PV = 2,1,3, and the next loop makes PV
        ' cumulative: 2,3,6.
        ReDim PV(SizeA) : ReDim XA(SizeA) : ArraySorter.SortLeadingDoubles(SizeA, PA) : IP1 = 1 : XA(IP1) = PA(IP1) : PV(IP1) = 1

        For H = 2 To SizeA
            If PA(H) <> XA(IP1) Then IP1 += 1 : PV(IP1) = 1 : XA(IP1) = PA(H) Else PV(IP1) += 1
        Next H
        For H = 2 To IP1 : PV(H) += PV(H - 1) : Next H
        DD.Percentile0 = XA(1) : DD.Percentile100 = XA(IP1)
        ' Percentile(1..3) are given in percent and passed to InterpolatedValue as fractions,
        ' along with the distinct values and cumulative counts.
        DD.Percentile25 = StatisticsCalc.InterpolatedValue(1, DD.Percentile(1) / 100.0#, IP1, XA, PV) : DD.Percentile50 = StatisticsCalc.InterpolatedValue(1, DD.Percentile(2) / 100.0#, IP1, XA, PV)
        DD.Percentile75 = StatisticsCalc.InterpolatedValue(1, DD.Percentile(3) / 100.0#, IP1, XA, PV)
        ' X holds NumSteps+1 edges, from 0 to NumSteps.
        ReDim DD.X(DD.NumSteps)
        If DD.NumSteps > 1 Then
            Select Case DD.Scaling
                Case 0
                    ' For example, a range of 0 to 10 with 100 steps gives width 0.1. The outer
                    ' edges are pushed out by WX/1e7 so the smallest and largest values fall
                    ' strictly inside.
                    WX = (DD.Percentile100 - DD.Percentile0) / DD.NumSteps : DD.X(0) = DD.Percentile0 - WX / 10000000.0#
                    For H = 1 To DD.NumSteps : DD.X(H) = DD.X(H - 1) + WX : Next H
                    DD.LMin = DD.Percentile0 : DD.X(DD.NumSteps) = DD.Percentile100 + WX / 10000000.0# : DD.LMax = DD.X(DD.NumSteps)
                Case 1
                    ' Edges follow the cumulative counts instead of equal widths, from the smallest
                    ' value at X(0).
                    DD.X(0) = DD.Percentile0
                    For H = 1 To DD.NumSteps : WX = H / DD.NumSteps : DD.X(H) = StatisticsCalc.InterpolatedValue(1, WX, IP1, XA, PV) : Next H
                    ' WX is reset to the average width here, and LMin and LMax are the plain
                    ' minimum and maximum.
                    WX = (DD.Percentile100 - DD.Percentile0) / DD.NumSteps : DD.LMin = DD.Percentile0 : DD.LMax = DD.Percentile100
                Case 2
                    ' LMax is the largest value if positive, otherwise 1. LMin is the smallest
                    ' positive distinct value, or half of LMax if none is positive. Edges are
                    ' equal steps in log space and are then exponentiated; for example, 1 to 100
                    ' in 2 steps gives about 1, 10 and 100. LMin and LMax stay as logs.
                    If DD.Percentile100 > 0 Then DD.LMax = DD.Percentile100 Else DD.LMax = 1
                    DD.LMin = DD.LMax / 2.0#
                    For H = 1 To IP1 : If XA(H) > 0 Then DD.LMin = XA(H) : Exit For
                    Next H
                    DD.LMax = Math.Log(DD.LMax) : DD.LMin = Math.Log(DD.LMin)
                    WX = (DD.LMax - DD.LMin) / DD.NumSteps : DD.X(0) = DD.LMin - WX / 10000000.0#
                    For H = 1 To DD.NumSteps : DD.X(H) = DD.X(H - 1) + WX : Next H : DD.X(DD.NumSteps) = DD.LMax + WX / 10000000.0#
                    For H = 0 To DD.NumSteps : DD.X(H) = Math.Exp(DD.X(H)) : Next H
            End Select
        Else
            ' With one step or fewer, only the top edge is set, to the largest value.
            DD.X(1) = XA(IP1)
        End If

        ' The distance is 1 - |XData(R, K)| off the diagonal and 0 on it, so 0.8 and -0.8 both
        ' give 0.2. C and H are reused here as the packed cell from MapTriangularIndex.
        DD.ClusterInfo.MaxDistance = 0
        For R = 1 To DD.ClusterInfo.NumRows
            For K = 1 To DD.ClusterInfo.NumRows
                BetweenGroupDist = 0 : If R <> K Then BetweenGroupDist = 1.0# - Math.Abs(DD.XData(R, K))
                MatrixPrintHelpers.MapTriangularIndex(R, K, C, H) : DD.RowMatrix(R, K) = C : DD.ClusterMatrix(R, K) = H
                ' For the Index 1 record, pairs in different groups are marked with the missing
                ' sentinel and left out of MaxDistance. Other records keep every pair.
                If DD.Index = 1 Then
                    If DD.Group(R) = DD.Group(K) Then
                        DD.DistMat(C, H) = BetweenGroupDist
                        If BetweenGroupDist > DD.ClusterInfo.MaxDistance Then DD.ClusterInfo.MaxDistance = BetweenGroupDist
                    Else : DD.DistMat(C, H) = -1.7E+308
                    End If
                Else : DD.DistMat(C, H) = BetweenGroupDist
                    If BetweenGroupDist > DD.ClusterInfo.MaxDistance Then DD.ClusterInfo.MaxDistance = BetweenGroupDist
                End If

            Next K
        Next R
        ' Raises error 33000 when no pair has a positive distance, for example when every value
        ' off the diagonal is ±1.
        If DD.ClusterInfo.MaxDistance = 0 Then Err.Description = StringTable.ReadString(833226) : Err.Raise(33000)
        ' Cross-group pairs get a distance just above the largest within-group one. For example,
        ' MaxDistance 0.8 with PropXDendro 50 gives 0.8 * 1.1 = 0.88, while PropXDendro 100 gives
        ' exactly 0.8. MaxDistance then becomes that value.
        If DD.Index = 1 And DD.NumGroups > 1 Then
            DKJ = DD.ClusterInfo.MaxDistance * (1.0# + (1.0# - DD.PropXDendro / 100.0#) * 0.2)
            For R = 1 To DD.ClusterInfo.NumRows
                For K = 1 To DD.ClusterInfo.NumRows
                    If R <> K Then
                        MatrixPrintHelpers.MapTriangularIndex(R, K, C, H) : DD.RowMatrix(R, K) = C
                        DD.ClusterMatrix(R, K) = H : If DD.DistMat(C, H) = -1.7E+308 Then DD.DistMat(C, H) = DKJ
                    End If
                Next K
            Next R : DD.ClusterInfo.MaxDistance = DKJ
        End If
    End Sub

    ''' <summary>
    ''' Merges rows over NumRows-1 steps. Each merge k stores its height in Dist(k), its member rows
    ''' in FactorMatrix(k, 1..NClust(k)), and the coefficients FirstSlope, SecondSlope, Beta and
    ''' GStatistic, which UpdateDistancesAfterMerge reads from DD. The record fields JIndex and
    ''' NumLinks serve as loop counters, so they hold loop values afterwards. Beta set from the
    ''' panel is overwritten for the listed linkage types.
    ''' </summary>
    Public Sub ComputeLinkageClusters(ByRef DD As AnalysisModels.DblDendro1Type, ByRef VXDendro As ZENDEZO.PanelFrm)
        Dim DR As Double, DKJ As Double, J As Integer, I As Integer
        Dim IC As Integer, JJ As Integer, K As Integer, SS As Integer, RowIndex As Integer, ColIndex As Integer, C1 As Integer
        Dim C2 As Integer, C3 As Double, C4 As Double, C5 As Double, C6 As Double, C7 As Double, C8 As Double, C9 As Double, Z2 As Double, Z3 As Double
        Dim Z4 As Double, Z As Double
        If VXDendro IsNot Nothing Then
            With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(833658)) : End With
        End If

        ' Find the updated distances
        For DD.JIndex = 1 To DD.ClusterInfo.NumRows - 1
            ' Every 20th row polls for cancellation and logs progress.
            If DD.JIndex Mod 20 = 0 Then
                ChartHelpers.PollForCancel()
                If VXDendro IsNot Nothing Then
                    With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(972265) & DD.JIndex) : End With
                End If
            End If
            ' Saves each upper-triangle distance in DistMatHold before merging changes DistMat.
            ' The fit statistics at the end compare this saved copy with the final values.
            For I = DD.JIndex + 1 To DD.ClusterInfo.NumRows
                RowIndex = DD.RowMatrix(DD.JIndex, I) : ColIndex = DD.ClusterMatrix(DD.JIndex, I) : DD.DistMatHold(RowIndex, ColIndex) = DD.DistMat(RowIndex, ColIndex)
            Next I
        Next
        ' now find the minimum distance between points in the diagonal matrix
        DD.NumLinks = 0 : ReDim DD.FactorMatrix(DD.ClusterInfo.NumRows - 1, DD.ClusterInfo.NumRows + 1) : ReDim DD.NClust(DD.ClusterInfo.NumRows), DD.Dist(DD.ClusterInfo.NumRows) : DD.MaxDistReset = 1.0E+200
        For DD.NumLinks = 1 To DD.ClusterInfo.NumRows - 1
            ChartHelpers.PollForCancel()
            If VXDendro IsNot Nothing Then
                With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(972302) & DD.NumLinks) : End With
            End If
            DR = DD.MaxDistReset
            ' The comparison is strict, so on a tie the first pair in scan order is kept (lowest
            ' JIndex, then lowest I). MinJ is always less than MinK.
            For DD.JIndex = 1 To DD.ClusterInfo.NumRows - 1
                For I = DD.JIndex + 1 To DD.ClusterInfo.NumRows
                    RowIndex = DD.RowMatrix(DD.JIndex, I) : ColIndex = DD.ClusterMatrix(DD.JIndex, I) : DKJ = DD.DistMat(RowIndex, ColIndex)
                    If DKJ < DR Then DR = DKJ : DD.MinJ = DD.JIndex : DD.MinK = I
                Next I
            Next        '       DR is the minimum distance
            ' Walks back from the latest link and matches only on each link's first member. On a
            ' match, that link's members are copied into the new link. For example, if link 1
            ' holds 3,5 and MinJ is 3 with MinK 7, link 2 gets 3,5,7.
            DD.Dist(DD.NumLinks) = DR : C1 = 0 : C2 = 0 : J = DD.NumLinks - 1
            Do While J >= 1       ' look to see if MinJ is already in a cluster
                If DD.FactorMatrix(J, 1) = DD.MinJ Then
                    C1 = -1
                    For K = 1 To DD.NClust(J) : DD.NClust(DD.NumLinks) += 1 : DD.FactorMatrix(DD.NumLinks, DD.NClust(DD.NumLinks)) = DD.FactorMatrix(J, K) : Next K
                    Exit Do
                End If
                J -= 1
            Loop
            If C1 = 0 Then DD.NClust(DD.NumLinks) += 1 : DD.FactorMatrix(DD.NumLinks, DD.NClust(DD.NumLinks)) = DD.MinJ
            ' When no earlier link matched, J ends at 0 and NClust(0) is always 0, so the size
            ' falls back to 1 for a single row.
            DD.ClusterSizeI = DD.NClust(J) : If DD.ClusterSizeI = 0 Then DD.ClusterSizeI = 1
            J = DD.NumLinks - 1
            Do While J >= 1    ' look to see if MinK is already in a cluster
                If DD.FactorMatrix(J, 1) = DD.MinK Then
                    C2 = -1
                    For K = 1 To DD.NClust(J) : DD.NClust(DD.NumLinks) += 1 : DD.FactorMatrix(DD.NumLinks, DD.NClust(DD.NumLinks)) = DD.FactorMatrix(J, K) : Next K
                    Exit Do
                End If
                J -= 1
            Loop
            If C2 = 0 Then DD.NClust(DD.NumLinks) += 1 : DD.FactorMatrix(DD.NumLinks, DD.NClust(DD.NumLinks)) = DD.MinK
            DD.ClusterSizeJ = DD.NClust(J) : If DD.ClusterSizeJ = 0 Then DD.ClusterSizeJ = 1
            'provide alpha and beta values depending upon the method selected
            Select Case DD.LinkType
                ' Sizes of 2 and 3 give FirstSlope 0.4 and SecondSlope 0.6 for Average, with Beta
                ' -0.24 added for Weighted. Flexible sets only GStatistic and leaves the other
                ' coefficients as they were.
                Case ClusteringMethodType.Single, ClusteringMethodType.Complete : DD.FirstSlope = 0.5 : DD.SecondSlope = 0.5 : DD.Beta = 0 : DD.GStatistic = -0.5
                Case ClusteringMethodType.Medium : DD.FirstSlope = 0.5 : DD.SecondSlope = 0.5 : DD.Beta = 0 : DD.GStatistic = 0.5
                Case ClusteringMethodType.Centroid : DD.FirstSlope = 0.5 : DD.SecondSlope = 0.5 : DD.Beta = 0 : DD.GStatistic = 0
                Case ClusteringMethodType.Average : DD.FirstSlope = DD.ClusterSizeI / (DD.ClusterSizeI + DD.ClusterSizeJ) : DD.SecondSlope = 1.0# - DD.FirstSlope : DD.Beta = 0 : DD.GStatistic = 0
                Case ClusteringMethodType.Ward : DD.FirstSlope = 0.5 : DD.SecondSlope = 0.5 : DD.Beta = -0.25 : DD.GStatistic = 0
                Case ClusteringMethodType.Weighted : DD.FirstSlope = DD.ClusterSizeI / (DD.ClusterSizeI + DD.ClusterSizeJ) : DD.SecondSlope = 1.0# - DD.FirstSlope : DD.Beta = -DD.FirstSlope * DD.SecondSlope : DD.GStatistic = 0
                Case ClusteringMethodType.Flexible : DD.GStatistic = 0
                ' In the general case the panel's Alpha is used for both slopes, or size shares
                ' when AlphaType is 1. Beta becomes -nI*nJ/(nI+nJ)^2 when BetaType is 1, so sizes
                ' 2 and 3 give -0.24. Gamma comes from the panel.
                Case Else : DD.FirstSlope = DD.Alpha : DD.SecondSlope = DD.Alpha
                    If DD.AlphaType = 1 Then DD.FirstSlope = DD.ClusterSizeI / (DD.ClusterSizeI + DD.ClusterSizeJ) : DD.SecondSlope = DD.ClusterSizeJ / (DD.ClusterSizeI + DD.ClusterSizeJ)
                    If DD.BetaType = 1 Then DD.Beta = -DD.ClusterSizeI * DD.ClusterSizeJ / (DD.ClusterSizeI + DD.ClusterSizeJ) / (DD.ClusterSizeI + DD.ClusterSizeJ)
                    DD.GStatistic = DD.Gamma
            End Select
            AxisScaling2.UpdateDistancesAfterMerge(DD)
        Next   '  end of loop to determine clusters
        If VXDendro IsNot Nothing Then
            With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(833726)) : End With
        End If
        ' For each link, JJ is the member count: the slot before the first zero, or NumRows when
        ' the row is full. Every member pair's DistMat is then capped at that link's height. For
        ' example, members 3,5,7 with height 0.4 cap all three pairs at 0.4.
        DD.NumLinks = DD.ClusterInfo.NumRows - 1
        For SS = 1 To DD.NumLinks : ChartHelpers.PollForCancel()
            For DD.JIndex = 1 To DD.ClusterInfo.NumRows
                If DD.FactorMatrix(SS, DD.JIndex) = 0 Or DD.JIndex = DD.ClusterInfo.NumRows Then
                    If DD.JIndex = DD.ClusterInfo.NumRows And DD.FactorMatrix(SS, DD.JIndex) > 0 Then JJ = DD.JIndex Else JJ = DD.JIndex - 1
                    ' update the memory
                    For I = 1 To JJ - 1
                        For K = I + 1 To JJ : RowIndex = DD.RowMatrix(DD.FactorMatrix(SS, I), DD.FactorMatrix(SS, K)) : ColIndex = DD.ClusterMatrix(DD.FactorMatrix(SS, I), DD.FactorMatrix(SS, K)) : If DD.DistMat(RowIndex, ColIndex) > DD.Dist(SS) Then DD.DistMat(RowIndex, ColIndex) = DD.Dist(SS)
                        Next K
                    Next I : Exit For
                End If
            Next
        Next SS
        ' Replaces the links with a chain where link JJ holds rows 1..JJ+1 at height 1. With 4
        ' rows this gives {1,2}, {1,2,3} and {1,2,3,4}.
        If DD.LinkType = 0 Then  ' identify single cluster as special case
            For JJ = 1 To DD.ClusterInfo.NumRows - 1
                DD.Dist(JJ) = 1.0# : DD.NClust(JJ) = JJ + 1
            Next JJ
            For JJ = 1 To DD.ClusterInfo.NumRows - 1
                For IC = 1 To DD.ClusterInfo.NumRows
                    If IC <= JJ + 1 Then DD.FactorMatrix(JJ, IC) = IC Else DD.FactorMatrix(JJ, IC) = 0
                Next IC
            Next JJ
        End If
        If VXDendro IsNot Nothing Then
            With VXDendro : StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(833759)) : End With
        End If
        ' Over all upper-triangle pairs, C8 is the saved distance and C9 the final one. QStatistic
        ' counts the pairs. Corr is their Pearson correlation, built from sums minus the
        ' mean-product terms. Delta10 = sqrt(sum(C8-C9)^2 / sum C9^2) and Delta5 = sum|C8-C9| /
        ' sum C9. For example, pairs (0.2,0.2) and (0.6,0.4) give Delta5 = 0.2/0.6, about 0.333,
        ' and Delta10 = sqrt(0.04/0.2), about 0.447.
        C3 = 0.0# : C6 = 0.0# : C5 = 0.0# : C4 = 0.0# : C7 = 0.0# : Z2 = 0.0# : Z3 = 0.0# : Z4 = 0.0# : DD.QStatistic = 0.0#
        For DD.JIndex = 1 To DD.ClusterInfo.NumRows - 1
            ChartHelpers.PollForCancel()
            For K = DD.JIndex + 1 To DD.ClusterInfo.NumRows
                DD.QStatistic += 1 : C1 = DD.RowMatrix(DD.JIndex, K) : C2 = DD.ClusterMatrix(DD.JIndex, K) : C8 = DD.DistMatHold(C1, C2) : C9 = DD.DistMat(C1, C2) : C3 += C8
                C6 += C9 : C5 += C8 * C8 : C4 += C8 * C9 : C7 += C9 * C9 : Z = Math.Abs(C8 - C9) : Z3 += Z * Z : Z2 += Z : Z4 += C9 * C9
            Next K
        Next
        If DD.QStatistic <> 0 Then
            C4 -= C3 * C6 / DD.QStatistic : C5 -= C3 * C3 / DD.QStatistic : C7 -= C6 * C6 / DD.QStatistic
            ' Corr is 0 when the cross term is 0 or the variance product is not positive. Delta10
            ' and Delta5 are assigned only when their denominators are nonzero.
            If C4 = 0 Then
                DD.Corr = 0
            Else
                DD.Corr = Math.Sqrt(C5 * C7)
                If DD.Corr > 0 Then DD.Corr = C4 / Math.Sqrt(C5 * C7) Else DD.Corr = 0
            End If
        End If
        If Z4 <> 0 Then DD.Delta10 = Math.Sqrt(Math.Abs(Z3 / Z4))
        If C6 <> 0 Then DD.Delta5 = Z2 / C6
    End Sub
End Module
End Namespace
