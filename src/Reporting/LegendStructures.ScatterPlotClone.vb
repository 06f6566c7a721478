' Builds a member-by-member copy of a scatter-plot settings structure through the ICloneable
' interface. Clone starts from a fresh structure and assigns plain values directly. It calls Clone
' on each nested settings member and rebuilds each array by cloning its elements one by one.
' Arrays and order lists that are Nothing are skipped, so they stay Nothing in the copy. The copy
' is returned boxed as Object, and callers cast it back to ScatterPlotType.
Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure ScatterPlotType
        Implements ICloneable
        ''' <summary>
        ''' Declared in this part of the structure. Clone copies both ExtraLines2 and PointDefaults
        ''' through their own Clone methods, so their types must expose one.
        ''' </summary>
        Public ExtraLines2 As DataLimitsType
        Public PointDefaults As PlotDataType


        ''' <summary>
        ''' Temp begins with default values, so any field that is not assigned below keeps its
        ''' default in the copy. Any new field added to the structure needs its own line here.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Temp As New ScatterPlotType
            ' UB is reused for every array. For example, a three-element Axis gives UB = 2, so
            ' ReDim Temp.Axis(2) makes three slots and the loop fills indexes 0 to 2.
            Dim UB As Integer
            Temp.Version = Version

            ' Only dimension 0 is read. A Nothing source array skips the block and leaves Temp's
            ' array as Nothing rather than empty.
            If Axis Is Nothing = False Then
                UB = Axis.GetUpperBound(0)
                ReDim Temp.Axis(UB)
                For i = 0 To UB
                    Temp.Axis(i) = Axis(i).Clone
                Next
            End If

            ' Unlike the arrays and the order lists, these members are cloned with no Nothing
            ' check, so a Nothing value here is not skipped.
            Temp.BorderBoxHort = BorderBoxHort.Clone
            Temp.BorderBoxVert = BorderBoxVert.Clone
            Temp.BorderDotHort = BorderDotHort.Clone
            Temp.BorderDotVert = BorderDotVert.Clone
            Temp.BorderDTraceHort = BorderDTraceHort.Clone
            Temp.BorderDTraceVert = BorderDTraceVert.Clone
            Temp.BorderHistoHort = BorderHistoHort.Clone
            Temp.BorderHistoVert = BorderHistoVert.Clone

            ' The order lists are copied with a single Clone call on the whole member rather than
            ' an element loop. They are guarded, so Nothing stays Nothing.
            If BorderOrderHort Is Nothing = False Then
                Temp.BorderOrderHort = BorderOrderHort.Clone
            End If

            If BorderOrderVert Is Nothing = False Then
                Temp.BorderOrderVert = BorderOrderVert.Clone
            End If

            Temp.CLInd = CLInd.Clone
            Temp.CLIndFill = CLIndFill.Clone
            Temp.CLMean = CLMean.Clone
            Temp.CLMeanFill = CLMeanFill.Clone
            Temp.ConBand = ConBand.Clone
            Temp.ConBandFill = ConBandFill.Clone
            Temp.ConnLine = ConnLine.Clone
            Temp.ConnFill = ConnFill.Clone

            ' DataBar, DataLine and DataTick follow the same rebuild pattern as Axis, with each
            ' element cloned into a freshly sized array.
            If DataBar Is Nothing = False Then
                UB = DataBar.GetUpperBound(0)
                ReDim Temp.DataBar(UB)
                For i = 0 To UB
                    Temp.DataBar(i) = DataBar(i).Clone
                Next
            End If

            If DataLine Is Nothing = False Then
                UB = DataLine.GetUpperBound(0)
                ReDim Temp.DataLine(UB)
                For i = 0 To UB
                    Temp.DataLine(i) = DataLine(i).Clone
                Next
            End If

            If DataTick Is Nothing = False Then
                UB = DataTick.GetUpperBound(0)
                ReDim Temp.DataTick(UB)
                For i = 0 To UB
                    Temp.DataTick(i) = DataTick(i).Clone
                Next
            End If

            Temp.ExtraLines2 = ExtraLines2.Clone
            Temp.ExtraSymbols = ExtraSymbols.Clone

            If ExtraLines Is Nothing = False Then
                UB = ExtraLines.GetUpperBound(0)
                ReDim Temp.ExtraLines(UB)
                For i = 0 To UB
                    Temp.ExtraLines(i) = ExtraLines(i).Clone
                Next
            End If

            If ExtraLineAddEnds Is Nothing = False Then
                UB = ExtraLineAddEnds.GetUpperBound(0)
                ReDim Temp.ExtraLineAddEnds(UB)
                For i = 0 To UB
                    Temp.ExtraLineAddEnds(i) = ExtraLineAddEnds(i).Clone
                Next
            End If

            If GridLine1 Is Nothing = False Then
                UB = GridLine1.GetUpperBound(0)
                ReDim Temp.GridLine1(UB)
                For i = 0 To UB
                    Temp.GridLine1(i) = GridLine1(i).Clone
                Next
            End If


            If GridLine2 Is Nothing = False Then
                UB = GridLine2.GetUpperBound(0)
                ReDim Temp.GridLine2(UB)
                For i = 0 To UB
                    Temp.GridLine2(i) = GridLine2(i).Clone
                Next
            End If

            If Line Is Nothing = False Then
                UB = Line.GetUpperBound(0)
                ReDim Temp.Line(UB)
                For i = 0 To UB
                    Temp.Line(i) = Line(i).Clone
                Next
            End If

            Temp.Line45 = Line45.Clone
            Temp.Line45Fill = Line45Fill.Clone
            ' The 45-degree fill flags are plain values and are assigned directly rather than
            ' cloned.
            Temp.Line45FillActive = Line45FillActive
            Temp.Line45FillTransparency = Line45FillTransparency
            Temp.Line45FillDirection = Line45FillDirection

            Temp.LinRegXY = LinRegXY.Clone
            Temp.Labs = Labs.Clone
            Temp.Legend = Legend.Clone
            Temp.Loess = Loess.Clone
            Temp.LoessFill = LoessFill.Clone
            Temp.MeanLineHort = MeanLineHort.Clone
            Temp.MeanLineVert = MeanLineVert.Clone
            Temp.MedSmooth = MedSmooth.Clone
            Temp.MedSmoothFill = MedSmoothFill.Clone
            Temp.Meta = Meta.Clone
            ' MF and MFName are assigned, not cloned. If either holds a reference type, the copy
            ' and the source refer to the same object.
            Temp.MF = MF

            Temp.MFName = MFName

            ' The counts are copied as they stand and are not recomputed from the cloned array
            ' lengths, so they carry whatever the source held.
            Temp.NumExtraLines = NumExtraLines
            Temp.NoInt = NoInt
            Temp.NumItems = NumItems
            Temp.NumLines = NumLines
            Temp.NumPaintListBoxOrder = NumPaintListBoxOrder
            Temp.NumSyms = NumSyms
            Temp.NumSymRefs = NumSymRefs
            Temp.OrthReg = OrthReg.Clone

            ' Guarded like the border order lists, so a missing paint order stays Nothing in the
            ' copy.
            If PaintListBoxOrder Is Nothing = False Then
                Temp.PaintListBoxOrder = PaintListBoxOrder.Clone
            End If

            Temp.PointDefaults = PointDefaults.Clone
            Temp.Poly = Poly.Clone
            Temp.PolyFill = PolyFill.Clone
            Temp.ProbEllipse = ProbEllipse.Clone
            Temp.ProbEllipseFill = ProbEllipseFill.Clone
            Temp.RegLine = RegLine.Clone
            Temp.RegFill = RegFill.Clone
            Temp.ResidLine = ResidLine.Clone
            Temp.RobRegM = RobRegM.Clone
            Temp.RobRegQ = RobRegQ.Clone
            Temp.Spline = Spline.Clone
            Temp.SplineFill = SplineFill.Clone
            Temp.Sun = Sun.Clone
            Temp.Symbols = Symbols.Clone

            ' The data label style is cloned, while its position and override settings are copied
            ' by plain assignment.
            Temp.DataLabel = DataLabel.Clone
            Temp.DataLabelPosition = DataLabelPosition
            Temp.DataLabelOverrideColor = DataLabelOverrideColor
            Temp.DataLabelOverrideSize = DataLabelOverrideSize

            Temp.YErrBar = YErrBar.Clone
            Temp.XErrBar = XErrBar.Clone

            Temp.RawDataSymbols = RawDataSymbols.Clone

            Temp.CombineGroups = CombineGroups

            ' The curve-fit flags and factors are copied by plain assignment, which keeps each
            ' input value paired with its flag.
            Temp.CurveFitFlag = CurveFitFlag
            Temp.Xfactor = Xfactor
            Temp.Yfactor = Yfactor
            Temp.Alpha_In = Alpha_In
            Temp.AlphaFlag = AlphaFlag
            Temp.NoInt_In = NoInt_In
            Temp.NoIntFlag = NoIntFlag

            Temp.PlotSubType = PlotSubType
            ' GroupCount is cloned whole only when present. Otherwise the copy keeps Nothing.
            If GroupCount Is Nothing = False Then
                Temp.GroupCount = GroupCount.Clone
            End If

            ' Because the structure is returned as Object, it is boxed. Callers need CType or
            ' DirectCast to get a ScatterPlotType back.
            Return Temp
        End Function


    End Structure


End Module
End Namespace
