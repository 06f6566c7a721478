' Works out the vertical data range that each part of a composite statistical plot needs, so the
' axis can be scaled to fit them all. The parts are the box, error bar, density, histogram,
' percentile and dot components, and the file also defines the structure that carries the plot's
' settings and per-group statistics. Each Update…Range routine reads one component's values from a
' ViolinPlotStructure and only widens the caller's running DataMaximum and DataMinimum, so the
' caller seeds those values and may call the routines in any order. PlotType decides which
' routines act: under Third each routine checks its own component's show flag, while the other
' kinds each switch on one component outright. The routines that use raw data depend on
' OrderedData being ascending when walked through iOrderedRecord. Helper routines resolve
' error-bar direction and fill groups, set density defaults and rescale plot values onto a nice
' axis.
Imports ZENDEZO

Namespace Reporting
Partial Friend Module LegendRenderer

	<Serializable>
	Partial Public Structure ViolinPlotStructure
		Implements ICloneable

		Public Version As Integer
		Public Axis() As LegendStructures.AxisParmsType
		''' <summary>
		''' BD maps each cell of the NumGrp1s by NumGrp2s group grid to a single group index through
		''' iGroup, and that index selects entries in BoxStats and in the ErrBar arrays.
		''' </summary>
		Public BD As LegendStructures.BoxDataType
		''' <summary>
		''' Box supplies the box and dot show flags, the per-side outlier switches in Side(), the
		''' point count N walked by the outlier scans, and NumSections, which decides which side
		''' governs the lower end.
		''' </summary>
		Public Box As LegendDrawing.BoxPlotParmsStructure
		Public Density As LegendDrawing.DensityParmsStructure
		Public DotPlot As LegendStructures.SymbolGroupsStructure
		''' <summary>
		''' ErrBar holds per-group Mean, ErrHigh and ErrLow values, plus the symbol, fill and
		''' raw-symbol flags read by the error-bar routines.
		''' </summary>
		Public ErrBar As LegendDrawing.ErrorBarStructure
		Public Ex As LegendStructures.DataLimitsType
		Public ExtraLines() As LegendStructures.ExtraLineStructure
		Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
		Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
		Public Formtype As Enums._FormType
		Public GapGroup As Integer
		Public GapSubgroup As Integer
		Public GapAddedPlots As Integer
		Public GridLine1() As LegendStructures.Line1Type
        Public GridLine2() As LegendStructures.Line1Type
        Public Grid75 As LegendStructures.GridParmsType
        Public Grid50 As LegendStructures.GridParmsType
        Public Grid25 As LegendStructures.GridParmsType
		Public HP As HistogramAxis.HistoParmsType 'Defines histogram
		Public Line() As LegendStructures.ActiveLineStructure
        Public Labs As LegendStructures.TitlesStructure
		Public Legend As LegendStructures.LegendType
        Public LegendBP As LegendStructures.LegendBPType
        Public MedianLine As LegendStructures.LineType
        Public MedianSymbols As LegendStructures.SymbolGroupsStructure
        Public Meta As LegendStructures.MetaType
		Public MF As System.Drawing.Imaging.Metafile
		Public MFName As String
		Public NumExtraLines As Integer
		Public NumFactors As Integer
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
		Public Order() As Integer 'List of variable order
		''' <summary>
		''' PD.PointCount is the number of sorted points, so iOrderedRecord(PointCount) locates the
		''' largest value.
		''' </summary>
		Public PD As LegendStructures.PlotDataType
		Public PTile As LegendDrawing.PTileStructure
		Public DataLabel As LegendStructures.TextLineStructure
        Public DataLabelPosition As Integer

        Public SubOrder() As Integer 'Order of arrangement of subplots
        Public SubOrderIndexes() As Integer
        Public NumObjects As Integer 'How many data objects are there.
        Public ObjOrder() As Integer

        Public Xfactor As Double 'Scale value for data sets
        Public Yfactor As Double 'Scale value for data sets
        ''' <summary>
        ''' PlotType decides which range routines contribute; Third is the combined kind, in which
        ''' each component's own show flag is checked.
        ''' </summary>
        Public PlotType As Enums.PlotKind
        Public PlotTitle As String
        ''' <summary>
        ''' Summary, MeansPlot and both Diffs kinds carry no raw points, so raw-symbol ranges and
        ''' fills are ignored for them, and ScalePlotArray sizes their error bars itself.
        ''' </summary>
        Public ProcDataInputType As Enums._ProcDataInputType

	End Structure

	''' <summary>
	''' Widens DataMaximum and DataMinimum to cover every group's whiskers (the adjacent values)
	''' and, when switched on, its outliers. BoxStats is indexed by group, iOrderedGroup(k) gives
	''' the group of the k-th sorted point, and iOrderedRecord(k) gives that point's position in
	''' OrderedData, which must ascend in k so that each scan can stop at its first non-outlier.
	''' </summary>
	Private Sub UpdateBoxPlotRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef BoxStats() As LegendStructures.FiveNumberSummaryType, ByRef iOrderedGroup() As Integer, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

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
		Case Enums.PlotKind.First2, Enums.PlotKind.Third

			' In the combined kind a hidden box plot adds nothing to the range.
			If PlotData.PlotType = Enums.PlotKind.Third AndAlso PlotData.Box.ShowBoxPlot = 0 Then Exit Sub 'No graph

			' Any real value beats these sentinels, and if no group exists they never pass the
			' final comparisons, so the caller's range is left as it was.
			Min = 1.7E+308
			Max = -1.7E+308


			For Group1 = 1 To PlotData.BD.NumGrp1s

				For Group2 = 1 To PlotData.BD.NumGrp2s

					iUsing = PlotData.BD.iGroup(Group1, Group2)

					If BoxStats(iUsing).UpperAdjacent > Max Then Max = BoxStats(iUsing).UpperAdjacent

					If BoxStats(iUsing).LowerAdjacent < Min Then Min = BoxStats(iUsing).LowerAdjacent
					MoreOutliers = False
					If PlotData.Box.Side(0).ShowSevereOutliers = 1 Then

						' Scans the group's points from the largest down. Each value above
						' UpperSevere widens Max, and the first value at or below it ends the
						' scan, because all later values are smaller. Example: UpperSevere 20 and
						' group values 25, 15, 8 give Max 25 and stop at 15.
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

					' Mild outliers matter only when no severe one was found, since a severe one
					' is already larger. Values above UpperSevere are skipped here, so with severe
					' outliers hidden the same 25, 15, 8 with UpperAdjacent 10 give Max 15 and
					' stop at 8.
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

					'Make sure we have correct plot, depending on # of sides.
					If PlotData.Box.NumSections = 1 Then

						' With a single section the lower end follows Side(1)'s outlier switches;
						' otherwise Side(0) governs both ends.
						iPlot = 1

					Else

						iPlot = 0

					End If


					' Reset so that the lower-end mild scan depends only on lower severe outliers.
					MoreOutliers = False
					If PlotData.Box.Side(iPlot).ShowSevereOutliers = 1 Then

						' Mirrors the upper scan: points ascend from the smallest, values below
						' LowerSevere widen Min, and the first in-group value not below it stops
						' the scan.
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

					' Values below LowerSevere are skipped; values between LowerSevere and
					' LowerAdjacent widen Min, and the first value at or above LowerAdjacent ends
					' the scan.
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

			' The result is merged only when it is wider, so the caller's running range never
			' shrinks.
			If Max > DataMaximum Then DataMaximum = Max

			If Min < DataMinimum Then DataMinimum = Min

		End Select

	End Sub

    ''' <summary>
    ''' Resets a density component to its starting settings: inactive, 100 calculation points, a 30
    ''' percent interval range, 100 percent width, and both fill and border shown. The border gets a
    ''' black vertical line style, and the fill is yellow with a group object type and a multiple
    ''' format source.
    ''' </summary>
    Friend Sub SetDefaultDensityParms(ByVal Group As Integer, ByRef Density As LegendDrawing.DensityParmsStructure)

        Density.Version = 0
        Density.Active = 0
        Density.NumCalcPoints = 100
        Density.IntWidthMethod = 0
        Density.IntWidthPctRange = 30
        Density.SmoothMethod = 0
        Density.Shape = 2
        Density.PercentWidth = 100
        Density.ShowFill = 1
        Density.ShowBorder = 1

        AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, Color.Black, Density.Border)

        Density.Fill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.Yellow, 0)

    End Sub

	Private Sub UpdateErrorBarRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

		'------------------------------------------------------------------------
		'This routine calculates the maximum and minimum values of the error bars. 
		'------------------------------------------------------------------------
		'DataMaximum......'Returned with the maximum value for use in scaling plot
		'DataMinimum......'Returned with the minimum value for use in scaling plot
		'PlotData.........'Holds the entire set of plot data parameters, flags, etc
		'OrderedData()....'Holds the sorted data values
		'iOrderedRecord().'Remembers the record of each sorted value

		Dim Group As Integer
		Dim Group1 As Integer
		Dim Group2 As Integer
		Dim Max As Double
		Dim Min As Double

		Select Case PlotData.PlotType

		Case Enums.PlotKind.Second, Enums.PlotKind.Third

			' In the combined kind a hidden error bar contributes nothing; Second always
			' contributes.
			If PlotData.PlotType = Enums.PlotKind.Third AndAlso PlotData.ErrBar.ShowErrorBar = 0 Then Exit Sub 'No need to find max/min of error bar.

			Min = 1.7E+308
			Max = -1.7E+308

			'Raw data symbols extend the range to the data
			Select Case PlotData.ProcDataInputType

				' These input kinds hold no raw points, so the range starts from the sentinels and
				' comes from the error bounds alone.
				Case Enums._ProcDataInputType.Summary,
					Enums._ProcDataInputType.MeansPlot,
					Enums._ProcDataInputType.DiffsPlot,
					Enums._ProcDataInputType.DiffsPlot1

				Case Else

					' When raw points are drawn beside the bars, the range starts at the smallest
					' and largest sorted values, which needs PointCount to be at least 1.
					If PlotData.ErrBar.ShowRawSymbol <> 0 Then
						Min = OrderedData(iOrderedRecord(1))
						Max = OrderedData(iOrderedRecord(PlotData.PD.PointCount))
					End If

			End Select

			'Determine maximum and minimum of error bars 
			For Group1 = 1 To PlotData.BD.NumGrp1s

				For Group2 = 1 To PlotData.BD.NumGrp2s

					' The group index comes from the grid, and ErrHigh and ErrLow are read per
					' group, not per point.
					Group = PlotData.BD.iGroup(Group1, Group2)

					'Find greatest upper error bound
					If PlotData.ErrBar.ErrHigh(Group) > Max Then Max = PlotData.ErrBar.ErrHigh(Group)

					'Find lowest lower error bound
					If PlotData.ErrBar.ErrLow(Group) < Min Then Min = PlotData.ErrBar.ErrLow(Group)

				Next Group2

			Next Group1

			'Return values if they extend the current maximum and minimum.
			If Max > DataMaximum Then DataMaximum = Max

			If Min < DataMinimum Then DataMinimum = Min

		End Select

	End Sub

    ''' <summary>
    ''' Acts only for Second and reads means and bounds from PlotData.ErrBar. The range covers each
    ''' group's mean as well as its bounds, so a mean lying outside its error bar still fits.
    ''' Example: mean 12 with ErrHigh 10 and ErrLow 4 gives Max 12 and Min 4.
    ''' </summary>
    Private Sub UpdateMeanErrorRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef Mean() As Double, ByRef ErrorsHigh() As Double, ByRef ErrorsLow() As Double, ByRef iOrderedGroup() As Integer)

        Dim Group As Integer
        Dim Max As Double
        Dim Min As Double
        Dim Group1 As Integer
        Dim Group2 As Integer

        Select Case PlotData.PlotType
            Case Enums.PlotKind.Second

                'Determine maximum and minimum of error bars and means
                Min = 1.7E+308
                Max = -1.7E+308
                For Group1 = 1 To PlotData.BD.NumGrp1s
                    For Group2 = 1 To PlotData.BD.NumGrp2s
                        Group = PlotData.BD.iGroup(Group1, Group2)

                        If PlotData.ErrBar.Mean(Group) > Max Then Max = PlotData.ErrBar.Mean(Group)
                        If PlotData.ErrBar.Mean(Group) < Min Then Min = PlotData.ErrBar.Mean(Group)

                        If PlotData.ErrBar.ErrHigh(Group) > Max Then Max = PlotData.ErrBar.ErrHigh(Group)
                        If PlotData.ErrBar.ErrLow(Group) < Min Then Min = PlotData.ErrBar.ErrLow(Group)

                    Next Group2
                Next Group1

                If Max > DataMaximum Then DataMaximum = Max

                If Min < DataMinimum Then DataMinimum = Min


        End Select
    End Sub

    ''' <summary>
    ''' Only the combined kind has a density component; when it is shown, the whole sorted data
    ''' span, from the first to the last sorted value, is merged in.
    ''' </summary>
    Private Sub UpdateDensityRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

        '----------------------------------------------------------------------------
        'This routine calculates the minimum and maximum data values.  Since the numbers
        'are sorted from lowest to highest, these minimum and maximum are easily found.
        '----------------------------------------------------------------------------

        Dim Min As Double
        Dim Max As Double

        Select Case PlotData.PlotType
            Case Enums.PlotKind.Third
                'Return if we are not displaying the density plot
                If PlotData.Density.ShowDensity = 0 Then Exit Sub

                Min = OrderedData(iOrderedRecord(1))
                Max = OrderedData(iOrderedRecord(PlotData.PD.PointCount))

                If Max > DataMaximum Then DataMaximum = Max

                If Min < DataMinimum Then DataMinimum = Min

        End Select

    End Sub

	''' <summary>
	''' The histogram kind (Fourth) always spans all the data; the combined kind does so only when
	''' HP.Active is nonzero.
	''' </summary>
	Private Sub UpdateHistogramRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

        '----------------------------------------------------------------------------
        'This routine calculates the minimum and maximum data values.  Since the numbers
        'are sorted from lowest to highest, these minimum and maximum are easily found.
        '----------------------------------------------------------------------------

        Dim Min As Double
        Dim Max As Double

        Select Case PlotData.PlotType

            Case Enums.PlotKind.Third, Enums.PlotKind.Fourth

                If PlotData.PlotType = Enums.PlotKind.Third AndAlso PlotData.HP.Active = 0 Then Exit Sub

                Min = OrderedData(iOrderedRecord(1))
                Max = OrderedData(iOrderedRecord(PlotData.PD.PointCount))

                If Max > DataMaximum Then DataMaximum = Max

                If Min < DataMinimum Then DataMinimum = Min

        End Select

    End Sub

    ''' <summary>
    ''' The percentile kind (Sixth) always contributes, and the combined kind only when
    ''' ShowPercentilePlot is nonzero; the span is again the first and last sorted values.
    ''' </summary>
    Private Sub UpdatePercentileRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

		'----------------------------------------------------------------------------
		'This routine calculates the minimum and maximum data values.  
		'Since the numbers are sorted from lowest to highest, these minimum 
		'and maximum are easily found.
		'----------------------------------------------------------------------------

        Dim Min As Double
        Dim Max As Double

        Select Case PlotData.PlotType

            Case Enums.PlotKind.Third, Enums.PlotKind.Sixth

                If PlotData.PlotType = Enums.PlotKind.Third AndAlso PlotData.PTile.ShowPercentilePlot = 0 Then Exit Sub

                Min = OrderedData(iOrderedRecord(1))
                Max = OrderedData(iOrderedRecord(PlotData.PD.PointCount))

                If Max > DataMaximum Then DataMaximum = Max

                If Min < DataMinimum Then DataMinimum = Min

        End Select
    End Sub

	''' <summary>
	''' The dot-plot kind (Fifth) always contributes, and the combined kind only when
	''' Box.ShowDotPlot is nonzero, since the dot flag is kept with the box settings.
	''' </summary>
	Private Sub UpdateDotPlotRange(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As LegendRenderer.ViolinPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)

        '----------------------------------------------------------------------------
        'This routine calculates the minimum and maximum data values.  
        'Since the numbers are sorted from lowest to highest, these minimum 
        'and maximum are easily found.
        '----------------------------------------------------------------------------

        Dim Min As Double
        Dim Max As Double

        Select Case PlotData.PlotType

            Case Enums.PlotKind.Third, Enums.PlotKind.Fifth

                If PlotData.PlotType = Enums.PlotKind.Third AndAlso PlotData.Box.ShowDotPlot = 0 Then Exit Sub

                Min = OrderedData(iOrderedRecord(1))
                Max = OrderedData(iOrderedRecord(PlotData.PD.PointCount))

                If Max > DataMaximum Then DataMaximum = Max

                If Min < DataMinimum Then DataMinimum = Min

        End Select

    End Sub

	''' <summary>
	''' LineDirection values other than 3 map straight onto the enum. A value of 3 is resolved from
	''' what is drawn: a symbol gives Both, otherwise a shown fill or border gives Up, and a bar
	''' with none of these gives Both.
	''' </summary>
	Private Function GetErrorBarDirection(ByVal VBoxPlot As LegendDrawing.ErrorBarStructure) As Enums._EBarDirection

		If VBoxPlot.LineDirection = 3 Then

            Dim EBarDirection As Enums._EBarDirection

			'Check for open error bar
            If VBoxPlot.ShowSymbol <> 0 Then
                EBarDirection = Enums._EBarDirection.Both
            Else
                ' The Or of the two flags is nonzero when either flag is nonzero.
                If (VBoxPlot.ShowFill Or VBoxPlot.ShowBorder) <> 0 Then
                    EBarDirection = Enums._EBarDirection.Up
                Else
                    EBarDirection = Enums._EBarDirection.Both
                End If
            End If

			Return EBarDirection

		Else

			Return CType(VBoxPlot.LineDirection, Enums._EBarDirection)

		End If

	End Function

    ''' <summary>
    ''' Returns FillGroups unchanged unless the error bar has no fill of its own; in that case a
    ''' symbol whose format does not come from the group supplies the groups instead. The error-bar
    ''' symbol takes precedence: when ShowSymbol is 1 the raw symbol is never consulted, even if the
    ''' error-bar symbol's format comes from the group.
    ''' </summary>
    Private Function ResolveErrorBarFillGroups(ByRef Plot As LegendRenderer.ViolinPlotStructure, ByVal FillGroups As LegendStructures.FillGroupsStructure) As LegendStructures.FillGroupsStructure

        Dim iReturnedGroups As LegendStructures.FillGroupsStructure = FillGroups

        If Plot.ErrBar.ShowFill = 0 Then

            'Does this plot have an error-bar symbol ?
            If Plot.ErrBar.ShowSymbol = 1 Then

                If Plot.ErrBar.Sym.FormatSource <> Enums._ObjectFormatSource.Group Then

                    iReturnedGroups = AxisHelper.ToFillGroups(Plot.ErrBar.Sym)

                End If

                'Does this plot have a raw data symbol ?
            ElseIf Plot.ErrBar.ShowRawSymbol = 1 Then

                Select Case Plot.ProcDataInputType

                    ' No raw points exist for these kinds, so a raw symbol cannot supply the fill.
                    Case Enums._ProcDataInputType.DiffsPlot,
                        Enums._ProcDataInputType.DiffsPlot1,
                        Enums._ProcDataInputType.MeansPlot,
                        Enums._ProcDataInputType.Summary

                    Case Else

                        If Plot.ErrBar.RawSym.FormatSource <> Enums._ObjectFormatSource.Group Then

                            iReturnedGroups = AxisHelper.ToFillGroups(Plot.ErrBar.RawSym)

                        End If

                End Select

            End If

        End If

        Return iReturnedGroups

    End Function


    ''' <summary>
    ''' Maps the first lUnusedPlots entries of PlotStat from a nice axis range onto the real axis
    ''' range, and for summary-type inputs gives each entry an error bar sized from that range. It
    ''' works on a clone of AccessAxis and never writes AccessAxis back. Summary, MeansPlot and
    ''' Diffs kinds take two passes: the first rescales Y and sets the bounds, then the axis is
    ''' rebuilt from the last entry's bounds and the second pass only resizes the bounds.
    ''' </summary>
    Private Sub ScalePlotArray(ByVal lUnusedPlots As Integer, ByVal Minimum As Double, ByVal Maximum As Double, ByRef AccessAxis As LegendStructures.AxisParmsType, ByRef PlotStat() As LegendStructures.PlotArrayType, ByVal ProcDataInputType As Enums._ProcDataInputType)

		Dim iPass As Integer
		Dim lPlot As Integer
		Dim TempAxis As LegendStructures.AxisParmsType
		Dim MinimumNice As Double
		Dim iRatio As Double
		Dim MaximumNice As Double
		Dim MinimumReal As Double
		Dim MaximumReal As Double

		iPass = 0
		TempAxis = CType(AccessAxis.Clone, LegendStructures.AxisParmsType)

		'The first pass through will extend the range to the upper or lower bound as 
		'needed. On the second pass, no extension will be necessary, and values will 
		'be adjusted to match the new axis.
L_100:

		iPass = iPass + 1
		TempAxis.Ref.DataMax = Maximum
		TempAxis.Ref.DataMin = Minimum
		' On each pass the axis is rebuilt from the current Minimum and Maximum, and its real
		' limits and nice data limits are then read back for the mapping.
		PlotFormFactory.ApplyAxisScale(TempAxis, TempAxis, Minimum, Maximum, False)

		PlotRenderer3.ComputeAxisRange(TempAxis) 'Adjust nice axis.

		MinimumReal = TempAxis.Ref.Minimum
		MinimumNice = TempAxis.Ref.DataMinNice
		MaximumReal = TempAxis.Ref.Maximum
		MaximumNice = TempAxis.Ref.DataMaxNice

		' Linear factor from the nice span to the real span. Example: nice 0 to 100 and real 0 to
		' 50 give 0.5, so Y 40 becomes (40 - 0) * 0.5 + 0 = 20.
		iRatio = (MaximumReal - MinimumReal) / (MaximumNice - MinimumNice)

		For lPlot = 1 To lUnusedPlots

			With PlotStat(lPlot)

				Select Case ProcDataInputType

                    Case Enums._ProcDataInputType.Summary

                        ' Y is rescaled only on the first pass; on the second pass it is already
                        ' in real units.
                        If iPass = 1 Then
                            If .Y <> -1.7E+308 Then
                                'Not a missing value
                                .Y = ((.Y - MinimumNice) * iRatio) + MinimumReal
                            End If
                        End If
                        'Adjust error limits
                        If .ErrY.UserDelta <> -1.7E+308 Then .ErrY.UserDelta = (MaximumReal - MinimumReal) / 3
                        ' Bounds sit a third of the real span on either side of Y, so real 0 to 50
                        ' with Y 20 gives about 3.33 and 36.67. A bound holding the -1.7E+308
                        ' sentinel is left as it is.
                        If .ErrY.UserLowerBound <> -1.7E+308 Then .ErrY.UserLowerBound = CType(.Y - ((MaximumReal - MinimumReal) / 3), Double)
                        If .ErrY.UserUpperBound <> -1.7E+308 Then .ErrY.UserUpperBound = CType(.Y + ((MaximumReal - MinimumReal) / 3), Double)
                        ' These are overwritten for each entry, so after the loop they hold the
                        ' last entry's bounds, which drive the axis on the second pass.
                        Maximum = .ErrY.UserUpperBound
                        Minimum = .ErrY.UserLowerBound

                    Case Enums._ProcDataInputType.MeansPlot

                        If iPass = 1 Then
                            If .Y <> -1.7E+308 Then
                                'Not a missing value
                                .Y = ((.Y - MinimumNice) * iRatio) + MinimumReal
                            End If
                        End If
                        'Adjust error limits
                        If .ErrY.UserDelta <> -1.7E+308 Then .ErrY.UserDelta = (MaximumReal - MinimumReal) / 5
                        ' Means get a narrower bar, a fifth of the real span on either side, so
                        ' real 0 to 50 gives Y plus or minus 10.
                        If .ErrY.UserLowerBound <> -1.7E+308 Then .ErrY.UserLowerBound = CType(.Y - ((MaximumReal - MinimumReal) / 5), Double)
                        If .ErrY.UserUpperBound <> -1.7E+308 Then .ErrY.UserUpperBound = CType(.Y + ((MaximumReal - MinimumReal) / 5), Double)
                        Maximum = .ErrY.UserUpperBound
                        Minimum = .ErrY.UserLowerBound

                    ' Differences are not rescaled. On pass 1, if the real axis lies wholly above
                    ' or wholly below zero, Y moves to the axis midpoint (real 10 to 30 gives 20),
                    ' while an axis that spans zero leaves Y as it is. The bounds then use a third
                    ' of the span, as for Summary.
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1

                        'Special code for differences plot
                        If iPass = 1 AndAlso .Y <> -1.7E+308 AndAlso ((MaximumReal > 0 And MinimumReal > 0) Or (MaximumReal < 0 And MinimumReal < 0)) Then .Y = (MaximumReal + MinimumReal) / 2
                        If .ErrY.UserDelta <> -1.7E+308 Then .ErrY.UserDelta = (MaximumReal - MinimumReal) / 3
                        If .ErrY.UserLowerBound <> -1.7E+308 Then .ErrY.UserLowerBound = CType(.Y - ((MaximumReal - MinimumReal) / 3), Double)
                        If .ErrY.UserUpperBound <> -1.7E+308 Then .ErrY.UserUpperBound = CType(.Y + ((MaximumReal - MinimumReal) / 3), Double)
                        Maximum = .ErrY.UserUpperBound
                        Minimum = .ErrY.UserLowerBound

                    Case Else

                        ' Other input kinds are rescaled on every visit, and setting iPass to 2
                        ' ends the loop after this pass.
                        If .Y <> -1.7E+308 Then
                            'Not a missing value
                            .Y = ((.Y - MinimumNice) * iRatio) + MinimumReal
                        End If

                        iPass = 2

                End Select

			End With

		Next lPlot

		' Runs the second pass for the summary-type kinds, with Maximum and Minimum now taken from
		' the adjusted bounds.
		If iPass = 1 Then GoTo L_100

	End Sub

End Module
End Namespace
