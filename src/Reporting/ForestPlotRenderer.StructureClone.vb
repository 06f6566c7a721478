' Makes a deep copy of the forest-plot settings so a caller can change the copy without changing
' the original's nested data. Clone starts from a fresh default structure and copies plain
' numbers, enums and strings by assignment. For each nested member it calls that member's own
' Clone and casts the result back. Array fields are reallocated to the source's upper bound and
' filled element by element, or copied whole for Integer arrays. A Nothing array stays Nothing in
' the copy, and the Metafile object is shared rather than copied.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module ForestPlotRenderer

    <Serializable()> Partial Public Structure ForestPlotStructure
        Implements ICloneable

        Public Version As Integer
        ''' <summary>
        ''' Axis is copied element by element in Clone, so each copy gets its own axis settings.
        ''' </summary>
        Public Axis() As AxisParmsType
        Public AxisScale As ZENDEZO.Enums._ParetoScale
        Public BarExtendLine As Line1Type
        Public BarS As BarStructure
        Public BoxData As BoxDataType
        Public CumLine As Line1Type
        Public DataLabel As TextLineStructure
        Public DataLabelPct As TextLineStructure
        Public DataLabelFormat As NumberFormatStructure
        Public DataLabelFormatPct As NumberFormatStructure
        Public DataLabelPosition As Integer
        Public DataLimits As DataLimitsForestPlotType
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        Public ExtraSymbols As SymbolGroupsStructure
        Public Formtype As ZENDEZO.Enums._FormType
        Public GapGroup As Integer
        Public GapSubgroup As Integer
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type
        Public Line() As ActiveLineStructure
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public Meta As MetaType
        ''' <summary>
        ''' Only the reference is copied, so the original and every clone point at the same Metafile
        ''' instance.
        ''' </summary>
        Public Metafile As System.Drawing.Imaging.Metafile
        Public MFName As String
        Public NumExtraLines As Integer
        Public NumFactors As Integer
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumSyms As Integer
        Public NumSymRefs As Integer
        ''' <summary>
        ''' Order holds only Integers, so a whole-array Clone is enough to give the copy an
        ''' independent array.
        ''' </summary>
        Public Order() As Integer
        Public OtherActive As Integer
        Public OtherLabel As String
        Public OtherValue As String
        Public PlotData As PlotDataType
        Public SortOrder As ZENDEZO.Enums._SortOrder
        Public NumExtensionLines As Integer
        Public ExtensionLines() As ExtraLineStructure
        Public ExtensionLineAddEnds() As LineAddEndsType
        Public NumObjects As Integer
        Public ObjOrder() As Integer
        Public Xfactor As Double
        Public Yfactor As Double
        Public ShowAverageSymbol As Integer
        Public ShowAverageLine As Integer
        Public AverageSymbol As SymbolStructure
        Public AverageLine As LineGroupsStructure
        Public AverageLineAddEnds As LineAddEndsType
        Public ShowOrdered As Integer
        Public ShowOrderByGroups As Integer
        Public ShowSymbolsProportional As Integer
        Public SizePercentMin As Double
        Public SizePercentMax As Double
        Public AverageLabel As String
        Public PlotSubType As ZENDEZO.Enums._ForestSubType

        ''' <summary>
        ''' Explicit interface implementation: callers holding an ICloneable reach the same code as
        ''' the Friend Clone and receive the structure boxed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
        ''' <summary>
        ''' Returns Object, so internal callers must CType the result back to ForestPlotStructure.
        ''' Assigning the structure directly would share every array with the original, so each
        ''' array and nested member is rebuilt here instead.
        ''' </summary>
        Friend Function Clone() As Object
            ' H starts with default field values, and every field below is set explicitly. A newly
            ' added field must also get a line here, or clones will silently hold its default.
            Dim H As New ForestPlotStructure
            Dim I As Integer
            H.Version = Me.Version
            ' A Nothing source array is skipped, so H.Axis keeps its default of Nothing rather
            ' than becoming an empty array.
            If Not (Me.Axis Is Nothing) Then
                Dim ubound_Axis As Integer
                ' GetUpperBound(0) treats Axis as a one-dimensional, zero-based array. For
                ' example, four axes give an upper bound of 3, ReDim H.Axis(3) makes four slots,
                ' and the loop runs 0 to 3. An empty array gives -1, so ReDim makes a zero-length
                ' array and the loop body never runs.
                ubound_Axis = Me.Axis.GetUpperBound(0)
                ReDim H.Axis(ubound_Axis)
                For I = 0 To ubound_Axis
                    H.Axis(I) = CType(Me.Axis(I).Clone, AxisParmsType)
                Next I
            End If
            H.AxisScale = Me.AxisScale
            ' Each nested member is copied through its own Clone, so the depth of the copy depends
            ' on what that type's Clone does.
            H.BarExtendLine = CType(Me.BarExtendLine.Clone, Line1Type)
            H.BarS = CType(Me.BarS.Clone, BarStructure)
            H.BoxData = CType(Me.BoxData.Clone, BoxDataType)
            H.CumLine = CType(Me.CumLine.Clone, Line1Type)
            H.DataLabel = CType(Me.DataLabel.Clone, TextLineStructure)
            H.DataLabelPct = CType(Me.DataLabelPct.Clone, TextLineStructure)
            H.DataLabelFormat = CType(Me.DataLabelFormat.Clone, NumberFormatStructure)
            H.DataLabelFormatPct = CType(Me.DataLabelFormatPct.Clone, NumberFormatStructure)
            H.DataLabelPosition = Me.DataLabelPosition
            H.DataLimits = CType(Me.DataLimits.Clone, DataLimitsForestPlotType)
            Dim J As Integer
            ' ExtraLines follows the same Nothing-check, ReDim and per-element Clone pattern as
            ' Axis, using its own loop counter.
            If Not (Me.ExtraLines Is Nothing) Then
                Dim ubound_ExtraLines As Integer
                ubound_ExtraLines = Me.ExtraLines.GetUpperBound(0)
                ReDim H.ExtraLines(ubound_ExtraLines)
                For J = 0 To ubound_ExtraLines
                    H.ExtraLines(J) = CType(Me.ExtraLines(J).Clone, ExtraLineStructure)
                Next J
            End If
            Dim K As Integer
            ' The end-decoration array is copied separately from ExtraLines, so the two arrays
            ' keep their own lengths and neither is resized to match the other.
            If Not (Me.ExtraLineAddEnds Is Nothing) Then
                Dim ubound_ExtraLineAddEnds As Integer
                ubound_ExtraLineAddEnds = Me.ExtraLineAddEnds.GetUpperBound(0)
                ReDim H.ExtraLineAddEnds(ubound_ExtraLineAddEnds)
                For K = 0 To ubound_ExtraLineAddEnds
                    H.ExtraLineAddEnds(K) = CType(Me.ExtraLineAddEnds(K).Clone, LineAddEndsType)
                Next K
            End If
            H.ExtraSymbols = CType(Me.ExtraSymbols.Clone, SymbolGroupsStructure)
            H.Formtype = Me.Formtype
            H.GapGroup = Me.GapGroup
            H.GapSubgroup = Me.GapSubgroup
            Dim L As Integer
            ' GridLine1 and GridLine2 are copied independently, so each keeps its own length.
            If Not (Me.GridLine1 Is Nothing) Then
                Dim ubound_GridLine1 As Integer
                ubound_GridLine1 = Me.GridLine1.GetUpperBound(0)
                ReDim H.GridLine1(ubound_GridLine1)
                For L = 0 To ubound_GridLine1
                    H.GridLine1(L) = CType(Me.GridLine1(L).Clone, Line1Type)
                Next L
            End If
            Dim M As Integer
            If Not (Me.GridLine2 Is Nothing) Then
                Dim ubound_GridLine2 As Integer
                ubound_GridLine2 = Me.GridLine2.GetUpperBound(0)
                ReDim H.GridLine2(ubound_GridLine2)
                For M = 0 To ubound_GridLine2
                    H.GridLine2(M) = CType(Me.GridLine2(M).Clone, Line1Type)
                Next M
            End If
            Dim N As Integer
            ' Line is copied element by element, so changes to one active line in the clone leave
            ' the original's lines untouched.
            If Not (Me.Line Is Nothing) Then
                Dim ubound_Line As Integer
                ubound_Line = Me.Line.GetUpperBound(0)
                ReDim H.Line(ubound_Line)
                For N = 0 To ubound_Line
                    H.Line(N) = CType(Me.Line(N).Clone, ActiveLineStructure)
                Next N
            End If
            H.Labs = CType(Me.Labs.Clone, TitlesStructure)
            H.Legend = CType(Me.Legend.Clone, LegendType)
            H.Meta = CType(Me.Meta.Clone, MetaType)
            H.Metafile = Me.Metafile
            H.MFName = Me.MFName
            ' The count fields are copied as plain values and are never compared with the length
            ' of any copied array.
            H.NumExtraLines = Me.NumExtraLines
            H.NumFactors = Me.NumFactors
            H.NumItems = Me.NumItems
            H.NumLines = Me.NumLines
            H.NumOrder = Me.NumOrder
            H.NumSyms = Me.NumSyms
            H.NumSymRefs = Me.NumSymRefs
            ' Array.Clone returns Object, so CType converts it back to Integer(). The Nothing
            ' check keeps a missing Order as Nothing.
            If Me.Order IsNot Nothing Then H.Order = CType(Me.Order.Clone, Integer())
            H.OtherActive = Me.OtherActive
            H.OtherLabel = Me.OtherLabel
            H.OtherValue = Me.OtherValue
            H.PlotData = CType(Me.PlotData.Clone, PlotDataType)
            H.SortOrder = Me.SortOrder
            H.NumExtensionLines = Me.NumExtensionLines
            Dim O As Integer
            ' ExtensionLines and its add-ends array use the same per-element pattern as
            ' ExtraLines.
            If Not (Me.ExtensionLines Is Nothing) Then
                Dim ubound_ExtensionLines As Integer
                ubound_ExtensionLines = Me.ExtensionLines.GetUpperBound(0)
                ReDim H.ExtensionLines(ubound_ExtensionLines)
                For O = 0 To ubound_ExtensionLines
                    H.ExtensionLines(O) = CType(Me.ExtensionLines(O).Clone, ExtraLineStructure)
                Next O
            End If
            Dim P As Integer
            If Not (Me.ExtensionLineAddEnds Is Nothing) Then
                Dim ubound_ExtensionLineAddEnds As Integer
                ubound_ExtensionLineAddEnds = Me.ExtensionLineAddEnds.GetUpperBound(0)
                ReDim H.ExtensionLineAddEnds(ubound_ExtensionLineAddEnds)
                For P = 0 To ubound_ExtensionLineAddEnds
                    H.ExtensionLineAddEnds(P) = CType(Me.ExtensionLineAddEnds(P).Clone,
                                                     LineAddEndsType)
                Next P
            End If
            H.NumObjects = Me.NumObjects
            ' ObjOrder is copied like Order, with a shallow array copy that is independent because
            ' its elements are Integers.
            If Me.ObjOrder IsNot Nothing Then H.ObjOrder = CType(Me.ObjOrder.Clone, Integer())
            H.Xfactor = Me.Xfactor
            H.Yfactor = Me.Yfactor
            H.ShowAverageSymbol = Me.ShowAverageSymbol
            H.ShowAverageLine = Me.ShowAverageLine
            ' The average symbol, line and line ends are each copied through their own Clone. The
            ' Show flags that go with them are copied as plain Integers.
            H.AverageSymbol = CType(Me.AverageSymbol.Clone, SymbolStructure)
            H.AverageLine = CType(Me.AverageLine.Clone, LineGroupsStructure)
            H.AverageLineAddEnds = CType(Me.AverageLineAddEnds.Clone, LineAddEndsType)
            H.ShowOrdered = Me.ShowOrdered
            H.ShowOrderByGroups = Me.ShowOrderByGroups
            H.ShowSymbolsProportional = Me.ShowSymbolsProportional
            H.SizePercentMin = Me.SizePercentMin
            H.SizePercentMax = Me.SizePercentMax
            H.AverageLabel = Me.AverageLabel
            H.PlotSubType = Me.PlotSubType
            ' Returning the structure as Object boxes it, and the caller's CType unboxes it into
            ' its own copy.
            Return H
        End Function

    End Structure

End Module
End Namespace
