' Builds an independent copy of a bar chart's settings so that changing the copy leaves the source
' untouched. Nested setting structures are copied through their own Clone methods. Arrays of such
' structures are rebuilt element by element, and plain values are assigned directly. Arrays that
' are Nothing in the source stay Nothing in the copy.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports ZENDEZO.Enums
Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Module BarChartRenderer

    Partial Public Structure BarChartStructure
        Implements ICloneable

        ''' <summary>
        ''' Returns the copy boxed as Object, as ICloneable requires, so callers must cast it back
        ''' to BarChartStructure. Being Friend, it is reachable only inside this assembly, apart
        ''' from calls made through the interface.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' The copy starts with every field at its default value. Any field not assigned below
            ' would silently keep that default in the copy.
            Dim copy As BarChartStructure
            copy.Version = Version
            ' The null check keeps an absent Axis array absent in the copy. Calling GetUpperBound
            ' on Nothing would throw instead.
            If Axis IsNot Nothing Then
                Dim axisUpper As Integer = Axis.GetUpperBound(0)
                ' ReDim gives the copy the same upper bound. For example, a source upper bound of
                ' 2 yields elements 0 to 2, and each one is filled by the loop. Only the first
                ' dimension is read, so the arrays are treated as one-dimensional.
                ReDim copy.Axis(axisUpper)
                For axisIndex As Integer = 0 To axisUpper
                    ' Cloning each element, rather than assigning the array itself, keeps the two
                    ' charts from sharing any Axis entry. The CType cast turns the Object returned
                    ' by Clone back into the element type.
                    copy.Axis(axisIndex) = CType(Axis(axisIndex).Clone(), LegendStructures.AxisParmsType)
                Next
            End If
            copy.AxisScale = AxisScale
            ' Unlike the array fields, this and the other single nested values are cloned without
            ' a null check.
            copy.BarExtendLine = CType(BarExtendLine.Clone(), LegendStructures.Line1Type)
            ' Plain assignment is used here and for the other scalar fields, so the value is
            ' copied as it stands.
            copy.CustomExtendLine = CustomExtendLine
            copy.BarS = CType(BarS.Clone(), LegendDrawing.BarStructure)
            copy.BoxData = CType(BoxData.Clone(), LegendStructures.BoxDataType)
            copy.CumLine = CType(CumLine.Clone(), LegendStructures.Line1Type)
            copy.DataLabel = CType(DataLabel.Clone(), LegendStructures.TextLineStructure)
            copy.DataLabelPct = CType(DataLabelPct.Clone(), LegendStructures.TextLineStructure)
            copy.DataLabelFormat = CType(DataLabelFormat.Clone(), LegendStructures.NumberFormatStructure)
            copy.DataLabelFormatPct = CType(DataLabelFormatPct.Clone(), LegendStructures.NumberFormatStructure)
            copy.DataLabelPosition = DataLabelPosition
            copy.AxisLimits = CType(AxisLimits.Clone(), LegendStructures.DataLimitsType)
            If ExtraLines IsNot Nothing Then
                Dim extraUpper As Integer = ExtraLines.GetUpperBound(0)
                ReDim copy.ExtraLines(extraUpper)
                For extraIndex As Integer = 0 To extraUpper
                    copy.ExtraLines(extraIndex) = CType(ExtraLines(extraIndex).Clone(), LegendStructures.ExtraLineStructure)
                Next
            End If
            If ExtraLineAddEnds IsNot Nothing Then
                Dim extraEndsUpper As Integer = ExtraLineAddEnds.GetUpperBound(0)
                ReDim copy.ExtraLineAddEnds(extraEndsUpper)
                For extraEndsIndex As Integer = 0 To extraEndsUpper
                    copy.ExtraLineAddEnds(extraEndsIndex) = CType(ExtraLineAddEnds(extraEndsIndex).Clone(), LegendStructures.LineAddEndsType)
                Next
            End If
            copy.ExtraSymbols = CType(ExtraSymbols.Clone(), LegendStructures.SymbolGroupsStructure)
            copy.Formtype = Formtype
            copy.GapGroup = GapGroup
            copy.GapSubgroup = GapSubgroup
            If GridLine1 IsNot Nothing Then
                Dim grid1Upper As Integer = GridLine1.GetUpperBound(0)
                ReDim copy.GridLine1(grid1Upper)
                For grid1Index As Integer = 0 To grid1Upper
                    copy.GridLine1(grid1Index) = CType(GridLine1(grid1Index).Clone(), LegendStructures.Line1Type)
                Next
            End If
            If GridLine2 IsNot Nothing Then
                Dim grid2Upper As Integer = GridLine2.GetUpperBound(0)
                ReDim copy.GridLine2(grid2Upper)
                For grid2Index As Integer = 0 To grid2Upper
                    copy.GridLine2(grid2Index) = CType(GridLine2(grid2Index).Clone(), LegendStructures.Line1Type)
                Next
            End If
            If Line IsNot Nothing Then
                Dim lineUpper As Integer = Line.GetUpperBound(0)
                ReDim copy.Line(lineUpper)
                For lineIndex As Integer = 0 To lineUpper
                    copy.Line(lineIndex) = CType(Line(lineIndex).Clone(), LegendStructures.ActiveLineStructure)
                Next
            End If
            copy.Labs = CType(Labs.Clone(), LegendStructures.TitlesStructure)
            copy.Legend = CType(Legend.Clone(), LegendStructures.LegendType)
            copy.Meta = CType(Meta.Clone(), LegendStructures.MetaType)
            copy.MetafileImage = MetafileImage
            copy.MFName = MFName
            ' The Num counters are copied as they are, not recounted from the array lengths. The
            ' copy therefore keeps whatever relation the source had between counts and arrays.
            copy.NumExtraLines = NumExtraLines
            copy.NumFactors = NumFactors
            copy.NumItems = NumItems
            copy.NumLines = NumLines
            copy.NumOrder = NumOrder
            copy.NumSyms = NumSyms
            copy.NumSymRefs = NumSymRefs
            If Order IsNot Nothing Then
                ' Array.Clone gives a new Integer array. Because its elements are values, edits to
                ' the copy's Order do not reach the source.
                copy.Order = CType(Order.Clone(), Integer())
            End If
            copy.OtherActive = OtherActive
            copy.OtherLabel = OtherLabel
            copy.OtherValue = OtherValue
            copy.PlotData = CType(PlotData.Clone(), LegendStructures.PlotDataType)
            copy.SortOrder = SortOrder
            copy.ReverseGroupAxisOrder = ReverseGroupAxisOrder
            copy.ReverseSubGroupOrder = ReverseSubGroupOrder
            copy.NumExtensionLines = NumExtensionLines
            ' The extension line arrays follow the same pattern as ExtraLines: a null check, a
            ' ReDim to the same upper bound, then a Clone of each element.
            If ExtensionLines IsNot Nothing Then
                Dim extensionUpper As Integer = ExtensionLines.GetUpperBound(0)
                ReDim copy.ExtensionLines(extensionUpper)
                For extensionIndex As Integer = 0 To extensionUpper
                    copy.ExtensionLines(extensionIndex) = CType(ExtensionLines(extensionIndex).Clone(), LegendStructures.ExtraLineStructure)
                Next
            End If
            If ExtensionLineAddEnds IsNot Nothing Then
                Dim extensionEndsUpper As Integer = ExtensionLineAddEnds.GetUpperBound(0)
                ReDim copy.ExtensionLineAddEnds(extensionEndsUpper)
                For extensionEndsIndex As Integer = 0 To extensionEndsUpper
                    copy.ExtensionLineAddEnds(extensionEndsIndex) = CType(ExtensionLineAddEnds(extensionEndsIndex).Clone(), LegendStructures.LineAddEndsType)
                Next
            End If
            copy.NumObjects = NumObjects
            If ObjOrder IsNot Nothing Then
                ' ObjOrder is copied the same way as Order, so each chart gets its own array.
                copy.ObjOrder = CType(ObjOrder.Clone(), Integer())
            End If
            copy.Xfactor = Xfactor
            copy.Yfactor = Yfactor
            copy.BarFillToValue = BarFillToValue
            copy.BarFillDirection = BarFillDirection
            copy.PlotType = PlotType
            ' Returning the structure boxes the finished copy. Any later edit to the returned
            ' object does not affect this instance.
            Return copy
        End Function
    End Structure

End Module
End Namespace
