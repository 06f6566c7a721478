' Deep-copies the bar and box-plot settings structures and rescales summary plot values onto a Y
' axis. Each Clone builds a new structure field by field, giving arrays their own storage and
' calling Clone on nested settings, so arrays in the copy can be edited without touching the
' original's. ScalePlotData works on a clone of the axis it is given and runs the axis-range
' helpers on that clone. It then maps each point's Y from the nice data range onto the axis range
' and sets error bars to a fixed fraction of the axis span. For summary, means and difference
' inputs it makes a second pass that reuses the last point's error-bar bounds as the data range,
' while other input types stop after one pass.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendDrawing



#Region "Variable Declarations"

	''' <summary>
	''' A value type, so plain assignment copies the scalar fields but leaves the Double arrays
	''' shared between the two copies; Clone is the way to get arrays of its own.
	''' </summary>
	<Serializable()> Public Structure BarStructure
        Implements ICloneable
        Public Version As Integer 'Version number of Chart Structure.
        Public Active As Integer
        Public ConnectBetweenMeans As LineType
		Public ConnectWithinMeans As LineType
        Public PercentWidth As Integer
        Public ShowBarChart As Integer
        Public ShowBorder As Integer
        Public ShowConnectBetweenMeans As Integer
        Public ShowConnectWithinMeans As Integer
        Public BarOrDot As _BarOrDot 'Bar Line Dot
        Public ShowFill As Integer
        Public ShowLine As Integer
        Public ShowSymbol As Integer
        Public Border As LineType
        Public FillGroups As FillGroupsStructure
        Public Line As LineType
        Public [Stack] As Integer
        Public SymGroups As SymbolGroupsStructure

        ''' <summary>
        ''' Mean, Y, SD and SE may be Nothing; Clone copies each one only when present and otherwise
        ''' leaves the copy's array Nothing.
        ''' </summary>
        Public Mean() As Double
		Public [Y]() As Double
		Public SD() As Double
		Public SE() As Double

		Public N As Integer
		Public NumGroups As Integer
		Public NumGroupsActive As Integer

		Public YMin As Double
		Public YMax As Double
		Public XMin As Double
		Public XMax As Double

        ''' <summary>
        ''' Being Friend, Clone is reachable from other assemblies only through an ICloneable
        ''' reference, and it returns a boxed BarStructure that callers must convert back with CType
        ''' or DirectCast.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim p As New BarStructure
            p.Version = Me.Version
            p.Active = Me.Active
            p.ConnectBetweenMeans = Me.ConnectBetweenMeans.Clone
            p.ConnectWithinMeans = Me.ConnectWithinMeans.Clone
            p.PercentWidth = Me.PercentWidth
            p.ShowBarChart = Me.ShowBarChart
            p.ShowBorder = Me.ShowBorder
            p.ShowConnectBetweenMeans = Me.ShowConnectBetweenMeans
            p.ShowConnectWithinMeans = Me.ShowConnectWithinMeans
            p.BarOrDot = Me.BarOrDot
            p.ShowFill = Me.ShowFill
            p.ShowLine = Me.ShowLine
            p.ShowSymbol = Me.ShowSymbol
            p.Border = Me.Border.Clone
            p.FillGroups = Me.FillGroups.Clone
            p.Line = Me.Line.Clone
            p.Stack = Me.Stack
            p.SymGroups = Me.SymGroups.Clone
            ' Array.Clone on a Double array makes a new array with the same values, so writing
            ' into the copy's Mean does not change the original's Mean.
            If Not (Me.Mean Is Nothing) Then p.Mean = CType(Me.Mean.Clone, Double())
            If Not (Me.Y Is Nothing) Then p.Y = CType(Me.Y.Clone, Double())
            If Not (Me.SD Is Nothing) Then p.SD = CType(Me.SD.Clone, Double())
            If Not (Me.SE Is Nothing) Then p.SE = CType(Me.SE.Clone, Double())
            p.N = Me.N
            p.NumGroups = Me.NumGroups
            p.NumGroupsActive = Me.NumGroupsActive
            p.YMin = Me.YMin
            p.YMax = Me.YMax
            p.XMin = Me.XMin
            p.XMax = Me.XMax

            Return p

        End Function
    End Structure
#End Region

#Region "Box Plot"
    <Serializable()> Partial Public Structure BoxPlotStructure
        Implements ICloneable
        ''' <summary>
        ''' Holds the settings and data arrays of a box plot; as a value type, a plain copy shares
        ''' its arrays and its metafile, so Clone is needed to get arrays of its own.
        ''' </summary>
        Public Version As Integer
        Public [Axis]() As AxisParmsType
        Public BD As BoxDataType
        Public Box As BoxPlotParmsStructure
        Public Density As DensityParmsStructure
        Public DotPlot As SymbolGroupsStructure
        Public ErrBar As ErrorBarStructure
        Public Ex As DataLimitsType
        ''' <summary>
        ''' ExtraLines and ExtraLineAddEnds are separate arrays; Clone copies each at its own length
        ''' and does not compare either with NumExtraLines.
        ''' </summary>
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        Public ExtraSymbols As SymbolGroupsStructure
        Public Formtype As _FormType
        Public GapGroup As Integer
        Public GapSubgroup As Integer
        Public GapAddedPlots As Integer
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type
        Public Grid75 As GridParmsType
        Public Grid50 As GridParmsType
        Public Grid25 As GridParmsType
        Public HP As HistoParmsType
        Public Line() As ActiveLineStructure
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public LegendBP As LegendBPType
        Public MedianLine As LineType
        Public MedianSymbols As SymbolGroupsStructure
        Public Meta As MetaType
        Public MF As Imaging.Metafile
        Public MFName As String
        Public NumExtraLines As Integer
        Public [NumFactors] As Integer
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumOrderDisplayed As Integer
        Public NumSyms As Integer
        Public NumSymRefs As Integer
        Public OverlayAddedPlots As Integer
        Public OverlaySubgroups As Integer
        Public ReverseGroupAxisOrder As Integer
        Public ReverseSubGroupOrder As Integer
        ''' <summary>
        ''' Order, SubOrder, SubOrderIndexes and ObjOrder are plain Integer arrays, copied with
        ''' Array.Clone only when they are not Nothing.
        ''' </summary>
        Public Order() As Integer
        Public PlotData As PlotDataType
        Public PTile As PTileStructure
        Public DataLabel As TextLineStructure
        Public DataLabelPosition As Integer
        Public SubOrder() As Integer
        Public SubOrderIndexes() As Integer
        Public NumObjects As Integer
        Public ObjOrder() As Integer
        Public Xfactor As Double
        Public Yfactor As Double
        Public PlotType As PlotKind
        Public PlotTitle As String
        Public ProcDataInputType As _ProcDataInputType
        ''' <summary>
        ''' Arrays of structures are rebuilt element by element: ReDim to the source's upper bound,
        ''' then each element's own Clone. A source Axis of bounds 0 to 4 gives a copy of five
        ''' elements, each cloned separately; a Nothing array stays Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim p As New BoxPlotStructure
            p.Version = Me.Version
            Dim axis_up_bound As Integer
            Dim k As Integer
            Dim elb_up_bound As Integer
            Dim i As Integer
            Dim ela_up_bound As Integer
            Dim j As Integer
            Dim gl1_up_bound As Integer
            Dim gl2_up_bound As Integer
            Dim line_up_bound As Integer
            Dim m As Integer
            If Not (Me.Axis Is Nothing) Then
                axis_up_bound = Me.Axis.GetUpperBound(0)
                ReDim p.Axis(axis_up_bound)
                For i = 0 To axis_up_bound
                    p.Axis(i) = CType(Me.Axis(i).Clone, AxisParmsType)
                Next
            End If
            p.BD = CType(Me.BD.Clone, BoxDataType)
            p.Box = CType(Me.Box.Clone, BoxPlotParmsStructure)
            p.Density = CType(Me.Density.Clone, DensityParmsStructure)
            p.DotPlot = CType(Me.DotPlot.Clone, SymbolGroupsStructure)
            p.ErrBar = CType(Me.ErrBar.Clone, ErrorBarStructure)
            p.Ex = CType(Me.Ex.Clone, DataLimitsType)
            If Not (Me.ExtraLines Is Nothing) Then
                elb_up_bound = Me.ExtraLines.GetUpperBound(0)
                ReDim p.ExtraLines(elb_up_bound)
                ' k is reused by this loop and both grid-line loops; each For resets it, so the
                ' loops do not affect one another.
                For k = 0 To elb_up_bound
                    p.ExtraLines(k) = CType(Me.ExtraLines(k).Clone, ExtraLineStructure)
                Next
            End If
            If Not (Me.ExtraLineAddEnds Is Nothing) Then
                ela_up_bound = Me.ExtraLineAddEnds.GetUpperBound(0)
                ReDim p.ExtraLineAddEnds(ela_up_bound)
                For j = 0 To ela_up_bound
                    p.ExtraLineAddEnds(j) = CType(Me.ExtraLineAddEnds(j).Clone, LineAddEndsType)
                Next
            End If
            p.ExtraSymbols = CType(Me.ExtraSymbols.Clone, SymbolGroupsStructure)
            p.Formtype = Me.Formtype
            p.GapGroup = Me.GapGroup
            p.GapSubgroup = Me.GapSubgroup
            p.GapAddedPlots = Me.GapAddedPlots
            If Not (Me.GridLine1 Is Nothing) Then
                gl1_up_bound = Me.GridLine1.GetUpperBound(0)
                ReDim p.GridLine1(gl1_up_bound)
                For k = 0 To gl1_up_bound
                    p.GridLine1(k) = CType(Me.GridLine1(k).Clone, Line1Type)
                Next
            End If
            If Not (Me.GridLine2 Is Nothing) Then
                gl2_up_bound = Me.GridLine2.GetUpperBound(0)
                ReDim p.GridLine2(gl2_up_bound)
                For k = 0 To gl2_up_bound
                    p.GridLine2(k) = CType(Me.GridLine2(k).Clone, Line1Type)
                Next
            End If
            p.Grid75 = CType(Me.Grid75.Clone, GridParmsType)
            p.Grid50 = CType(Me.Grid50.Clone, GridParmsType)
            p.Grid25 = CType(Me.Grid25.Clone, GridParmsType)
            p.HP = CType(Me.HP.Clone, HistoParmsType)
            If Not (Me.Line Is Nothing) Then
                line_up_bound = Me.Line.GetUpperBound(0)
                ReDim p.Line(line_up_bound)
                For m = 0 To line_up_bound
                    p.Line(m) = CType(Me.Line(m).Clone, ActiveLineStructure)
                Next
            End If
            p.Labs = CType(Me.Labs.Clone, TitlesStructure)
            p.Legend = CType(Me.Legend.Clone, LegendType)
            p.LegendBP = CType(Me.LegendBP.Clone, LegendBPType)
            p.MedianLine = CType(Me.MedianLine.Clone, LineType)
            p.MedianSymbols = CType(Me.MedianSymbols.Clone, SymbolGroupsStructure)
            p.Meta = CType(Me.Meta.Clone, MetaType)
            ' MF is a Metafile object and only its reference is copied, so the original and the
            ' clone refer to the same metafile instance.
            p.MF = Me.MF
            p.MFName = Me.MFName
            p.NumExtraLines = Me.NumExtraLines
            p.NumFactors = Me.NumFactors
            p.NumItems = Me.NumItems
            p.NumLines = Me.NumLines
            p.NumOrder = Me.NumOrder
            p.NumOrderDisplayed = Me.NumOrderDisplayed
            p.NumSyms = Me.NumSyms
            p.NumSymRefs = Me.NumSymRefs
            p.OverlayAddedPlots = Me.OverlayAddedPlots
            p.OverlaySubgroups = Me.OverlaySubgroups
            p.ReverseGroupAxisOrder = Me.ReverseGroupAxisOrder
            p.ReverseSubGroupOrder = Me.ReverseSubGroupOrder
            If Not (Me.Order Is Nothing) Then p.Order = CType(Me.Order.Clone, Integer())
            p.PlotData = CType(Me.PlotData.Clone, PlotDataType)
            p.PTile = CType(Me.PTile.Clone, PTileStructure)
            p.DataLabel = CType(Me.DataLabel.Clone, TextLineStructure)
            p.DataLabelPosition = Me.DataLabelPosition
            If Not (Me.SubOrder Is Nothing) Then p.SubOrder = CType(Me.SubOrder.Clone, Integer())
            If Not (Me.SubOrderIndexes Is Nothing) Then p.SubOrderIndexes = CType(Me.SubOrderIndexes.Clone, Integer())
            p.NumObjects = Me.NumObjects
            If Not (Me.ObjOrder Is Nothing) Then p.ObjOrder = CType(Me.ObjOrder.Clone, Integer())
            p.Xfactor = Me.Xfactor
            p.Yfactor = Me.Yfactor
            p.PlotType = Me.PlotType
            p.PlotTitle = Me.PlotTitle
            p.ProcDataInputType = Me.ProcDataInputType
            Return p
        End Function
    End Structure
#End Region

#Region "Scale Data"
    ''' <summary>
    ''' Plot is read from index 1 to NumValues, so index 0 is never touched and the array's upper
    ''' bound must be at least NumValues. YMin and YMax are ByVal, so the range changes made between
    ''' passes stay inside this routine.
    ''' </summary>
    Private Sub ScalePlotData(ByVal NumValues As Integer, ByVal YMin As Double, ByVal YMax As Double, ByRef YAxis As AxisParmsType, ByRef Plot() As PlotArrayType, ByVal SummaryDataType As _ProcDataInputType)
        'This routine was created to fix a bug: there may be no zero defined yet.
        'If the first pass through the data does not have a zero, the second pass does.
        '  This means that the actual axis could change between passes, even without
        ' user intervention.  This was fixed by scaling the data twice; hopefully, this
        ' will be ok in all cases.
        Dim K As Integer
        Dim MinYAxis As Double
        Dim MinYData As Double
        Dim MaxYData As Double
        Dim MaxYAxis As Double
        Dim Scale As Double
        Dim YAxis2 As AxisParmsType
        Dim O As Integer
        O = 0
        ' All range work is done on YAxis2; YAxis is ByRef but is only read here, so the caller's
        ' axis comes back unchanged.
        YAxis2 = CType(YAxis.Clone, AxisParmsType)
        ' O counts passes: 1 on the first pass and 2 on the second, so Loop While O = 1 allows at
        ' most two passes. If NumValues is 0 the body never runs, O stays 1 and a second, empty
        ' pass follows.
        Do
            O = O + 1
            'LINEAR SCALED TO POSITIVE SIDE REGARDLESS
            YAxis2.Ref.DataMax = YMax
            YAxis2.Ref.DataMin = YMin
            PlotFormFactory.ApplyAxisScale(YAxis2, YAxis2, YMin, YMax, False)
            PlotRenderer3.ComputeAxisRange(YAxis2)
            MinYData = YAxis2.Ref.DataMinNice
            MaxYData = YAxis2.Ref.DataMaxNice
            MinYAxis = YAxis2.Ref.Minimum
            MaxYAxis = YAxis2.Ref.Maximum
            ' Scale maps the nice data span onto the axis span: nice data 0 to 50 on an axis of 0
            ' to 100 gives 2. If the nice minimum equals the nice maximum, the Double division
            ' yields infinity or NaN rather than raising an error.
            Scale = (MaxYAxis - MinYAxis) / (MaxYData - MinYData)
            For K = 1 To NumValues
                Select Case SummaryDataType
                    Case _ProcDataInputType.Summary
                        ' Will ignore X(I).
                        '   Set plot array to the data. Note that this Y
                        '   value should be set by the data reading procedure.
                        If O = 1 Then
                            If Plot(K).Y <> -1.7E+308 Then
                                ' With the numbers above, Y = 20 becomes (20 - 0) * 2 + 0 = 40.
                                Plot(K).Y = ((Plot(K).Y - MinYData) * Scale) + MinYAxis ' linearly scale the data to get user Y
                            End If
                        End If
                        ' Update the error bars.
                        '   These are user values and need to be scaled
                        '   into plotting values.
                        If Plot(K).ErrY.UserDelta <> -1.7E+308 Then Plot(K).ErrY.UserDelta = (MaxYAxis - MinYAxis) / 3.0
                        If Plot(K).ErrY.UserLowerBound <> -1.7E+308 Then Plot(K).ErrY.UserLowerBound = Plot(K).Y - ((MaxYAxis - MinYAxis) / 3.0)
                        If Plot(K).ErrY.UserUpperBound <> -1.7E+308 Then Plot(K).ErrY.UserUpperBound = Plot(K).Y + ((MaxYAxis - MinYAxis) / 3.0)

                        ' These are overwritten for every K, so after the loop YMin and YMax hold
                        ' only the last point's bounds. If that point's bound stayed at -1.7E+308,
                        ' that value is what the second pass receives as its data limit.
                        YMax = Plot(K).ErrY.UserUpperBound
                        YMin = Plot(K).ErrY.UserLowerBound
                    Case _ProcDataInputType.MeansPlot
                        If O = 1 Then
                            If Plot(K).Y <> -1.7E+308 Then
                                Plot(K).Y = ((Plot(K).Y - MinYData) * Scale) + MinYAxis ' linearly scale the data to get user Y
                            End If
                        End If
                        ' Means plots use one fifth of the axis span: on an axis of 0 to 100 with
                        ' Y at 40, the delta is 20 and the bounds are 20 and 60.
                        If Plot(K).ErrY.UserDelta <> -1.7E+308 Then Plot(K).ErrY.UserDelta = (MaxYAxis - MinYAxis) / 5.0
                        If Plot(K).ErrY.UserLowerBound <> -1.7E+308 Then Plot(K).ErrY.UserLowerBound = Plot(K).Y - ((MaxYAxis - MinYAxis) / 5.0)
                        If Plot(K).ErrY.UserUpperBound <> -1.7E+308 Then Plot(K).ErrY.UserUpperBound = Plot(K).Y + ((MaxYAxis - MinYAxis) / 5.0)

                        YMax = Plot(K).ErrY.UserUpperBound
                        YMin = Plot(K).ErrY.UserLowerBound
                    Case _ProcDataInputType.DiffsPlot, _ProcDataInputType.DiffsPlot1
                        ' This is necessary b/c the paired means average to zero
                        '   and need to be able to scale correctly.
                        If O = 1 Then
                            ' Y moves to the axis midpoint only when the axis lies wholly on one
                            ' side of zero; an axis of 2 to 10 puts Y at 6. Values equal to
                            ' -1.7E+308 are left as they are.
                            If Plot(K).Y <> -1.7E+308 And ((MaxYAxis > 0.0 And MinYAxis > 0.0) Or (MaxYAxis < 0.0 And MinYAxis < 0.0)) Then
                                Plot(K).Y = (MaxYAxis + MinYAxis) / 2.0
                            End If
                        End If
                        ' These use Y after any move to the midpoint, so on an axis of 2 to 10
                        ' with Y at 6 the delta is about 2.67 and the bounds are about 3.33 and
                        ' 8.67.
                        If Plot(K).ErrY.UserDelta <> -1.7E+308 Then Plot(K).ErrY.UserDelta = (MaxYAxis - MinYAxis) / 3.0
                        If Plot(K).ErrY.UserLowerBound <> -1.7E+308 Then Plot(K).ErrY.UserLowerBound = Plot(K).Y - ((MaxYAxis - MinYAxis) / 3.0)
                        If Plot(K).ErrY.UserUpperBound <> -1.7E+308 Then Plot(K).ErrY.UserUpperBound = Plot(K).Y + ((MaxYAxis - MinYAxis) / 3.0)

                        YMax = Plot(K).ErrY.UserUpperBound
                        YMin = Plot(K).ErrY.UserLowerBound
                    ' Other input types get the linear scaling on their only pass; their error
                    ' bars are not changed, and YMin and YMax are not updated.
                    Case Else 'Patch for the single diffs plot.
                        If Plot(K).Y <> -1.7E+308 Then
                            Plot(K).Y = ((Plot(K).Y - MinYData) * Scale) + MinYAxis ' linearly scale the data to get user Y
                        End If
                        ' Setting O to 2 here makes Loop While O = 1 fail after this pass. For the
                        ' remaining K it changes nothing, because this branch never tests O.
                        O = 2 'Get out of loop.
                End Select
            Next 'Data values.
        Loop While O = 1
    End Sub
#End Region

End Module
End Namespace
