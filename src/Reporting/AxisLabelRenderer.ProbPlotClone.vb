' Builds an independent copy of a probability-plot settings structure, so that edits to the copy
' leave the original unchanged. Plain values are assigned directly, and nested settings members
' are copied through their own Clone methods. Arrays of settings objects are reallocated to the
' same upper bound and filled one element at a time with clones. Integer order arrays are copied
' with the array's own Clone, which is enough because their elements are values. Arrays that are
' Nothing in the source are skipped and stay Nothing in the copy.
Namespace Reporting
Partial Module AxisLabelRenderer

#Region "ProbPlot"

    Partial Public Structure ProbPlotType
        Implements ICloneable

        ''' <summary>
        ''' Friend limits direct calls to this assembly, but any caller can reach the method through
        ''' the ICloneable interface. The result is a boxed ProbPlotType that callers convert back
        ''' with CType.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' As a structure local, the copy starts with every field at its default value, so any
            ' array skipped below remains Nothing.
            Dim NewProbPlotType As ProbPlotType
            ' Limit is shared by all the array copies, and each block resets it from that array's
            ' own upper bound before using it.
            Dim Limit As Integer
            Dim j1, i, j As Integer
            NewProbPlotType.Version = Me.Version
            If Not (Me.Axis Is Nothing) Then
                ' An array of three axes has upper bound 2, so ReDim Axis(2) makes three slots and
                ' the loop fills indexes 0 to 2. An empty source array gives -1, which yields an
                ' empty copy and no iterations.
                Limit = Me.Axis.GetUpperBound(0)
                ReDim NewProbPlotType.Axis(Limit)
                For i = 0 To Limit
                    ' Cloning each element, instead of copying the array reference, keeps the
                    ' copy's axis settings separate from the original's.
                    NewProbPlotType.Axis(i) = CType(Me.Axis(i).Clone, AxisParmsType)
                Next i
            End If
            NewProbPlotType.BorderBoxHort = CType(Me.BorderBoxHort.Clone, BorderBoxPlotType)
            NewProbPlotType.BorderBoxVert = CType(Me.BorderBoxVert.Clone, BorderBoxPlotType)
            NewProbPlotType.BorderDotHort = CType(Me.BorderDotHort.Clone, BorderDotPlotType)
            NewProbPlotType.BorderDotVert = CType(Me.BorderDotVert.Clone, BorderDotPlotType)
            NewProbPlotType.BorderDTraceHort = CType(Me.BorderDTraceHort.Clone, BorderDTraceType)
            NewProbPlotType.BorderDTraceVert = CType(Me.BorderDTraceVert.Clone, BorderDTraceType)
            NewProbPlotType.BorderHistoHort = CType(Me.BorderHistoHort.Clone, BorderHistoType)
            NewProbPlotType.BorderHistoVert = CType(Me.BorderHistoVert.Clone, BorderHistoType)
            If Not (Me.BorderOrderHort Is Nothing) Then
                ' Array.Clone makes a new Integer array with the same values. Because Integer is a
                ' value type, later changes to either array do not affect the other.
                NewProbPlotType.BorderOrderHort = CType(Me.BorderOrderHort.Clone, Integer())
            End If
            If Not (Me.BorderOrderVert Is Nothing) Then
                NewProbPlotType.BorderOrderVert = CType(Me.BorderOrderVert.Clone, Integer())
            End If
            NewProbPlotType.ConfLineIndicator = CType(Me.ConfLineIndicator.Clone, LineType)
            NewProbPlotType.ConnLine = CType(Me.ConnLine.Clone, LineType)
            NewProbPlotType.ExLimits = CType(Me.ExLimits.Clone, DataLimitsType)
            If Not (Me.GridLine1 Is Nothing) Then
                Limit = Me.GridLine1.GetUpperBound(0)
                ReDim NewProbPlotType.GridLine1(Limit)
                For j1 = 0 To Limit
                    NewProbPlotType.GridLine1(j1) = CType(Me.GridLine1(j1).Clone, Line1Type)
                Next j1
            End If
            If Not (Me.GridLine2 Is Nothing) Then
                Limit = Me.GridLine2.GetUpperBound(0)
                ReDim NewProbPlotType.GridLine2(Limit)
                For i = 0 To Limit
                    NewProbPlotType.GridLine2(i) = CType(Me.GridLine2(i).Clone, Line1Type)
                Next i
            End If
            If Not (Me.Line Is Nothing) Then
                Limit = Me.Line.GetUpperBound(0)
                ReDim NewProbPlotType.Line(Limit)
                For i = 0 To Limit
                    ' Uses the same reallocate-and-clone pattern as Axis, so each plotted line in
                    ' the copy is its own copy.
                    NewProbPlotType.Line(i) = CType(Me.Line(i).Clone, ActiveLineStructure)
                Next i
            End If
            NewProbPlotType.Labs = CType(Me.Labs.Clone, TitlesStructure)
            NewProbPlotType.Legend = CType(Me.Legend.Clone, LegendType)
            NewProbPlotType.Meta = CType(Me.Meta.Clone, MetaType)
            NewProbPlotType.MF = Me.MF
            NewProbPlotType.MFName = Me.MFName
            NewProbPlotType.NumItems = Me.NumItems
            NewProbPlotType.NumLines = Me.NumLines
            NewProbPlotType.NumOrder = Me.NumOrder
            NewProbPlotType.NumSyms = Me.NumSyms
            NewProbPlotType.NumSymRefs = Me.NumSymRefs
            If Not (Me.Order Is Nothing) Then
                NewProbPlotType.Order = CType(Me.Order.Clone, Integer())
            End If
            NewProbPlotType.PlotData = CType(Me.PlotData.Clone, PlotDataType)
            NewProbPlotType.ProbParams = CType(Me.ProbParams.Clone, ProbPlotParmsType)
            NewProbPlotType.NumExtraLines = Me.NumExtraLines
            If Not (Me.ExtraLines Is Nothing) Then
                Limit = Me.ExtraLines.GetUpperBound(0)
                ReDim NewProbPlotType.ExtraLines(Limit)
                For j = 0 To Limit
                    NewProbPlotType.ExtraLines(j) = CType(Me.ExtraLines(j).Clone, ExtraLineStructure)
                Next j
            End If
            If Not (Me.ExtraLineAddEnds Is Nothing) Then
                Limit = Me.ExtraLineAddEnds.GetUpperBound(0)
                ReDim NewProbPlotType.ExtraLineAddEnds(Limit)
                For j = 0 To Limit
                    NewProbPlotType.ExtraLineAddEnds(j) = CType(Me.ExtraLineAddEnds(j).Clone, LineAddEndsType)
                Next j
            End If
            NewProbPlotType.RegLine = CType(Me.RegLine.Clone, LineType)
            NewProbPlotType.ResidLine = CType(Me.ResidLine.Clone, LineType)
            NewProbPlotType.Symbols = CType(Me.Symbols.Clone, SymbolGroupsStructure)
            NewProbPlotType.ExtraSymbols = CType(Me.ExtraSymbols.Clone, SymbolGroupsStructure)
            NewProbPlotType.DataLabel = CType(Me.DataLabel.Clone, TextLineStructure)
            NewProbPlotType.DataLabelPosition = Me.DataLabelPosition
            NewProbPlotType.DataLabelOverrideColor = Me.DataLabelOverrideColor
            NewProbPlotType.DataLabelOverrideSize = Me.DataLabelOverrideSize
            NewProbPlotType.Xfactor = Me.Xfactor
            NewProbPlotType.Yfactor = Me.Yfactor
            NewProbPlotType.ProbPlotSubType = Me.ProbPlotSubType
            ' Returning the structure as Object boxes it, and unboxing with CType yields another
            ' copy of the value.
            Return NewProbPlotType
        End Function
    End Structure
#End Region

End Module
End Namespace
