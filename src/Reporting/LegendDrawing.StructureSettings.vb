Namespace Reporting
Partial Friend Module LegendDrawing

    Partial Public Structure PTileStructure

        ''' <summary>
        ''' The outline is cloned and the segment array copied, so the copy's segments can be
        ''' replaced without touching this one.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As PTileStructure = Me
            copy.OutLine = CType(OutLine.Clone(), LegendStructures.LineType)
            If Seg IsNot Nothing Then copy.Seg = Seg.Clone()
            Return copy
        End Function

        ' The violin plot starts its percentile plot and colours its segments under these names.
        Friend Sub Initialize(ByVal DefDropOnCustom As ZENDEZO.Enums._ObjectFormatSource)
            ResetDefaults(DefDropOnCustom)
        End Sub
        Friend Sub Assign(ByVal ColorRandomize As Integer, ByVal Saturation As Integer)
            ApplyColorScheme(ColorRandomize, Saturation)
        End Sub

    End Structure

    ''' <summary>
    ''' The error bar defaults of the box and violin plots: a mean with one multiple of the
    ''' spread (or a 95 percent interval, or the 25th to 75th percentiles, when the user picks
    ''' them); fills, lines and symbols take their format from FormatSource.
    ''' </summary>
    Friend Sub SetErrorBarDefaults(ByVal FormatSource As Integer, ByRef ErrBar As ErrorBarStructure)
        ErrBar.CurrentVersion = 1
        ErrBar.Active = 1
        ErrBar.ShowErrorBar = 0
        ErrBar.CenterType = 0
        ErrBar.ErrorBarType = 1
        ErrBar.ErrorBarTypeMedian = 1
        ErrBar.Multiplier = 1.0#
        ErrBar.CILevel = 95
        ErrBar.PercentileLow = 25
        ErrBar.PercentileHigh = 75
        ErrBar.LineDirection = 2
        ErrBar.LineSource = 0
        ErrBar.PercentWidth = 20
        ErrBar.CrossbarPercentWidth = 100
        ErrBar.ShowBorder = 1
        ErrBar.ShowCrossBar = 1
        ErrBar.ShowFill = 1
        ErrBar.ShowSymbol = 0
        ErrBar.ShowRawSymbol = 0
        ErrBar.ShowLine = True
        ErrBar.JitterRawData = 0
        ErrBar.RawDataPercentJitter = 50
        ErrBar.Line.Line.ConfigureDetailed(ZENDEZO.Enums._ObjectNumType.Group, CType(FormatSource, ZENDEZO.Enums._ObjectFormatSource), 2, 0, 0, 1, 1, Color.Black)
        ErrBar.Line.LineAddEnds.Init(0)
        AxisHelper.InitLineStyle(ZENDEZO.Enums._LineDirection.Vertical, Color.Black, ErrBar.Border)
        ErrBar.Fill.Initialize(ZENDEZO.Enums._ObjectNumType.Group, CType(FormatSource, ZENDEZO.Enums._ObjectFormatSource), Color.Yellow, 0)
        ErrBar.Sym.Reset(0, ZENDEZO.Enums._ObjectNumType.Group, CType(FormatSource, ZENDEZO.Enums._ObjectFormatSource), 0, Color.Red, 100, 0, 140, 80)
        ErrBar.RawSym.Reset(0, ZENDEZO.Enums._ObjectNumType.Group, CType(FormatSource, ZENDEZO.Enums._ObjectFormatSource), 0, Color.White, 100, 0, 140, 80)
    End Sub

    ''' <summary>The box plot starts its error bars as the violin plot does (SetErrorBarDefaults).</summary>
    Friend Sub InitErrorBarStructure(ByVal FormatSource As Integer, ByRef ErrBar As ErrorBarStructure)
        SetErrorBarDefaults(FormatSource, ErrBar)
    End Sub

    ''' <summary>The box plot starts its density trace as the violin plot does.</summary>
    Friend Sub InitDensityStructure(ByVal Group As Integer, ByRef Density As DensityParmsStructure)
        LegendRenderer.SetDefaultDensityParms(Group, Density)
    End Sub

    ''' <summary>
    ''' The histogram drawn beside the boxes: the fills of every group from FormatSource, then
    ''' the bin and line defaults that an empty record gives (ParseHistoParms), half the group
    ''' width, switched off.
    ''' </summary>
    Friend Sub SetHistogramDefaults(ByVal FormatSource As Integer, ByRef HP As HistogramAxis.HistoParmsType)
        HP.Histo.FillG.Initialize(ZENDEZO.Enums._ObjectNumType.Group, CType(FormatSource, ZENDEZO.Enums._ObjectFormatSource), Color.Yellow, 0)
        HP.ParseHistoParms("")
        HP.Active = 0
        HP.CumulativeScale = 0
        HP.PercentWidth = 50
        HP.Shape = 2
        HP.Position = 0
        HP.LeftOrTop = 0
    End Sub

    Friend Sub InitHPStructure(ByVal FormatSource As Integer, ByRef HP As HistogramAxis.HistoParmsType)
        SetHistogramDefaults(FormatSource, HP)
    End Sub

    Partial Public Structure BoxPlotParmsStructure

        ''' <summary>
        ''' The box-wide settings and each half's show flags; the lines, fills and symbols are set
        ''' by the plot's own defaults. Fences at 1.5 and 3 interquartile ranges.
        ''' </summary>
        Friend Sub Initialize()
            Dim I As Integer
            Version = 0
            ShowBoxPlot = 1
            BoxWidth = 50
            FenceType = 0
            Jitter = 0
            PercentJitterWidth = 50
            PercentWidth = 50
            MultInnerFence = 1.5
            MultOuterFence = 3.0
            Notched = 0
            NumSections = 0
            PcntInnerFence = 0
            PcntOuterFence = 0
            ShowConnectBetween50 = 0
            ShowConnectWithin50 = 0
            ShowConnectBetweenMeans = 0
            ShowConnectWithinMeans = 0
            ShowDotPlot = 0
            ShowMedianExtension = 0
            ShowMedianLine = 1
            ShowMedianSymbol = 0
            SourceMedian = 0
            PercentileType = 0
            Space = 0
            If Side Is Nothing Then ReDim Side(1)
            For I = 0 To Side.GetUpperBound(0)
                Side(I).Version = 0
                Side(I).ShowBoxExtensions = 0
                Side(I).ShowBoxFill = 1
                Side(I).ShowBoxBorder = 1
                Side(I).ShowConnectWithin = 0
                Side(I).ShowConnectBetween = 0
                Side(I).ShowCrossbar = 1
                Side(I).ShowMildOutliers = 1
                Side(I).ShowSevereOutliers = 1
                Side(I).ShowWhisker = 1
                Side(I).SourceCrossbar = 0
                Side(I).SourceWhisker = 0
            Next I
        End Sub

        Friend Sub Init()
            Initialize()
        End Sub

        ''' <summary>
        ''' The box-wide numbers, then each half's show flags and sources (halves 0 and 1); Parse
        ''' reads them back in this order. The lines, fills and symbols are written by the plot.
        ''' </summary>
        Friend Function Serialize() As String
            Dim D As String = GlobalSettings.LocalizedTextTwentyFour
            Dim S As String = Version.ToString
            Dim I As Integer
            S = S & D & ShowBoxPlot.ToString
            S = S & D & BoxWidth.ToString
            S = S & D & FenceType.ToString
            S = S & D & Jitter.ToString
            S = S & D & PercentJitterWidth.ToString
            S = S & D & PercentWidth.ToString
            S = S & D & MultInnerFence.ToString
            S = S & D & MultOuterFence.ToString
            S = S & D & Notched.ToString
            S = S & D & NumSections.ToString
            S = S & D & PcntInnerFence.ToString
            S = S & D & PcntOuterFence.ToString
            S = S & D & ShowConnectBetween50.ToString
            S = S & D & ShowConnectWithin50.ToString
            S = S & D & ShowConnectBetweenMeans.ToString
            S = S & D & ShowConnectWithinMeans.ToString
            S = S & D & ShowDotPlot.ToString
            S = S & D & ShowMedianExtension.ToString
            S = S & D & ShowMedianLine.ToString
            S = S & D & ShowMedianSymbol.ToString
            S = S & D & SourceMedian.ToString
            S = S & D & PercentileType.ToString
            S = S & D & Space.ToString
            For I = 0 To 1
                S = S & D & Side(I).ShowBoxExtensions.ToString
                S = S & D & Side(I).ShowBoxFill.ToString
                S = S & D & Side(I).ShowBoxBorder.ToString
                S = S & D & Side(I).ShowConnectWithin.ToString
                S = S & D & Side(I).ShowConnectBetween.ToString
                S = S & D & Side(I).ShowCrossbar.ToString
                S = S & D & Side(I).ShowMildOutliers.ToString
                S = S & D & Side(I).ShowSevereOutliers.ToString
                S = S & D & Side(I).ShowWhisker.ToString
                S = S & D & Side(I).SourceCrossbar.ToString
                S = S & D & Side(I).SourceWhisker.ToString
            Next I
            Return S
        End Function

        ''' <summary>Reads what Serialize writes; a record too short for every field gives the defaults of Initialize.</summary>
        Friend Sub Parse(ByVal Text As String)
            Dim A() As String = {""}
            Dim K, I As Integer
            If SeriesModule.SplitByString(Text, GlobalSettings.LocalizedTextTwentyFour, A) < 46 Then
                Initialize()
                Exit Sub
            End If
            If Side Is Nothing Then ReDim Side(1)
            K = 0
            K += 1 : Version = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowBoxPlot = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : BoxWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : FenceType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Jitter = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : PercentJitterWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : PercentWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : MultInnerFence = NumberParser2.ParseNumericText(A(K))
            K += 1 : MultOuterFence = NumberParser2.ParseNumericText(A(K))
            K += 1 : Notched = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumSections = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : PcntInnerFence = NumberParser2.ParseNumericText(A(K))
            K += 1 : PcntOuterFence = NumberParser2.ParseNumericText(A(K))
            K += 1 : ShowConnectBetween50 = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowConnectWithin50 = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowConnectBetweenMeans = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowConnectWithinMeans = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowDotPlot = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowMedianExtension = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowMedianLine = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ShowMedianSymbol = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : SourceMedian = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : PercentileType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Space = CInt(NumberParser2.ParseNumericText(A(K)))
            For I = 0 To 1
                K += 1 : Side(I).ShowBoxExtensions = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowBoxFill = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowBoxBorder = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowConnectWithin = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowConnectBetween = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowCrossbar = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowMildOutliers = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowSevereOutliers = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).ShowWhisker = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).SourceCrossbar = CInt(NumberParser2.ParseNumericText(A(K)))
                K += 1 : Side(I).SourceWhisker = CInt(NumberParser2.ParseNumericText(A(K)))
            Next I
        End Sub

    End Structure

    Partial Public Structure BoxPlotStructure

        ''' <summary>
        ''' Reads a plot that Serialize wrote, field by field in the same order, over the defaults
        ''' that Configure gave. A record too short for the fixed fields leaves the defaults.
        ''' </summary>
        Friend Sub Parse(ByVal Text As String)
            Dim A() As String = {""}
            Dim Count, K, I As Integer

            Count = SeriesModule.SplitByString(Text, GlobalSettings.LocalizedTextTwentyThree, A)
            If Count < 8 Then Exit Sub

            K = 0
            K += 1 : Version = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumFactors = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Formtype = CType(CInt(NumberParser2.ParseNumericText(A(K))), ZENDEZO.Enums._FormType)
            K += 1 : NumItems = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumLines = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumOrder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(A(K)))

            If Axis Is Nothing OrElse Axis.GetUpperBound(0) < 3 Then ReDim Preserve Axis(3)
            If Box.Side Is Nothing Then ReDim Box.Side(1)
            If GridLine1 Is Nothing Then ReDim GridLine1(1)
            If GridLine2 Is Nothing Then ReDim GridLine2(1)

            K += 1 : Axis(2).LoadFromString(A(K))
            K += 1 : Axis(3).LoadFromString(A(K))
            K += 1 : Axis(0).LoadFromString(A(K))
            K += 1 : Axis(1).LoadFromString(A(K))
            K += 1 : Box.Side(0).BorderLine.Parse(A(K))
            K += 1 : Box.Side(1).BorderLine.Parse(A(K))
            K += 1 : Box.Parse(A(K))
            K += 1 : Box.Side(0).BoxFill.Parse(A(K))
            K += 1 : Box.Side(1).BoxFill.Parse(A(K))
            K += 1 : GapGroup = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : GapSubgroup = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : GapAddedPlots = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : OverlayAddedPlots = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : DataLabel.Parse(A(K))
            K += 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(0).Crossbar.Parse(A(K))
            K += 1 : Box.Side(1).Crossbar.Parse(A(K))
            K += 1 : Box.Side(0).CrossbarTick = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(1).CrossbarTick = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(0).CrossbarPct = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(1).CrossbarPct = CInt(NumberParser2.ParseNumericText(A(K)))
            ' Line(0) is never written; lines 1 to NumLines follow.
            ReDim Preserve Line(SpecialFunctions.Max(NumLines, 0))
            For I = 1 To NumLines
                K += 1 : Line(I).Load(A(K))
            Next I
            K += 1 : Box.Side(0).Whisker.Parse(A(K))
            K += 1 : Box.Side(1).Whisker.Parse(A(K))
            K += 1 : Box.Side(0).ConnectBetween.Parse(A(K))
            K += 1 : Box.Side(1).ConnectBetween.Parse(A(K))
            K += 1 : Box.Side(0).ConnectWithin.Parse(A(K))
            K += 1 : Box.Side(1).ConnectWithin.Parse(A(K))
            K += 1 : Box.ConnectBetween50.Parse(A(K))
            K += 1 : Box.ConnectWithin50.Parse(A(K))
            K += 1 : Box.ConnectBetweenMeans.Parse(A(K))
            K += 1 : Box.ConnectWithinMeans.Parse(A(K))
            K += 1 : GridLine1(0).Parse(A(K))
            K += 1 : GridLine1(1).Parse(A(K))
            K += 1 : GridLine2(0).Parse(A(K))
            K += 1 : GridLine2(1).Parse(A(K))
            K += 1 : Grid75.LoadFromString(A(K))
            K += 1 : Grid50.LoadFromString(A(K))
            K += 1 : Grid25.LoadFromString(A(K))
            K += 1 : Labs.ParseFourTitles(A(K))
            K += 1 : Legend.LoadLegend(CellClassifier.ChooseByFlag(NumFactors, 3, 2), A(K), 17)
            K += 1 : LegendBP.LoadFromString(A(K))
            K += 1 : MedianLine.Parse(A(K))
            K += 1 : MedianSymbols.Deserialize(A(K))
            K += 1 : Meta.Deserialize(A(K))
            ReDim Order(NumOrder)
            For I = 0 To NumOrder
                K += 1 : Order(I) = CInt(NumberParser2.ParseNumericText(A(K)))
            Next I
            K += 1 : PlotData.Parse(A(K))
            K += 1 : PTile.Parse(A(K))
            K += 1 : Box.Side(0).OutlierMildSymbols.Deserialize(A(K))
            K += 1 : Box.Side(1).OutlierMildSymbols.Deserialize(A(K))
            K += 1 : Box.Side(0).OutlierSevereSymbols.Deserialize(A(K))
            K += 1 : Box.Side(1).OutlierSevereSymbols.Deserialize(A(K))
            K += 1 : DotPlot.Deserialize(A(K))
            K += 1 : ExtraSymbols.Deserialize(A(K))
            K += 1 : Xfactor = NumberParser2.ParseNumericText(A(K))
            K += 1 : Yfactor = NumberParser2.ParseNumericText(A(K))
            K += 1 : Ex.ParseLimits(A(K))
            K += 1 : Density.Version = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Active = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.NumCalcPoints = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.IntWidthMethod = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.IntWidthPctRange = NumberParser2.ParseNumericText(A(K))
            K += 1 : Density.SmoothMethod = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Shape = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.PercentWidth = NumberParser2.ParseNumericText(A(K))
            K += 1 : Density.ShowDensity = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.ShowFill = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.ShowBorder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Border.Parse(A(K))
            K += 1 : Density.Fill.Parse(A(K))
            K += 1 : ErrBar.CurrentVersion = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Active = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.LineDirection = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Multiplier = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.ErrorBarType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.PercentWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.CrossbarPercentWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowBorder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowCrossBar = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowErrorBar = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowFill = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowLine = CBool(A(K))
            K += 1 : ErrBar.LineSource = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowSymbol = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Border.Parse(A(K))
            K += 1 : ErrBar.Fill.Parse(A(K))
            K += 1 : ErrBar.Line.Parse(A(K))
            K += 1 : ErrBar.Sym.Deserialize(A(K))
            K += 1 : HP.ParseHistoParms(A(K))
            K += 1 : ErrBar.CenterType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowRawSymbol = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.JitterRawData = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.RawDataPercentJitter = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.RawSym.Deserialize(A(K))
            K += 1 : ErrBar.ErrorBarTypeMedian = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.CILevel = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.PercentileLow = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.PercentileHigh = NumberParser2.ParseNumericText(A(K))
            K += 1 : OverlaySubgroups = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ReverseGroupAxisOrder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ReverseSubGroupOrder = CInt(NumberParser2.ParseNumericText(A(K)))

            ' The layers shown follow the order just read.
            ComputeSubOrder()
        End Sub

        ' The box plot dialog and builders write and read the plot under these names: the
        ' defaults of the form and input kind (Configure), then the stored plot over them.
        Friend Function ToPlotString() As String
            Return Serialize()
        End Function
        Friend Sub LoadPlotFromString(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Parse(Text)
        End Sub
        Friend Sub ChangeFromStructure(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Parse(Text)
        End Sub
        Friend Sub Initialize(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Configure(formTypeId, inputType)
            Parse(Text)
        End Sub
        Friend Sub PanelInit(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Configure(formTypeId, inputType)
            Parse(Text)
        End Sub
        ''' <summary>The axis labels' layout follows the plot's orientation (ApplyAxisLayout).</summary>
        Friend Sub SetLabelsOnScreen()
            ApplyAxisLayout()
        End Sub

    End Structure

	''' <summary>
	''' The box plot's range, as the violin plot's (UpdateBoxPlotRange): widens DataMaximum and
	''' DataMinimum to the whiskers and the outliers shown, for the box and combination plots.
	''' </summary>
	Friend Sub GetBoxPlotExtents(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef BoxStats() As LegendStructures.FiveNumberSummaryType, ByRef iOrderedGroup() As Integer, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

		Dim iPlot As Integer
		Dim MoreOutliers As Boolean
		Dim Plot As Integer
		Dim iUsing As Integer
		Dim Group1 As Integer
		Dim Group2 As Integer
		Dim Max As Double
		Dim Min As Double
		Dim SubGroup As Integer

		Select Case PlotData.PlotType
		Case PlotKind.Slot0, PlotKind.Slot6

			If PlotData.PlotType = PlotKind.Slot6 AndAlso PlotData.Box.ShowBoxPlot = 0 Then Exit Sub 'No graph

			Min = 1.7E+308
			Max = -1.7E+308


			For Group1 = 1 To PlotData.BD.NumGrp1s

				For Group2 = 1 To PlotData.BD.NumGrp2s

					iUsing = PlotData.BD.iGroup(Group1, Group2)

					If BoxStats(iUsing).UpperAdjacent > Max Then Max = BoxStats(iUsing).UpperAdjacent

					If BoxStats(iUsing).LowerAdjacent < Min Then Min = BoxStats(iUsing).LowerAdjacent
					MoreOutliers = False
					If PlotData.Box.Side(0).ShowSevereOutliers = 1 Then

						For Plot = PlotData.Box.N To 1 Step -1

							If iOrderedGroup(Plot) = iUsing Then

								If OrderedData(iOrderedRecord(Plot)) > BoxStats(iUsing).UpperSevere Then
									MoreOutliers = True
									If OrderedData(iOrderedRecord(Plot)) > Max Then Max = OrderedData(iOrderedRecord(Plot))
								Else
									Exit For
								End If

							End If

						Next Plot

					End If

					If MoreOutliers = False AndAlso PlotData.Box.Side(0).ShowMildOutliers = 1 Then

						For Plot = PlotData.Box.N To 1 Step -1

							If iOrderedGroup(Plot) = iUsing Then

								If OrderedData(iOrderedRecord(Plot)) <= BoxStats(iUsing).UpperSevere Then

									If OrderedData(iOrderedRecord(Plot)) > BoxStats(iUsing).UpperAdjacent Then
										If OrderedData(iOrderedRecord(Plot)) > Max Then Max = OrderedData(iOrderedRecord(Plot))
									Else
										Exit For
									End If

								End If

							End If

						Next Plot

					End If

					If PlotData.Box.NumSections = 1 Then

						iPlot = 1

					Else

						iPlot = 0

					End If


					MoreOutliers = False
					If PlotData.Box.Side(iPlot).ShowSevereOutliers = 1 Then

						For SubGroup = 1 To PlotData.Box.N

							If iOrderedGroup(SubGroup) = iUsing Then

								If OrderedData(iOrderedRecord(SubGroup)) < BoxStats(iUsing).LowerSevere Then
									MoreOutliers = True
									If OrderedData(iOrderedRecord(SubGroup)) < Min Then Min = OrderedData(iOrderedRecord(SubGroup))
								Else
									Exit For
								End If

							End If

						Next SubGroup

					End If

					If MoreOutliers = False AndAlso PlotData.Box.Side(iPlot).ShowMildOutliers = 1 Then

						For SubGroup = 1 To PlotData.Box.N

							If iOrderedGroup(SubGroup) = iUsing Then

								If OrderedData(iOrderedRecord(SubGroup)) >= BoxStats(iUsing).LowerSevere Then

									If OrderedData(iOrderedRecord(SubGroup)) < BoxStats(iUsing).LowerAdjacent Then
										If OrderedData(iOrderedRecord(SubGroup)) < Min Then Min = OrderedData(iOrderedRecord(SubGroup))
									Else
										Exit For
									End If

								End If

							End If

						Next SubGroup
					End If

				Next Group2

			Next Group1

			If Max > DataMaximum Then DataMaximum = Max

			If Min < DataMinimum Then DataMinimum = Min

		End Select

	End Sub

    ''' <summary>
    ''' The legend of a dot plot: each group's entry takes the colour of its symbols, laid out and
    ''' drawn as the fill entries are (DrawLegendEntries, pass Kind).
    ''' </summary>
    Public Sub LayoutLegendEntries(ByVal Kind As Integer, ByVal Groups As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal GroupLabel() As String, ByRef Legend As LegendStructures.LegendType, ByRef Graphic As Graphics)
        Dim Fills As LegendStructures.FillGroupsStructure = SymbolFills(Symbols)
        DrawLegendEntries(Kind, ZENDEZO.Enums._FormType.DotPlotFrm1, 0, Groups, Fills, Fills, GroupLabel, Legend, Graphic)
    End Sub

    ''' <summary>
    ''' The legend of an error bar plot: the entries take the colours of the symbols when the
    ''' means are shown as symbols, else those of the bars' fill.
    ''' </summary>
    Public Sub DrawLegendSymbols(ByVal Kind As Integer, ByVal FormType As ZENDEZO.Enums._FormType, ByVal Groups As Integer, ByVal ErrBar As ErrorBarStructure, ByVal GroupLabel() As String, ByRef Legend As LegendStructures.LegendType, ByRef Graphic As Graphics)
        Dim Fills As LegendStructures.FillGroupsStructure
        If ErrBar.ShowSymbol <> 0 Then
            Fills = SymbolFills(ErrBar.Sym)
        Else
            Fills = ErrBar.Fill
        End If
        DrawLegendEntries(Kind, FormType, 0, Groups, Fills, Fills, GroupLabel, Legend, Graphic)
    End Sub

    ''' <summary>The fills of a symbol set, group by group, with the same format source.</summary>
    Private Function SymbolFills(ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim Fills As LegendStructures.FillGroupsStructure
        Dim G As Integer
        Fills.FormatSource = Symbols.FormatSource
        If Symbols.Group Is Nothing Then
            ReDim Fills.Group(0)
            Return Fills
        End If
        Fills.NumGroups = Symbols.Group.GetUpperBound(0)
        ReDim Fills.Group(Fills.NumGroups)
        For G = 0 To Fills.NumGroups
            Fills.Group(G).Fill = CType(Symbols.Group(G).Fill.Clone(), LegendStructures.FillStructure)
            Fills.Group(G).Transparency = Symbols.Group(G).FillTransparency
        Next G
        Return Fills
    End Function

    ''' <summary>
    ''' Fills the first pointCount points as one polygon with fill at the given transparency
    ''' (percent); a gradient spans extent, the points' bounding box. style picks the gradient
    ''' form, as in CreateFillBrushWithOpacity.
    ''' </summary>
    Friend Sub DrawFilledPolygon(ByVal style As Integer, ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal pointCount As Integer, ByVal points() As Point, ByVal extent As LegendStructures.XYMinMaxType, ByRef canvas As Graphics)
        Dim shape() As Point
        Dim brush As Brush = Nothing
        If points Is Nothing OrElse pointCount < 3 Then Exit Sub
        ReDim shape(SpecialFunctions.Min(pointCount, points.Length) - 1)
        Array.Copy(points, shape, shape.Length)
        fill.Bounds = New RectangleF(extent.XMin, extent.YMin, extent.XMax - extent.XMin, extent.YMax - extent.YMin)
        PlotRenderer3.CreateFillBrushWithOpacity(style, fill, transparency, brush)
        If brush Is Nothing Then Exit Sub
        canvas.FillPolygon(brush, shape)
        brush.Dispose()
    End Sub

End Module
End Namespace
