' Holds the full set of settings and data for one plot as a serializable structure, and provides a
' copy that can be changed without touching the source. Clone builds the copy field by field:
' nested values and the elements of nested arrays are copied through their own Clone methods,
' Integer arrays through Array.Clone, and numbers, flags and strings by plain assignment. The
' Metafile is not copied, so the copy and the source share it. ICloneable.Clone passes straight
' through to the Friend Clone, so both routes give the same result.
Imports System.Drawing.Imaging
Imports Reporting.LegendStructures
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module KMPlotFileModule

    '--- KMPlotType
    <Serializable>
    Friend Partial Structure KMPlotType
        Implements ICloneable

        '--- Version -------------------------------------------------------------------------------
        Public Version As Integer

        '--- Plot Parameters
        Public Axis() As AxisParmsType
        Public Ex As DataLimitsType
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type
        Public Line() As ActiveLineStructure
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public Meta As MetaType

        '--- Program Only ------------------------------------------------------------------------
        Public MF As Metafile
        ''' <summary>
        ''' This holds a name kept with the Metafile above. Clone copies both by assignment, so the
        ''' copy refers to the same Metafile object.
        ''' </summary>
        Public MFName As String

        '--- Data structures
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumGroupLines As Integer
        Public NumSymRefs As Integer
        ''' <summary>
        ''' These Integer arrays are copied with Array.Clone. For Integer elements that gives a
        ''' fully independent array, so reordering the copy leaves the source untouched.
        ''' </summary>
        Public Order() As Integer
        Public SubOrderIndexes() As Integer
        Public SubOrder() As Integer
        Public PD As KMPlotDataType

        '--- Extra line structure
        Public NumExtraLines As Integer
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        Public ExtraSymbols As SymbolGroupsStructure
        Public PlotLines() As LinePlotLineType

        '--- Data/Censor Symbol
        Public DataSymbols As SymbolGroupsStructure
        Public CensorSymbols As SymbolGroupsStructure
        Public DataSymShift As Integer
        Public CensorSymShift As Integer
        Public LegendLineSymSource As LegendSymbolSource

        '--- Censor Tickmark
        Public CensorTick As TickmarkStructure

        '--- Y/X Ref Line Values
        Public XRefValsLine As Line1Type
        Public YRefValsLine As Line1Type
        Public XRefValsLabs As RefValsStructure
        Public YRefValsLabs As RefValsStructure

        '--- RefLineSingle Line
        Public RefLineSingle As Line1Type

        '--- At-Risk Table Parameters ---
        Public AtRiskTable As KMAtRiskTableType

        '--- Plot Data
        Public PlotType As PlotKind
        Public DataType As DataKind

        '--- Miscellaneous
        Public NumPlotLinesDisplayed As Integer
        Public MaxDataIndex As Integer
        Public NumOrderDisplayed As Integer
        Public HasDataSyms As Boolean
        Public SmallDataSyms As Boolean
        Public DataSymIndex As Integer
        Public HasCensorSyms As Boolean
        Public HasRefLines As Boolean
        Public DataBounds As DataLimitsType
        Public YNumFormat As _NumFormatCategory
        Public XNumFormat As _NumFormatCategory
        Public HasMainLineFill As Boolean
        Public HasMainCI As Boolean
        Public HasFitCI As Boolean
        Public HasLegend As Boolean

        '--- RefLineSingle Structure
        Public HasRefLineSingle As Boolean
        Public RefLineSingleValue As Double
        Public RefLineSingleTitle As String

        Public Has1Group As Boolean
        Public HasT2 As Boolean
        Public RescaleExData As Boolean
        Public XDisplayIndexes As Boolean
        Public HasAtRiskTable As Boolean

        ''' <summary>
        ''' This is the private interface implementation. Code that holds the structure as
        ''' ICloneable reaches the same field-by-field copy as a direct call to Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone

            Return Clone()

        End Function

        ''' <summary>
        ''' The result is returned as Object, so the boxed KMPlotType must be cast back with CType
        ''' or DirectCast before its fields can be used.
        ''' </summary>
        Friend Function Clone() As Object

            ' Temp is a structure, so it starts with every field at its default value and every
            ' array at Nothing. Any source array that is Nothing is skipped by the checks below
            ' and stays Nothing in the copy.
            Dim Temp As KMPlotType

            '--- Version -------------------------------------------------------------------------------
            Temp.Version = Version

            '--- Plot Parameters
            If Me.Axis Is Nothing = False Then
                ' GetUpperBound(0) is the highest index, not the count. Three axes give 2, and
                ' ReDim Temp.Axis(2) makes slots 0 to 2, which is the same length. An empty array
                ' gives -1, so ReDim makes an empty array and the loop does not run.
                Dim NumAxes As Integer = Me.Axis.GetUpperBound(0)
                ReDim Temp.Axis(NumAxes)
                For Pos As Integer = 0 To NumAxes
                    ' Each element is cloned on its own instead of copying the whole array with
                    ' Array.Clone. Whatever each element's Clone duplicates is then not shared
                    ' between the source and the copy.
                    Temp.Axis(Pos) = CType(Me.Axis(Pos).Clone, AxisParmsType)
                Next Pos
            End If
            ' Single nested values are copied by calling their own Clone and casting the boxed
            ' result back to the field type. There is no Nothing check here, unlike the arrays.
            Temp.Ex = CType(Me.Ex.Clone, DataLimitsType)
            If GridLine1 Is Nothing = False Then
                Dim MaxPos As Integer = GridLine1.GetUpperBound(0)
                ReDim Temp.GridLine1(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.GridLine1(Pos) = CType(Me.GridLine1(Pos).Clone, Line1Type)
                Next Pos
            End If
            If GridLine2 Is Nothing = False Then
                Dim MaxPos As Integer = GridLine2.GetUpperBound(0)
                ReDim Temp.GridLine2(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.GridLine2(Pos) = CType(Me.GridLine2(Pos).Clone, Line1Type)
                Next Pos
            End If
            ' Line, ExtraLines, ExtraLineAddEnds and PlotLines all follow the Axis pattern. The
            ' upper bound is matched with ReDim, and then each element's Clone fills the new
            ' array.
            If Me.Line Is Nothing = False Then
                Dim MaxPos As Integer = Me.Line.GetUpperBound(0)
                ReDim Temp.Line(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.Line(Pos) = CType(Me.Line(Pos).Clone, ActiveLineStructure)
                Next Pos
            End If
            Temp.Labs = CType(Me.Labs.Clone, TitlesStructure)
            Temp.Legend = CType(Me.Legend.Clone, LegendType)
            Temp.Meta = CType(Me.Meta.Clone, MetaType)

            '--- Program Only Parameters ------------------------------------------------------------------------
            Temp.MF = Me.MF
            ' MF is assigned above, not cloned, so both structures point to one Metafile object.
            ' Disposing it or drawing into it through either one affects the other. Strings are
            ' shared by reference, which is enough because .NET strings cannot be changed in
            ' place.
            Temp.MFName = Me.MFName


            '--- Data structures
            Temp.NumItems = NumItems
            ' The counts are copied unchanged. The arrays keep their lengths in the copy, so any
            ' agreement between a count and its array carries over.
            Temp.NumLines = NumLines
            Temp.NumOrder = NumOrder
            Temp.NumGroupLines = NumGroupLines
            Temp.NumSymRefs = NumSymRefs
            If Me.Order Is Nothing = False Then
                Temp.Order = CType(Me.Order.Clone, Integer())
            End If
            If Me.SubOrderIndexes Is Nothing = False Then
                Temp.SubOrderIndexes = CType(Me.SubOrderIndexes.Clone, Integer())
            End If
            If Me.SubOrder Is Nothing = False Then
                Temp.SubOrder = CType(Me.SubOrder.Clone, Integer())
            End If
            ' The plot data is copied through its own Clone, so how deep the copy goes depends on
            ' that method.
            Temp.PD = CType(Me.PD.Clone, KMPlotDataType)

            '--- Extra line structure
            Temp.NumExtraLines = NumExtraLines
            If ExtraLines Is Nothing = False Then
                Dim MaxPos As Integer = ExtraLines.GetUpperBound(0)
                ReDim Temp.ExtraLines(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.ExtraLines(Pos) = CType(Me.ExtraLines(Pos).Clone, ExtraLineStructure)
                Next Pos
            End If
            If ExtraLineAddEnds Is Nothing = False Then
                Dim MaxPos As Integer = ExtraLineAddEnds.GetUpperBound(0)
                ReDim Temp.ExtraLineAddEnds(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.ExtraLineAddEnds(Pos) = CType(Me.ExtraLineAddEnds(Pos).Clone, LineAddEndsType)
                Next Pos
            End If
            ' The symbol groups for extra, data and censor symbols are each copied by their own
            ' Clone rather than assigned. This keeps the copy's symbol settings separate from the
            ' source's.
            Temp.ExtraSymbols = CType(Me.ExtraSymbols.Clone, SymbolGroupsStructure)
            If PlotLines Is Nothing = False Then
                Dim MaxPos As Integer = PlotLines.GetUpperBound(0)
                ReDim Temp.PlotLines(MaxPos)
                For Pos As Integer = 0 To MaxPos
                    Temp.PlotLines(Pos) = CType(Me.PlotLines(Pos).Clone, LinePlotLineType)
                Next Pos
            End If

            '--- Data/Censor Symbol
            Temp.DataSymbols = CType(Me.DataSymbols.Clone, SymbolGroupsStructure)
            Temp.CensorSymbols = CType(Me.CensorSymbols.Clone, SymbolGroupsStructure)
            ' The shift values and the legend symbol source are copied by assignment.
            Temp.DataSymShift = DataSymShift
            Temp.CensorSymShift = CensorSymShift
            Temp.LegendLineSymSource = LegendLineSymSource

            '--- Censor Tickmark
            Temp.CensorTick = CType(Me.CensorTick.Clone, TickmarkStructure)

            '--- Y/X Ref Line Values
            Temp.XRefValsLine = CType(Me.XRefValsLine.Clone, Line1Type)
            Temp.YRefValsLine = CType(Me.YRefValsLine.Clone, Line1Type)
            Temp.XRefValsLabs = CType(Me.XRefValsLabs.Clone, RefValsStructure)
            Temp.YRefValsLabs = CType(Me.YRefValsLabs.Clone, RefValsStructure)

            '--- RefLineSingle Line
            Temp.RefLineSingle = CType(Me.RefLineSingle.Clone, Line1Type)

            '--- Plot Data
            Temp.PlotType = PlotType
            Temp.DataType = DataType

            '--- Misc ---------------------------------------------------------------------------
            Temp.NumPlotLinesDisplayed = NumPlotLinesDisplayed
            Temp.MaxDataIndex = MaxDataIndex
            Temp.NumOrderDisplayed = NumOrderDisplayed
            Temp.HasDataSyms = HasDataSyms
            Temp.SmallDataSyms = SmallDataSyms
            Temp.DataSymIndex = DataSymIndex
            Temp.HasCensorSyms = HasCensorSyms
            Temp.HasRefLines = HasRefLines
            ' DataBounds is the same type as Ex and is copied the same way, through Clone with a
            ' cast back to DataLimitsType.
            Temp.DataBounds = CType(Me.DataBounds.Clone, DataLimitsType)
            Temp.YNumFormat = YNumFormat
            Temp.XNumFormat = XNumFormat
            Temp.HasMainLineFill = HasMainLineFill
            Temp.HasMainCI = HasMainCI
            Temp.HasFitCI = HasFitCI
            Temp.HasLegend = HasLegend

            '--- RefLineSingle Structure
            Temp.HasRefLineSingle = HasRefLineSingle
            Temp.RefLineSingleValue = RefLineSingleValue
            ' The single reference line settings are a flag, a value and a title. They are copied
            ' by assignment, and its Line1Type style was cloned earlier with the other lines.
            Temp.RefLineSingleTitle = RefLineSingleTitle

            ' Writing Me. here makes no difference. These Boolean flags are copied by value just
            ' like the unprefixed ones above.
            Temp.Has1Group = Me.Has1Group
            Temp.HasT2 = Me.HasT2
            Temp.RescaleExData = Me.RescaleExData
            Temp.XDisplayIndexes = Me.XDisplayIndexes

            '--- At-Risk Table Parameters ---
            Temp.AtRiskTable = CType(Me.AtRiskTable.Clone, KMAtRiskTableType)
            ' The at-risk table is cloned through its own Clone, and its flag is copied by value.
            ' The copy therefore keeps the same on or off state but holds its own table settings.
            Temp.HasAtRiskTable = Me.HasAtRiskTable

            ' Returning Temp as Object boxes the structure. The caller gets its own copy of the
            ' filled-in fields, separate from this instance.
            Return Temp


        End Function  'Clone

    End Structure  'KMPlotType

End Module
End Namespace
