' Builds a copy of a ViolinPlotStructure by starting from a new instance and assigning every field
' from the current one. Arrays of objects are recreated at the same size and filled with each
' element's own Clone result. Integer arrays are copied through Array.Clone. Single nested members
' take their Clone result, and plain values are assigned directly. An array that is Nothing stays
' Nothing in the copy.
Imports System.Runtime.CompilerServices
Namespace Reporting
Partial Module LegendRenderer
#Region " ViolinPlot Dataset "


    Partial Structure ViolinPlotStructure
        Implements ICloneable

        ''' <summary>
        ''' The result comes back as Object, so callers must convert it back to ViolinPlotStructure
        ''' to use its fields.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone


            ' Temp starts with default field values, so any array skipped by a Nothing check below
            ' remains Nothing in the copy.
            Dim Temp As New ViolinPlotStructure

            Temp.Version = Version
            If Not Axis Is Nothing Then
                ' ReDim to the source's upper bound gives the same length: an upper bound of 3
                ' yields elements 0 to 3. An empty source has upper bound -1, which gives an empty
                ' array and a loop that never runs.
                ReDim Temp.Axis(Axis.GetUpperBound(0))
                For Item As Integer = 0 To Axis.GetUpperBound(0)
                    ' Building a new array, rather than copying the reference, means replacing an
                    ' element in one structure leaves the other unchanged.
                    Temp.Axis(Item) = Axis(Item).Clone
                Next
            End If
            ' Unlike the arrays, these single members are cloned without a Nothing check.
            Temp.BD = BD.Clone
            Temp.Box = Box.Clone
            Temp.Density = Density.Clone
            Temp.DotPlot = DotPlot.Clone
            Temp.ErrBar = ErrBar.Clone
            Temp.Ex = Ex.Clone
            If Not ExtraLines Is Nothing Then
                ReDim Temp.ExtraLines(ExtraLines.GetUpperBound(0))
                For Item As Integer = 0 To ExtraLines.GetUpperBound(0)
                    Temp.ExtraLines(Item) = ExtraLines(Item).Clone
                Next
            End If


            If Not ExtraLineAddEnds Is Nothing Then
                ReDim Temp.ExtraLineAddEnds(ExtraLineAddEnds.GetUpperBound(0))
                For Item As Integer = 0 To ExtraLineAddEnds.GetUpperBound(0)
                    Temp.ExtraLineAddEnds(Item) = ExtraLineAddEnds(Item).Clone
                Next
            End If
            Temp.ExtraSymbols = ExtraSymbols.Clone
            ' Scalar settings, flags and counts are copied by plain assignment and are not
            ' recomputed from the copied arrays.
            Temp.Formtype = Formtype
            Temp.GapGroup = GapGroup
            Temp.GapSubgroup = GapSubgroup
            Temp.GapAddedPlots = GapAddedPlots
            If Not GridLine1 Is Nothing Then
                ReDim Temp.GridLine1(GridLine1.GetUpperBound(0))
                For Item As Integer = 0 To GridLine1.GetUpperBound(0)
                    Temp.GridLine1(Item) = GridLine1(Item).Clone
                Next
            End If
            If Not GridLine2 Is Nothing Then
                ReDim Temp.GridLine2(GridLine2.GetUpperBound(0))
                For Item As Integer = 0 To GridLine2.GetUpperBound(0)
                    Temp.GridLine2(Item) = GridLine2(Item).Clone
                Next
            End If
            Temp.Grid75 = Grid75.Clone
            Temp.Grid50 = Grid50.Clone
            Temp.Grid25 = Grid25.Clone
            Temp.HP = HP.Clone

            If Not Line Is Nothing Then
                ReDim Temp.Line(Line.GetUpperBound(0))
                For Item As Integer = 0 To Line.GetUpperBound(0)
                    Temp.Line(Item) = Line(Item).Clone
                Next
            End If

            Temp.Labs = Labs.Clone
            Temp.Legend = Legend.Clone
            Temp.LegendBP = LegendBP.Clone
            Temp.MedianLine = MedianLine.Clone
            Temp.MedianSymbols = MedianSymbols.Clone
            Temp.Meta = Meta.Clone
            Temp.MF = MF
            Temp.MFName = MFName
            Temp.NumExtraLines = NumExtraLines
            Temp.NumFactors = NumFactors
            Temp.NumItems = NumItems
            Temp.NumLines = NumLines
            Temp.NumOrder = NumOrder
            Temp.NumOrderDisplayed = NumOrderDisplayed
            Temp.NumSyms = NumSyms
            Temp.NumSymRefs = NumSymRefs
            Temp.OverlayAddedPlots = OverlayAddedPlots
            Temp.OverlaySubgroups = OverlaySubgroups
            Temp.ReverseGroupAxisOrder = ReverseGroupAxisOrder
            Temp.ReverseSubGroupOrder = ReverseSubGroupOrder

            If Not Order Is Nothing Then
                ' Array.Clone makes a shallow copy, but Integer elements are values, so the new
                ' array is fully independent. CType is needed because Clone returns Object.
                Temp.Order = CType(Order.Clone, Integer())
            End If

            Temp.PD = PD.Clone
            Temp.PTile = PTile.Clone
            Temp.DataLabel = DataLabel.Clone
            Temp.DataLabelPosition = DataLabelPosition
            If Not SubOrder Is Nothing Then
                Temp.SubOrder = CType(SubOrder.Clone, Integer())
            End If
            If Not SubOrderIndexes Is Nothing Then
                Temp.SubOrderIndexes = CType(SubOrderIndexes.Clone, Integer())
            End If
            Temp.NumObjects = NumObjects
            If Not ObjOrder Is Nothing Then
                Temp.ObjOrder = CType(ObjOrder.Clone, Integer())
            End If
            Temp.Xfactor = Xfactor
            Temp.Yfactor = Yfactor
            Temp.PlotType = PlotType
            Temp.PlotTitle = PlotTitle
            Temp.ProcDataInputType = ProcDataInputType

            Return Temp
        End Function
    End Structure

#End Region 'ViolinPlot


End Module
End Namespace
