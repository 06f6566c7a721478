' Draws box plots and their overlays into a report, following text lines and rich-text metafile
' names. RunBoxPlot logs the input message, reserves the next metafile name in the caller's
' NRTFBox list and can let the user edit the panel string in a dialog. It then initialises the
' plot and passes it to RenderBoxPlot. PrepareBoxData and FillBoxPlotData put the points into
' value order with their group numbers and labels for the per-group summaries. ComputeDensity
' builds and scales density traces, and DrawLabel and DrawExtraSymbols place items in pixel space,
' swapping coordinates when the plot is rotated.
Imports System.ComponentModel
Imports ZENDEZO

Namespace Reporting
Partial Module LegendDrawing
#Region "BoxPlot Button Code"
    Public Sub RunBoxPlot(ByRef PanelObj As Reporting2.PanelObjType, ByRef BoxPlotIn As BoxPlotInStructure, ByRef IP As Integer, ByRef NRTFBox As String(), ByRef frm As Object)
        Dim BoxPlot As BoxPlotStructure
        Dim WorkerBoxPlot As BackgroundWorker
        ' The rich text box is read from frm through a late-bound property whose name comes from
        ' the string table, appended to, and assigned back through the same property.
        Dim RTFBox As RichTextBox = CType(CallByName(frm, StringTable.ReadString(44044), CallType.Get), RichTextBox)
        StyleMapper.AppendLine(RTFBox, BoxPlotIn.SPL.OutMsg)
        CallByName(frm, StringTable.ReadString(44044), CallType.Set, RTFBox)
        ' With no rows, only the message is logged, and IP and NRTFBox stay unchanged.
        If BoxPlotIn.SPL.NumRows <= 0 Then
            Exit Sub
        End If

        ' IP is raised before ReDim Preserve, so the list grows by one and keeps the earlier
        ' names; for example, IP 2 becomes 3 and the new name goes into NRTFBox(3).
        IP += 1
        ReDim Preserve NRTFBox(IP)
        Dim RTFName As String = StringTable.ReadString(565349)
        Dim RTFNum As String = StringTable.ReadString(565155)
        NRTFBox(IP) = PathHelper.GetRTFFileName(RTFName, RTFNum)
        ' Stores the same name in SPL, so later steps that read SPL see the file recorded in
        ' NRTFBox(IP).
        BoxPlotIn.SPL.MetaFileName = NRTFBox(IP)

        ' Not applies to the whole comparison, so the dialog opens only when EditInteractive is
        ' nonzero and the settings are not saved.
        If Not BoxPlotIn.SPL.EditInteractive = 0 And Not GlobalSettings.IsSaved Then
            With BoxPlotFrm
                BoxPlotFrm.CurrentDataInputType = BoxPlotIn.SPL.ProcDataInputType
                BoxPlotFrm.CurrentFormType = BoxPlotIn.SPL.Formtype
                .InputData.SPL = BoxPlotIn.SPL.Clone
                .InputData.InString = PanelObj.V(0)
                .InputData.XYData = BoxPlotIn.XYData.Clone
                Dim DR As DialogResult = BoxPlotFrm.ShowDialog
                ' Only when _confirmed is not True is the dialog's edited input string copied back
                ' into PanelObj.V(0), which PanelInit reads below.
                If BoxPlotFrm._confirmed = True Then 'No new values passed back
                Else
                    PanelObj.V(0) = .InputData.InString
                End If
                BoxPlotFrm.Dispose()
            End With
        End If

        WorkerBoxPlot = New BackgroundWorker()
        ' PanelInit takes the panel string after any dialog edit, so the edit shapes the plot that
        ' is rendered.
        BoxPlot.PanelInit(BoxPlotIn.SPL.Formtype, BoxPlotIn.SPL.ProcDataInputType, PanelObj.V(0))
        RenderBoxPlot(BoxPlotIn, BoxPlot, WorkerBoxPlot)
    End Sub

#End Region

    Public Sub DrawLabel(ByRef BoxPlot As BoxPlotStructure, ByRef Xi As Single, ByRef Yi As Single, ByRef LabelStr As String, ByRef DG As System.Drawing.Graphics)

        ' BoxPlot is ByRef, so the caller's data label keeps this text after the call.
        BoxPlot.DataLabel.Text = LabelStr

        Dim LoVertPix As Integer = BoxPlot.Meta.AxisLoc(BoxPlot.Meta.LoVert)
        Dim HiVertPix As Integer = BoxPlot.Meta.AxisLoc(BoxPlot.Meta.HiVert)
        Dim LoHortPix As Integer = BoxPlot.Meta.AxisLoc(BoxPlot.Meta.LoHort)
        Dim HiHortPix As Integer = BoxPlot.Meta.AxisLoc(BoxPlot.Meta.HiHort)
        Dim XPix As Single
        Dim YPix As Single
        ' When the plot is rotated, the data coordinates are swapped, so the bounds checks below
        ' always run in screen orientation.
        If BoxPlot.Meta.Rotated Then
            XPix = Yi : YPix = Xi
        Else
            XPix = Xi : YPix = Yi
        End If
        ' The test expects HiHortPix to be the smaller pixel value. With HiHort at 30, LoHort at
        ' 300, LoVert at 50 and HiVert at 400, a label at (100, 350) falls outside and is not
        ' drawn.
        If YPix >= HiHortPix And YPix <= LoHortPix Then
            If XPix >= LoVertPix And XPix <= HiVertPix Then
                AxisHelper.DrawDataLabel(XPix, YPix, BoxPlot.DataLabel, BoxPlot.DataLabelPosition, DG)
            End If
        End If
    End Sub

#Region "General procedures"
    Public Sub PrepareBoxData(ByRef BoxPlot As BoxPlotStructure, ByVal XY() As LegendStructures.PlotArrayType, ByRef X1I() As Double, ByRef XY_Idx() As Integer, ByRef XY_GrpNum() As Integer, ByRef GrpLabel() As String, ByRef DensityData As LegendStructures.DensityTraceType, ByRef DensityArray(,) As LogLinearModels.DataCell, ByRef FNS() As LegendStructures.FiveNumberSummaryType)

        ' All arrays are 1-based up to PointCount, and index 0 is left unused.
        ReDim X1I(BoxPlot.PlotData.PointCount)
        ReDim XY_Idx(BoxPlot.PlotData.PointCount)
        ReDim XY_GrpNum(BoxPlot.PlotData.PointCount)
        ReDim GrpLabel(BoxPlot.PlotData.PointCount)

        For i As Integer = 1 To BoxPlot.PlotData.PointCount
            ' Values are taken off the numeric axis scale, so the statistics work on data units
            ' and not on axis units.
            X1I(i) = PlotFormFactory.UnscaleValue(XY(i).Y, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
        Next i
        ' After the sort, XY_Idx(i) is the original point at sorted position i. If it comes back
        ' as 2,1,3, then XY_GrpNum and GrpLabel hold the groups and texts of points 2, 1 and 3 in
        ' that order.
        ArraySorter.ArgSortDoubles(BoxPlot.PlotData.PointCount, X1I, XY_Idx)
        For i As Integer = 1 To BoxPlot.PlotData.PointCount
            XY_GrpNum(i) = XY(XY_Idx(i)).Group : GrpLabel(i) = XY(XY_Idx(i)).Text
        Next i

        BoxPlot.Box.N = BoxPlot.PlotData.PointCount
        BoxPlot.Box.NumGroups = BoxPlot.PlotData.NumGroups
        BoxPlot.Box.NumGroupsActive = BoxPlot.Box.NumGroups
        BoxPlot.Box.GroupStart = 1
        ' Every group gets one summary slot, filled with the box's fence multipliers, fence type
        ' and percentages before the statistics are computed.
        ReDim FNS(BoxPlot.Box.NumGroupsActive)
        For g As Integer = BoxPlot.Box.GroupStart To BoxPlot.Box.NumGroupsActive
            FNS(g).Percentile = 1
            FNS(g).InnerFence = BoxPlot.Box.MultInnerFence
            FNS(g).OuterFence = BoxPlot.Box.MultOuterFence
            FNS(g).FenceType = BoxPlot.Box.FenceType
            FNS(g).InnerFencePcnt = BoxPlot.Box.PcntInnerFence
            FNS(g).OuterFencePcnt = BoxPlot.Box.PcntOuterFence
        Next g
        ComputeBoxPlotStatistics(BoxPlot.Box, X1I, XY_Idx, XY_GrpNum, FNS, BoxPlot.PTile, BoxPlot.ErrBar)

    End Sub

    Public Sub FillBoxPlotData(ByVal ErrorInputType As Enums._UserErrorInputType, ByRef BoxPlot As BoxPlotStructure, ByVal XY() As LegendStructures.PlotArrayType, ByRef X1I() As Double, ByRef UpperBoundI() As Double, ByRef LowerBoundI() As Double, ByRef XY_Idx() As Integer, ByRef XY_GrpNum() As Integer, ByRef GrpLabel() As String, ByRef FNS() As LegendStructures.FiveNumberSummaryType)

        ReDim X1I(BoxPlot.PlotData.PointCount)
        ReDim UpperBoundI(BoxPlot.PlotData.PointCount)
        ReDim LowerBoundI(BoxPlot.PlotData.PointCount)
        ReDim XY_Idx(BoxPlot.PlotData.PointCount)
        ReDim XY_GrpNum(BoxPlot.PlotData.PointCount)
        ReDim GrpLabel(BoxPlot.PlotData.PointCount)

        For i As Integer = 1 To BoxPlot.PlotData.PointCount
            X1I(i) = PlotFormFactory.UnscaleValue(XY(i).Y, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
        Next i

        Select Case ErrorInputType
            ' Under None and Delta, the delta is added to the scaled Y before unscaling, so on a
            ' log axis the bounds are not symmetric in data units. Other input types leave both
            ' bound arrays at the zeros set by ReDim.
            Case Enums._UserErrorInputType.None, Enums._UserErrorInputType.Delta
                For i As Integer = 1 To BoxPlot.PlotData.PointCount
                    UpperBoundI(i) = PlotFormFactory.UnscaleValue(XY(i).Y + XY(i).ErrY.UserDelta, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
                    LowerBoundI(i) = PlotFormFactory.UnscaleValue(XY(i).Y - XY(i).ErrY.UserDelta, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
                Next i
            Case Enums._UserErrorInputType.Bounds
                For i As Integer = 1 To BoxPlot.PlotData.PointCount
                    UpperBoundI(i) = PlotFormFactory.UnscaleValue(XY(i).ErrY.UserUpperBound, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
                    LowerBoundI(i) = PlotFormFactory.UnscaleValue(XY(i).ErrY.UserLowerBound, BoxPlot.Axis(BoxPlot.Meta.LoNum).Scale, BoxPlot.Axis(BoxPlot.Meta.LoNum).LogBaseId)
                Next i
        End Select
        ArraySorter.ArgSortDoubles(BoxPlot.PlotData.PointCount, X1I, XY_Idx)
        For i As Integer = 1 To BoxPlot.PlotData.PointCount
            XY_GrpNum(i) = XY(XY_Idx(i)).Group : GrpLabel(i) = XY(XY_Idx(i)).Text
        Next i

        BoxPlot.Box.N = BoxPlot.PlotData.PointCount
        BoxPlot.Box.NumGroups = BoxPlot.PlotData.NumGroups
        BoxPlot.Box.NumGroupsActive = BoxPlot.Box.NumGroups
        BoxPlot.Box.GroupStart = 1
        ' FNS is only sized here and gets none of the fence settings that PrepareBoxData copies
        ' in.
        ReDim FNS(BoxPlot.Box.NumGroupsActive)

        FillSingleValueSummaries(BoxPlot.Box, X1I, UpperBoundI, LowerBoundI, XY_Idx, XY_GrpNum, BoxPlot.ErrBar, FNS)

    End Sub

    Public Sub ComputeDensity(ByRef BoxPlot As BoxPlotStructure, ByVal XY() As LegendStructures.PlotArrayType, ByRef X1I() As Double, ByRef XY_Idx() As Integer, ByRef XY_GrpNum() As Integer, ByRef DensityData As LegendStructures.DensityTraceType, ByRef DensityArray(,) As LogLinearModels.DataCell, ByRef FNS() As LegendStructures.FiveNumberSummaryType)

        ' Method 0 gives a density percent of zero, and any other method uses the configured
        ' percentage of the range.
        If BoxPlot.Density.IntWidthMethod = 0 Then
            DensityData.DensityPercent = 0
        Else
            DensityData.DensityPercent = BoxPlot.Density.IntWidthPctRange
        End If
        DensityData.NumDensities = BoxPlot.Density.NumCalcPoints
        DensityData.XMax = BoxPlot.Axis(BoxPlot.Meta.LoNum).Ref.Maximum
        DensityData.XMin = BoxPlot.Axis(BoxPlot.Meta.LoNum).Ref.Minimum
        ' Wide is one tenth of the axis range; for example, an axis from 0 to 50 gives 5.
        DensityData.Wide = (DensityData.XMax - DensityData.XMin) / 10

        ' The array is reset first, so it stays minimal when densities are turned off.
        ReDim DensityArray(0, 0)

        If BoxPlot.Density.ShowDensity Then

            BorderRenderer.BuildDensityArray(BoxPlot.PlotData.PointCount, BoxPlot.PlotData.NumGroups, X1I, XY_Idx, XY_GrpNum, DensityArray, DensityData)

            ' Each group's trace is divided by its own peak, so every peak becomes 1; values 0.2,
            ' 0.5, 0.4 become 0.4, 1, 0.8. A group with no positive value keeps its values because
            ' DMax stays 0.
            For G As Integer = 1 To BoxPlot.PlotData.NumGroups
                Dim DMax As Double = 0
                For i As Integer = 1 To DensityData.NumDensities
                    If DensityArray(G, i).Value > DMax Then DMax = DensityArray(G, i).Value
                Next i
                If DMax > 0 Then
                    For i As Integer = 1 To DensityData.NumDensities
                        DensityArray(G, i).Value = DensityArray(G, i).Value / DMax
                    Next i
                End If
            Next G
        End If

    End Sub

    Public Sub CheckAxisRef(ByRef XAxis As LegendStructures.AxisParmsType, ByRef DG As System.Drawing.Graphics)

        If XAxis.Ref.Type = Enums._ScaleType.Determined Then
        End If
    End Sub

    Public Sub DrawExtraSymbols(ByVal BoxPlot As BoxPlotStructure, ByRef DG As System.Drawing.Graphics)
        For i As Integer = 1 To BoxPlot.ExtraSymbols.NumRefs
            With BoxPlot.ExtraSymbols.Ref(i)
                If .Active Then

                    ' Valid is recomputed on every pass, so a location that stops being numeric
                    ' makes the symbol stop drawing.
                    .Valid = 0
                    If IsNumeric(.LocationX) Then
                        If IsNumeric(.LocationY) Then
                            .Valid = 1
                        End If
                    End If

                    If .Valid Then
                        Dim LocationX As Single
                        Dim LocationY As Single

                        Dim IX As Integer
                        Dim IY As Integer
                        ' Axis 2 carries X and axis 0 carries Y, and the two are swapped when the
                        ' plot is rotated.
                        If BoxPlot.Meta.Rotated Then
                            IX = 0 : IY = 2
                        Else
                            IX = 2 : IY = 0
                        End If
                        Dim xVal As Double
                        ' Each location is taken off its axis scale and then mapped to pixels
                        ' through that axis's intercept and slope.
                        xVal = PlotFormFactory.UnscaleValue(CDbl(BoxPlot.ExtraSymbols.Ref(i).LocationX), BoxPlot.Axis(IX).Scale, BoxPlot.Axis(IX).LogBaseId)
                        LocationX = CSng(ChartRenderer2.LinearValue(xVal, xVal, BoxPlot.Axis(IX).Intercept, BoxPlot.Axis(IX).Slope))
                        Dim yVal As Double
                        yVal = PlotFormFactory.UnscaleValue(CDbl(BoxPlot.ExtraSymbols.Ref(i).LocationY), BoxPlot.Axis(IY).Scale, BoxPlot.Axis(IY).LogBaseId)
                        LocationY = CSng(ChartRenderer2.LinearValue(yVal, yVal, BoxPlot.Axis(IY).Intercept, BoxPlot.Axis(IY).Slope))

                        ' The pixel pair is swapped back when rotated, so the symbol lands at
                        ' screen position (Y, X).
                        If BoxPlot.Meta.Rotated Then
                            AxisHelper.DrawSymbol(BoxPlot.ExtraSymbols.Group(i), LocationY, LocationX, DG)
                        Else
                            AxisHelper.DrawSymbol(BoxPlot.ExtraSymbols.Group(i), LocationX, LocationY, DG)
                        End If
                    End If
                End If
            End With
        Next i
    End Sub

#End Region

End Module
End Namespace
