' Holds every setting of one plot as a single structure: axes, border plots, fitted and reference
' lines with their fills, symbols, labels, legend, plot data and counters. It can also produce an
' independent copy of itself. Clone builds a fresh instance and handles each declared field in
' turn. Plain values are assigned, nested members are copied through their own Clone, arrays of
' members are rebuilt element by element, and Integer arrays are duplicated with Array.Clone. Any
' nested Clone that yields Nothing is replaced by the default value of that member's type, and the
' ICloneable implementation forwards to Clone so both entry points give the same result.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module PlotTypes

Partial Public Structure DRPlotType
        Implements ICloneable
		''' <summary>
		''' Version is copied as a plain Integer; Clone neither inspects nor changes it.
		''' </summary>
		Public Version As Integer
		''' <summary>
		''' Clone rebuilds this array with the same upper bound and clones each element separately,
		''' so the copy's axes can be edited without touching the source; a Nothing array stays
		''' Nothing in the copy.
		''' </summary>
		Public Axis() As AxisParmsType
		''' <summary>
		''' Each horizontal and vertical border member is copied through its own Clone call, so the
		''' two directions of a copy are handled independently of each other and of the source.
		''' </summary>
		Public BorderBoxHort As BorderBoxPlotType
		Public BorderBoxVert As BorderBoxPlotType
		Public BorderDotHort As BorderDotPlotType
		Public BorderDotVert As BorderDotPlotType
		Public BorderDTraceHort As BorderDTraceType
		Public BorderDTraceVert As BorderDTraceType
		Public BorderHistoHort As BorderHistoType
		Public BorderHistoVert As BorderHistoType
		''' <summary>
		''' Integer arrays such as this one are copied with Array.Clone; because the elements are
		''' values, the copy's contents can be changed without affecting the source.
		''' </summary>
		Public BorderOrderHort() As Integer
		Public BorderOrderVert() As Integer
		Public CLInd As LineType
		Public CLIndFill As FillGroupsStructure
		Public CLMean As LineType
		Public CLMeanFill As FillGroupsStructure
		Public ConBand As LineType
		Public ConBandFill As FillGroupsStructure
		Public ConnLine As LineType
		Public ConnFill As FillGroupsStructure
		''' <summary>
		''' DataBar, DataLine and DataTick are arrays of nested members; Clone copies each element
		''' through its own Clone and substitutes a default value for any element whose Clone
		''' returns Nothing.
		''' </summary>
		Public DataBar() As BarType
		Public DataLine() As LineType
		Public DataTick() As TickmarkStructure
		Public DataLimits As DataLimitsType
		Public ExtraSymbols As SymbolGroupsStructure
		Public ExtraLines() As ExtraLineStructure
		Public ExtraLineAddEnds() As LineAddEndsType
		Public GridLine1() As Line1Type
		Public GridLine2() As Line1Type
		''' <summary>
		''' Line is rebuilt to the same upper bound as the source, while NumLines below is copied
		''' separately as a plain number; Clone does not check that the two agree.
		''' </summary>
		Public Line() As ActiveLineStructure
		Public Line45 As Line1Type
		Public Line45Fill As FillStructure
		''' <summary>
		''' These three Integer settings for the Line45 fill are copied by plain assignment, unlike
		''' Line45Fill itself, which goes through its own Clone.
		''' </summary>
		Public Line45FillActive As Integer
		Public Line45FillTransparency As Integer
		Public Line45FillDirection As Integer
		Public LinRegXY As LineType
		Public Labs As TitlesStructure
		Public Legend As LegendType
		Public Loess As LineType
		Public LoessFill As FillGroupsStructure
		Public MeanLineHort As LineType
		Public MeanLineVert As LineType
		Public MedSmooth As LineType
		Public MedSmoothFill As FillGroupsStructure
		Public Meta As MetaType
		''' <summary>
		''' Clone assigns this reference directly instead of copying the image, so source and copy
		''' share one Metafile object. Disposing it through either leaves the other holding a
		''' disposed image, while assigning a new image to one field does not affect the other.
		''' </summary>
		Public MetafileImage As System.Drawing.Imaging.Metafile
		''' <summary>
		''' The name string is assigned directly; strings cannot be changed in place, so the copy's
		''' name only differs from the source once its field is reassigned.
		''' </summary>
		Public MFName As String
		''' <summary>
		''' The Num counters are copied as plain values and are never recomputed from the lengths of
		''' the arrays beside them, so a copy carries whatever counts the source held.
		''' </summary>
		Public NumExtraLines As Integer
		Public NoInt As Integer
		Public NumItems As Integer
		Public NumLines As Integer
		Public NumPaintListBoxOrder As Integer
		Public NumSyms As Integer
		Public NumSymRefs As Integer
		Public OrthReg As LineType
		''' <summary>
		''' PaintListBoxOrder is duplicated with Array.Clone, while NumPaintListBoxOrder is copied
		''' separately and is not compared with its length.
		''' </summary>
		Public PaintListBoxOrder() As Integer
		Public PlotData As PlotDataType
		Public Poly As LineType
		Public PolyFill As FillGroupsStructure
		Public ProbEllipse As LineType
		Public ProbEllipseFill As FillGroupsStructure
		Public DemingRegLine As LineType
		Public DemingRegFill As FillGroupsStructure
		Public DemingResidLine As LineType
		Public DemingCLMeanLine As LineType
		Public DemingCLMeanFill As FillGroupsStructure
		Public RegLine As LineType
		Public RegFill As FillGroupsStructure
		Public RobRegM As LineType
		Public RobRegQ As LineType
		Public Spline As LineType
		Public SplineFill As FillGroupsStructure
		Public SunFlower As SunFlowerStructure
		Public Symbols As SymbolGroupsStructure
		Public DataLabel As TextLineStructure
		Public DataLabelPosition As Integer
		Public DataLabelOverrideColor As Integer
		Public DataLabelOverrideSize As Integer
		Public CurveFitFlag As Integer
		''' <summary>
		''' Xfactor and Yfactor are Doubles copied by assignment; no scaling or validation happens
		''' during Clone.
		''' </summary>
		Public Xfactor As Double
		Public Yfactor As Double
		''' <summary>
		''' The alpha and intercept input values and their flags are all copied verbatim, so the
		''' copy keeps whatever combination the source held.
		''' </summary>
		Public Alpha_In As Double
		Public AlphaFlag As Integer
		Public NoInt_In As Integer
		Public NoIntFlag As Integer
        Public PlotSubType As ZENDEZO.Enums._PlotSubType
        ''' <summary>
        ''' GroupCount is copied with Array.Clone only when it is not Nothing; otherwise the copy
        ''' keeps the default Nothing from the fresh instance.
        ''' </summary>
        Public GroupCount() As Integer

        ''' <summary>
        ''' Builds a field-by-field copy and returns it boxed as Object, so callers must convert the
        ''' result back with CType to DRPlotType. No step reads another field of the copy, so
        ''' handling fields in an order different from their declaration has no effect on the
        ''' result. If any nested Clone throws, the exception leaves the method and the partly
        ''' filled TempObject is discarded.
        ''' </summary>
        Friend Function Clone() As Object

            ' A new structure starts with every field at its default: numbers are zero, and
            ' strings and arrays are Nothing. That is why skipping a Nothing array below leaves
            ' the copy's array as Nothing rather than empty.
            Dim TempObject As New DRPlotType
            ' ObjectCount holds an array's upper bound, not its length.
            Dim ObjectCount As Integer
            Dim I As Integer
            ' Receives each nested Clone result as Object so it can be tested for Nothing before
            ' it is converted.
            Dim Temp As Object
            ' The MyEmpty locals are declared but never assigned, so each holds the default value
            ' of its type; they serve only as fallbacks when a nested Clone returns Nothing.
            Dim MyEmptyAxis As AxisParmsType
            Dim MyEmptyBorderBoxPlot As BorderBoxPlotType
            Dim MyEmptyBorderDotPlot As BorderDotPlotType
            Dim MyEmptyBorderDTrace As BorderDTraceType
            Dim MyEmptyBorderHisto As BorderHistoType
            Dim MyEmptyLine As LineType
            Dim MyEmptyFillGroups As FillGroupsStructure
            Dim MyEmptyBar As BarType
            Dim MyEmptyTickmark As TickmarkStructure
            Dim MyEmptyDataLimits As DataLimitsType
            Dim MyEmptySymbolGroups As SymbolGroupsStructure
            Dim MyEmptyExtraLine As ExtraLineStructure
            Dim MyEmptyLineAddEnds As LineAddEndsType
            Dim MyEmptyLine1 As Line1Type
            Dim MyEmptyActiveLine As ActiveLineStructure
            Dim MyEmptyFill As FillStructure
            Dim MyEmptyMeta As MetaType
            Dim MyEmptyTitles As TitlesStructure
            Dim MyEmptyLegend As LegendType
            Dim MyEmptyPlotData As PlotDataType
            Dim MyEmptySunFlower As SunFlowerStructure
            Dim MyEmptyTextLine As TextLineStructure


			'Version
			TempObject.Version = Me.Version
            'Axis
            If (Not Me.Axis Is Nothing) Then
                ' GetUpperBound(0) gives the last index. For an Axis array of three elements it
                ' returns 2, ReDim allocates indexes 0 to 2, and the loop visits all three. A
                ' zero-length array returns -1, ReDim gives an empty array, and the loop body
                ' never runs.
                ObjectCount = Me.Axis.GetUpperBound(0)
                ReDim TempObject.Axis(ObjectCount)
                For I = 0 To ObjectCount
                    ' Each element is cloned rather than assigned, so data nested inside the axis
                    ' settings is copied by that type's own Clone.
                    Temp = Me.Axis(I).Clone()
                    If (Temp Is Nothing) Then
                        ' A Nothing result stores the default value of the type in that slot,
                        ' keeping the copy's array the same length as the source.
                        TempObject.Axis(I) = MyEmptyAxis
                    Else
                        ' CType converts the Object result back to the element type before it is
                        ' stored.
                        TempObject.Axis(I) = CType(Temp, AxisParmsType)
                    End If

                Next I
            End If

            'BorderBoxHort
            Temp = Me.BorderBoxHort.Clone()
            ' Each single nested member follows one pattern: clone, test for Nothing, then store
            ' either the default value or the converted copy. The same pattern repeats for every
            ' non-array member below.
            If Temp Is Nothing Then
                TempObject.BorderBoxHort = MyEmptyBorderBoxPlot
            Else
                TempObject.BorderBoxHort = CType(Temp, BorderBoxPlotType)
            End If

            'BorderBoxVert
            Temp = Me.BorderBoxVert.Clone()
            If Temp Is Nothing Then
                TempObject.BorderBoxVert = MyEmptyBorderBoxPlot
            Else
                TempObject.BorderBoxVert = CType(Temp, BorderBoxPlotType)
            End If

            'BorderDotHort
            Temp = Me.BorderDotHort.Clone()
            If Temp Is Nothing Then
                TempObject.BorderDotHort = MyEmptyBorderDotPlot
            Else
                TempObject.BorderDotHort = CType(Temp, BorderDotPlotType)
            End If

            'BorderDotVert
            Temp = Me.BorderDotVert.Clone()
            If Temp Is Nothing Then
                TempObject.BorderDotVert = MyEmptyBorderDotPlot
            Else
                TempObject.BorderDotVert = CType(Temp, BorderDotPlotType)
            End If

            'BorderDTraceHort
            Temp = Me.BorderDTraceHort.Clone()
            If Temp Is Nothing Then
                TempObject.BorderDTraceHort = MyEmptyBorderDTrace
            Else
                TempObject.BorderDTraceHort = CType(Temp, BorderDTraceType)
            End If

            'BorderDTraceVert
            Temp = Me.BorderDTraceVert.Clone()
            If Temp Is Nothing Then
                TempObject.BorderDTraceVert = MyEmptyBorderDTrace
            Else
                TempObject.BorderDTraceVert = CType(Temp, BorderDTraceType)
            End If

            'BorderHistoHort
            Temp = Me.BorderHistoHort.Clone()
            If Temp Is Nothing Then
                TempObject.BorderHistoHort = MyEmptyBorderHisto
            Else
                TempObject.BorderHistoHort = CType(Temp, BorderHistoType)
            End If

            'BorderHistoVert
            Temp = Me.BorderHistoVert.Clone()
            If Temp Is Nothing Then
                TempObject.BorderHistoVert = MyEmptyBorderHisto
            Else
                TempObject.BorderHistoVert = CType(Temp, BorderHistoType)
            End If

            'BorderOrderHort
            If (Not Me.BorderOrderHort Is Nothing) Then
                ' Array.Clone returns a new array of the same length; since the elements are
                ' Integers, later writes to one array do not show up in the other.
                TempObject.BorderOrderHort = CType(Me.BorderOrderHort.Clone, Integer())
            End If

            'BorderOrderVert
            If (Not Me.BorderOrderVert Is Nothing) Then
                ' Handled like BorderOrderHort; a Nothing source leaves the copy's field Nothing.
                TempObject.BorderOrderVert = CType(Me.BorderOrderVert.Clone, Integer())
            End If

            'DemingRegLine
            Temp = Me.DemingRegLine.Clone()
            ' The Deming members are copied here, ahead of the CL members, even though they are
            ' declared later; because each step stands alone, this order does not matter.
            If Temp Is Nothing Then
                TempObject.DemingRegLine = MyEmptyLine
            Else
                TempObject.DemingRegLine = CType(Temp, LineType)
            End If

            'DemingRegFill
            Temp = Me.DemingRegFill.Clone()
            If Temp Is Nothing Then
                TempObject.DemingRegFill = MyEmptyFillGroups
            Else
                TempObject.DemingRegFill = CType(Temp, FillGroupsStructure)
            End If

            'DemingResidLine
            Temp = Me.DemingResidLine.Clone()
            If Temp Is Nothing Then
                TempObject.DemingResidLine = MyEmptyLine
            Else
                TempObject.DemingResidLine = CType(Temp, LineType)
            End If

            'DemingCLMeanLine
            Temp = Me.DemingCLMeanLine.Clone()
            If Temp Is Nothing Then
                TempObject.DemingCLMeanLine = MyEmptyLine
            Else
                TempObject.DemingCLMeanLine = CType(Temp, LineType)
            End If

            'DemingCLMeanFill
            Temp = Me.DemingCLMeanFill.Clone()
            If Temp Is Nothing Then
                TempObject.DemingCLMeanFill = MyEmptyFillGroups
            Else
                TempObject.DemingCLMeanFill = CType(Temp, FillGroupsStructure)
            End If

            'CLInd
            Temp = Me.CLInd.Clone()
            If Temp Is Nothing Then
                TempObject.CLInd = MyEmptyLine
            Else
                TempObject.CLInd = CType(Temp, LineType)
            End If

            'CLIndFill
            Temp = Me.CLIndFill.Clone()
            If Temp Is Nothing Then
                TempObject.CLIndFill = MyEmptyFillGroups
            Else
                TempObject.CLIndFill = CType(Temp, FillGroupsStructure)
            End If

            'CLMean
            Temp = Me.CLMean.Clone()
            If Temp Is Nothing Then
                TempObject.CLMean = MyEmptyLine
            Else
                TempObject.CLMean = CType(Temp, LineType)
            End If

            'CLMeanFill
            Temp = Me.CLMeanFill.Clone()
            If Temp Is Nothing Then
                TempObject.CLMeanFill = MyEmptyFillGroups
            Else
                TempObject.CLMeanFill = CType(Temp, FillGroupsStructure)
            End If

            'ConBand
            Temp = Me.ConBand.Clone()
            If Temp Is Nothing Then
                TempObject.ConBand = MyEmptyLine
            Else
                TempObject.ConBand = CType(Temp, LineType)
            End If

            'ConBandFill
            Temp = Me.ConBandFill.Clone()
            If Temp Is Nothing Then
                TempObject.ConBandFill = MyEmptyFillGroups
            Else
                TempObject.ConBandFill = CType(Temp, FillGroupsStructure)
            End If

            'ConnLine
            Temp = Me.ConnLine.Clone()
            If Temp Is Nothing Then
                TempObject.ConnLine = MyEmptyLine
            Else
                TempObject.ConnLine = CType(Temp, LineType)
            End If

            'ConnFill
            Temp = Me.ConnFill.Clone()
            If Temp Is Nothing Then
                TempObject.ConnFill = MyEmptyFillGroups
            Else
                TempObject.ConnFill = CType(Temp, FillGroupsStructure)
            End If

            'DataBar
            If (Not Me.DataBar Is Nothing) Then
                ' DataBar follows the same rebuild-by-upper-bound loop as Axis and uses the
                ' default bar value for any element whose Clone gives Nothing.
                ObjectCount = Me.DataBar.GetUpperBound(0)
                ReDim TempObject.DataBar(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.DataBar(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.DataBar(I) = MyEmptyBar
                    Else
                        TempObject.DataBar(I) = CType(Temp, BarType)
                    End If

                Next I
            End If

            'DataLine
            If (Not Me.DataLine Is Nothing) Then
                ObjectCount = Me.DataLine.GetUpperBound(0)
                ReDim TempObject.DataLine(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.DataLine(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.DataLine(I) = MyEmptyLine
                    Else
                        TempObject.DataLine(I) = CType(Temp, LineType)
                    End If

                Next I
            End If

            'DataTick
            If (Not Me.DataTick Is Nothing) Then
                ObjectCount = Me.DataTick.GetUpperBound(0)
                ReDim TempObject.DataTick(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.DataTick(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.DataTick(I) = MyEmptyTickmark
                    Else
                        TempObject.DataTick(I) = CType(Temp, TickmarkStructure)
                    End If

                Next I
            End If

            'DataLimits
            Temp = Me.DataLimits.Clone()
            If Temp Is Nothing Then
                TempObject.DataLimits = MyEmptyDataLimits
            Else
                TempObject.DataLimits = CType(Temp, DataLimitsType)
            End If

            'ExtraSymbols
            Temp = Me.ExtraSymbols.Clone()
            If Temp Is Nothing Then
                TempObject.ExtraSymbols = MyEmptySymbolGroups
            Else
                TempObject.ExtraSymbols = CType(Temp, SymbolGroupsStructure)
            End If

            'ExtraLines
            If (Not Me.ExtraLines Is Nothing) Then
                ' ExtraLines is sized from its own upper bound; NumExtraLines is copied later as a
                ' plain number and is not used to size this array.
                ObjectCount = Me.ExtraLines.GetUpperBound(0)
                ReDim TempObject.ExtraLines(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.ExtraLines(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.ExtraLines(I) = MyEmptyExtraLine
                    Else
                        TempObject.ExtraLines(I) = CType(Temp, ExtraLineStructure)
                    End If

                Next I
            End If

            'ExtraLineAddEnds
            If (Not Me.ExtraLineAddEnds Is Nothing) Then
                ' ExtraLineAddEnds is also sized from its own bound, so the copy keeps whatever
                ' lengths the two arrays had, even if they differ.
                ObjectCount = Me.ExtraLineAddEnds.GetUpperBound(0)
                ReDim TempObject.ExtraLineAddEnds(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.ExtraLineAddEnds(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.ExtraLineAddEnds(I) = MyEmptyLineAddEnds
                    Else
                        TempObject.ExtraLineAddEnds(I) = CType(Temp, LineAddEndsType)
                    End If

                Next I
            End If

            'GridLine1
            If (Not Me.GridLine1 Is Nothing) Then
                ' GridLine1 and GridLine2 both fall back to the Line1 default value.
                ObjectCount = Me.GridLine1.GetUpperBound(0)
                ReDim TempObject.GridLine1(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.GridLine1(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.GridLine1(I) = MyEmptyLine1
                    Else
                        TempObject.GridLine1(I) = CType(Temp, Line1Type)
                    End If

                Next I
            End If

            'GridLine2
            If (Not Me.GridLine2 Is Nothing) Then
                ObjectCount = Me.GridLine2.GetUpperBound(0)
                ReDim TempObject.GridLine2(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.GridLine2(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.GridLine2(I) = MyEmptyLine1
                    Else
                        TempObject.GridLine2(I) = CType(Temp, Line1Type)
                    End If

                Next I
            End If

            'Line
            If (Not Me.Line Is Nothing) Then
                ' Line is sized from its own bound; NumLines plays no part in building it.
                ObjectCount = Me.Line.GetUpperBound(0)
                ReDim TempObject.Line(ObjectCount)
                For I = 0 To ObjectCount
                    Temp = Me.Line(I).Clone()
                    If (Temp Is Nothing) Then
                        TempObject.Line(I) = MyEmptyActiveLine
                    Else
                        TempObject.Line(I) = CType(Temp, ActiveLineStructure)
                    End If

                Next I
            End If

            'Line45
            Temp = Me.Line45.Clone()
            ' Line45 falls back to the Line1 default, unlike the other single lines, which fall
            ' back to the LineType default.
            If Temp Is Nothing Then
                TempObject.Line45 = MyEmptyLine1
            Else
                TempObject.Line45 = CType(Temp, Line1Type)
            End If

            'Line45Fill
            Temp = Me.Line45Fill.Clone()
            ' Line45Fill is a single FillStructure with its own default, not the group fill type
            ' used by the other fills.
            If Temp Is Nothing Then
                TempObject.Line45Fill = MyEmptyFill
            Else
                TempObject.Line45Fill = CType(Temp, FillStructure)
            End If

            'Line45FillActive
            TempObject.Line45FillActive = Me.Line45FillActive
            'Line45FillTransparency
            TempObject.Line45FillTransparency = Me.Line45FillTransparency
            'Line45FillDirection
            TempObject.Line45FillDirection = Me.Line45FillDirection

            'LinRegXY
            Temp = Me.LinRegXY.Clone()
            If Temp Is Nothing Then
                TempObject.LinRegXY = MyEmptyLine
            Else
                TempObject.LinRegXY = CType(Temp, LineType)
            End If

            'Labs
            Temp = Me.Labs.Clone()
            If Temp Is Nothing Then
                TempObject.Labs = MyEmptyTitles
            Else
                TempObject.Labs = CType(Temp, TitlesStructure)
            End If

            'Legend
            Temp = Me.Legend.Clone()
            If Temp Is Nothing Then
                TempObject.Legend = MyEmptyLegend
            Else
                TempObject.Legend = CType(Temp, LegendType)
            End If

            'Loess
            Temp = Me.Loess.Clone()
            If Temp Is Nothing Then
                TempObject.Loess = MyEmptyLine
            Else
                TempObject.Loess = CType(Temp, LineType)
            End If

            'LoessFill
            Temp = Me.LoessFill.Clone()
            If Temp Is Nothing Then
                TempObject.LoessFill = MyEmptyFillGroups
            Else
                TempObject.LoessFill = CType(Temp, FillGroupsStructure)
            End If

            'MeanLineHort
            Temp = Me.MeanLineHort.Clone()
            If Temp Is Nothing Then
                TempObject.MeanLineHort = MyEmptyLine
            Else
                TempObject.MeanLineHort = CType(Temp, LineType)
            End If

            'MeanLineVert
            Temp = Me.MeanLineVert.Clone()
            If Temp Is Nothing Then
                TempObject.MeanLineVert = MyEmptyLine
            Else
                TempObject.MeanLineVert = CType(Temp, LineType)
            End If

            'MedSmooth
            Temp = Me.MedSmooth.Clone()
            If Temp Is Nothing Then
                TempObject.MedSmooth = MyEmptyLine
            Else
                TempObject.MedSmooth = CType(Temp, LineType)
            End If

            'MedSmoothFill
            Temp = Me.MedSmoothFill.Clone()
            If Temp Is Nothing Then
                TempObject.MedSmoothFill = MyEmptyFillGroups
            Else
                TempObject.MedSmoothFill = CType(Temp, FillGroupsStructure)
            End If

            'Meta
            Temp = Me.Meta.Clone()
            ' Meta is cloned through its own method, while the MetafileImage that follows is
            ' shared by reference rather than cloned.
            If Temp Is Nothing Then
                TempObject.Meta = MyEmptyMeta
            Else
                TempObject.Meta = CType(Temp, MetaType)
            End If

            'MetafileImage
            'nothing to clone for MetafileImage
            TempObject.MetafileImage = Me.MetafileImage
            'MFName
            TempObject.MFName = Me.MFName
            'NumExtraLines
            TempObject.NumExtraLines = Me.NumExtraLines
            'NoInt
            TempObject.NoInt = Me.NoInt
            'NumItems
            TempObject.NumItems = Me.NumItems
            'NumLines
            TempObject.NumLines = Me.NumLines
            'NumPaintListBoxOrder
            TempObject.NumPaintListBoxOrder = Me.NumPaintListBoxOrder
            'NumSyms
            TempObject.NumSyms = Me.NumSyms
            'NumSymRefs
            TempObject.NumSymRefs = Me.NumSymRefs

            'OrthReg
            Temp = Me.OrthReg.Clone()
            ' OrthReg and the regression, smoothing and ellipse lines that follow all use the same
            ' LineType fallback.
            If Temp Is Nothing Then
                TempObject.OrthReg = MyEmptyLine
            Else
                TempObject.OrthReg = CType(Temp, LineType)
            End If

            'PaintListBoxOrder
            If (Not Me.PaintListBoxOrder Is Nothing) Then
                ' Copied only when present; NumPaintListBoxOrder was already assigned above from
                ' the source and is left as it is.
                TempObject.PaintListBoxOrder = CType(Me.PaintListBoxOrder.Clone, Integer())
            End If

            'PlotData
            Temp = Me.PlotData.Clone()
            ' PlotData goes through its own Clone, so how deeply the plotted data is copied
            ' depends on that method.
            If Temp Is Nothing Then
                TempObject.PlotData = MyEmptyPlotData
            Else
                TempObject.PlotData = CType(Temp, PlotDataType)
            End If

            'Poly
            Temp = Me.Poly.Clone()
            If Temp Is Nothing Then
                TempObject.Poly = MyEmptyLine
            Else
                TempObject.Poly = CType(Temp, LineType)
            End If

            'PolyFill
            Temp = Me.PolyFill.Clone()
            If Temp Is Nothing Then
                TempObject.PolyFill = MyEmptyFillGroups
            Else
                TempObject.PolyFill = CType(Temp, FillGroupsStructure)
            End If

            'ProbEllipse
            Temp = Me.ProbEllipse.Clone()
            If Temp Is Nothing Then
                TempObject.ProbEllipse = MyEmptyLine
            Else
                TempObject.ProbEllipse = CType(Temp, LineType)
            End If

            'ProbEllipseFill
            Temp = Me.ProbEllipseFill.Clone()
            If Temp Is Nothing Then
                TempObject.ProbEllipseFill = MyEmptyFillGroups
            Else
                TempObject.ProbEllipseFill = CType(Temp, FillGroupsStructure)
            End If

            'RegLine
            Temp = Me.RegLine.Clone()
            If Temp Is Nothing Then
                TempObject.RegLine = MyEmptyLine
            Else
                TempObject.RegLine = CType(Temp, LineType)
            End If

            'RegFill
            Temp = Me.RegFill.Clone()
            If Temp Is Nothing Then
                TempObject.RegFill = MyEmptyFillGroups
            Else
                TempObject.RegFill = CType(Temp, FillGroupsStructure)
            End If

            'RobRegM
            Temp = Me.RobRegM.Clone()
            If Temp Is Nothing Then
                TempObject.RobRegM = MyEmptyLine
            Else
                TempObject.RobRegM = CType(Temp, LineType)
            End If

            'RobRegQ
            Temp = Me.RobRegQ.Clone()
            If Temp Is Nothing Then
                TempObject.RobRegQ = MyEmptyLine
            Else
                TempObject.RobRegQ = CType(Temp, LineType)
            End If

            'Spline
            Temp = Me.Spline.Clone()
            If Temp Is Nothing Then
                TempObject.Spline = MyEmptyLine
            Else
                TempObject.Spline = CType(Temp, LineType)
            End If

            'SplineFill
            Temp = Me.SplineFill.Clone()
            If Temp Is Nothing Then
                TempObject.SplineFill = MyEmptyFillGroups
            Else
                TempObject.SplineFill = CType(Temp, FillGroupsStructure)
            End If

            'SunFlower
            Temp = Me.SunFlower.Clone()
            If Temp Is Nothing Then
                TempObject.SunFlower = MyEmptySunFlower
            Else
                TempObject.SunFlower = CType(Temp, SunFlowerStructure)
            End If

            'Symbols
            Temp = Me.Symbols.Clone()
            ' Symbols and ExtraSymbols share the same fallback, the default SymbolGroupsStructure
            ' value.
            If Temp Is Nothing Then
                TempObject.Symbols = MyEmptySymbolGroups
            Else
                TempObject.Symbols = CType(Temp, SymbolGroupsStructure)
            End If

            'DataLabel
            Temp = Me.DataLabel.Clone()
            ' DataLabel is cloned, while its position and override settings below are plain
            ' Integer copies.
            If Temp Is Nothing Then
                TempObject.DataLabel = MyEmptyTextLine
            Else
                TempObject.DataLabel = CType(Temp, TextLineStructure)
            End If

            'DataLabelPosition
            TempObject.DataLabelPosition = Me.DataLabelPosition
            'DataLabelOverrideColor
            TempObject.DataLabelOverrideColor = Me.DataLabelOverrideColor
            'DataLabelOverrideSize
            TempObject.DataLabelOverrideSize = Me.DataLabelOverrideSize
            'CurveFitFlag
            TempObject.CurveFitFlag = Me.CurveFitFlag
            'Xfactor
            TempObject.Xfactor = Me.Xfactor
            'Yfactor
            TempObject.Yfactor = Me.Yfactor
            'Alpha_In
            TempObject.Alpha_In = Me.Alpha_In
            'AlphaFlag
            TempObject.AlphaFlag = Me.AlphaFlag
            'NoInt_In
            TempObject.NoInt_In = Me.NoInt_In
            'NoIntFlag
            TempObject.NoIntFlag = Me.NoIntFlag
            'PlotSubType
            TempObject.PlotSubType = Me.PlotSubType
            'GroupCount
            If (Not Me.GroupCount Is Nothing) Then
                ' GroupCount is the last field handled, so the copy is complete once this optional
                ' array has been duplicated.
                TempObject.GroupCount = CType(Me.GroupCount.Clone, Integer())
            End If

            ' Returning a structure as Object boxes it; the caller unboxes it with CType to get a
            ' DRPlotType value back.
            Return TempObject

        End Function

        ''' <summary>
        ''' Satisfies ICloneable by forwarding to Clone, so code that only knows the interface gets
        ''' the same copy. Because Clone itself is Friend, this interface member is the route for
        ''' callers outside the assembly.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Structure

End Module
End Namespace
