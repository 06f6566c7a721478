Namespace Reporting
Partial Module LegendStructures
	''' <summary>
	'''   The structure designed to store information defining the appearance of a scatterplot.
	''' </summary>
	''' <version>  Version 3.0 </version>
	<Serializable()>
	Partial Public Structure ScatterPlotType
		Implements ICloneable

		''' <summary>
		'''   Returns the version number of this structure.
		''' </summary>
		''' <remarks>  This number must be maintained so that this structure can be written to
		'''            and read from binary files. </remarks>
		Dim Version As Integer

		''' <summary>
		'''   The values defining the appearance of each axis.
		''' </summary>
		Dim Axis() As AxisParmsType

		''' <summary>
		'''   The values defining the box plot attributes.
		''' </summary>
		Dim BorderBoxHort As BorderBoxPlotType

		''' <summary>
		'''   The values defining the box plot attributes.
		''' </summary>
		Dim BorderBoxVert As BorderBoxPlotType

		''' <summary>
		'''   The values defining the dot plot attributes.
		''' </summary>
		Dim BorderDotHort As BorderDotPlotType

		''' <summary>
		'''   The values defining the dot plot attributes.
		''' </summary>
		Dim BorderDotVert As BorderDotPlotType

		''' <summary>
		'''   The values defining the density trace plot attributes.
		''' </summary>
		Dim BorderDTraceHort As BorderDTraceType

		''' <summary>
		'''   The values defining the density trace plot attributes.
		''' </summary>
		Dim BorderDTraceVert As BorderDTraceType

		''' <summary>
		'''   The values defining the histogram attributes.
		''' </summary>
		Dim BorderHistoHort As BorderHistoType

		''' <summary>
		'''   The values defining the histogram attributes.
		''' </summary>
		Dim BorderHistoVert As BorderHistoType

		''' <summary>
		'''   The order that the borders should be plotted in:
		''' <para>  1 = box, 2 = histogram, 3 = density trace, 4 = dot plot </para> 
		''' </summary>
		Dim BorderOrderHort() As Integer

		''' <summary>
		'''   The order that the borders should be plotted in:
		''' <para>  1 = box, 2 = histogram, 3 = density trace, 4 = dot plot </para> 
		''' </summary>
		Dim BorderOrderVert() As Integer

		''' <summary>
		'''   The values defining the appearance of the control limit indicator.
		''' </summary>
		Dim CLInd As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim CLIndFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the control limit mean line.
		''' </summary>
		Dim CLMean As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim CLMeanFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the confidence band.
		''' </summary>
		Dim ConBand As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim ConBandFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the connection lines.
		''' </summary>
		Dim ConnLine As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim ConnFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the data bars.
		''' </summary>
		Dim DataBar() As BarType

		''' <summary>
		'''   The values defining the appearance of the data lines.
		''' </summary>
		Dim DataLine() As LineType

		''' <summary>
		'''   The values defining the appearance of data tickmarks.
		''' </summary>
		Dim DataTick() As TickmarkStructure

		''' <summary>
		'''   Range of data values.
		''' </summary>
		Dim Ex As DataLimitsType

		''' <summary>
		'''   The values defining the location of the extra symbols.
		''' </summary>
		Dim ExtraSymbols As SymbolGroupsStructure

		''' <summary>
		'''   The values defining the location of the extra lines.
		''' </summary>
		Dim ExtraLines() As ExtraLineStructure

		''' <summary>
		'''   The values defining the arrow heads of the extra lines.
		''' </summary>
		Dim ExtraLineAddEnds() As LineAddEndsType

		''' <summary>
		'''   The values defining the major grid lines.
		''' </summary>
		Dim GridLine1() As Line1Type

		''' <summary>
		'''   The values defining the minor grid lines.
		''' </summary>
		Dim GridLine2() As Line1Type

		''' <summary>
		'''   The values defining the appearance of the fitted curve.
		''' </summary>
		Dim Line() As ActiveLineStructure

		''' <summary>
		'''   The values defining the appearance of the 45 degree line.
		''' </summary>
		Dim Line45 As Line1Type

		''' <summary>
		'''   The values defining the appearance of the 45 degree line.
		''' </summary>
		Dim Line45Fill As FillStructure

		''' <summary>
		'''   Is the 45 degree line region active?
		''' </summary>
		Dim Line45FillActive As Integer

		''' <summary>
		'''   The transparency of the this fill (0% to 100%).
		''' </summary>
		Dim Line45FillTransparency As Integer

		''' <summary>
		'''   The direction from the 45 degree line that the region is filled (0, 1, 2, 3, 4).
		''' <para>  0 = none, 1 = up, 2 = zero, 3 = down, 4 = up/down </para> 
		''' </summary>
		Dim Line45FillDirection As Integer

		''' <summary>
		'''   The values defining the appearance of the linear regression line.
		''' </summary>
		Dim LinRegXY As LineType

		''' <summary>
		'''   The values defining the plot, X and Y axis titles.
		''' </summary>
		Dim Labs As TitlesStructure

		''' <summary>
		'''   The values defining the legend appearance.
		''' </summary>
		Dim Legend As LegendType

		''' <summary>
		'''   The values defining the appearance of the Loess line.
		''' </summary>
		Dim Loess As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim LoessFill As FillGroupsStructure

		''' <summary>
		'''   The values defining a line segment that extends horizontally from each end of the
		'''   vertical error bar and passes through the vertical mean.
		''' </summary>
		Dim MeanLineHort As LineType

		''' <summary>
		'''   The values defining a line segment that extends vertically from each end of the
		'''   horizontal error bar and passes through the horizontal mean.
		''' </summary>
		Dim MeanLineVert As LineType

		''' <summary>
		'''   The values defining the appearance of the median smooth line.
		''' </summary>
		Dim MedSmooth As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim MedSmoothFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the size and aspect ratio of the metafile.
		''' </summary>
		Dim Meta As MetaType

		''' <summary>
		'''   The metafile.
		''' </summary>
		Dim MF As System.Drawing.Imaging.Metafile

		''' <summary>
		'''   The name of the metafile.  It varies from run to run.
		''' </summary>
		Dim MFName As String

		''' <summary>
		'''   The total number of extra lines.
		''' </summary>
		Dim NumExtraLines As Integer

		''' <summary>
		'''   The number of iterations used when robustly fitted.
		''' </summary>
		Dim NoInt As Integer

		''' <summary>
		'''   The number of different items that are plot on this scatterplot.
		''' </summary>
		Dim NumItems As Integer

		''' <summary>
		'''   The number of different lines that are plot on this scatterplot.
		''' </summary>
		Dim NumLines As Integer

		''' <summary>
		'''   The number of symbol types (one is the circle).
		''' </summary>
		Dim NumPaintListBoxOrder As Integer

		''' <summary>
		'''   The number of symbols defined in the program (not counting the circle).
		''' </summary>
		Dim NumSyms As Integer

		''' <summary>
		'''   The number of symbol refs actually to be printed.
		''' </summary>
		Dim NumSymRefs As Integer

		''' <summary>
		'''   The values defining the appearance of the orthogonal regression line.
		''' </summary>
		Dim OrthReg As LineType

		''' <summary>
		'''   The order that the subroutines are to be executed.
		''' </summary>
		Dim PaintListBoxOrder() As Integer

		''' <summary>
		'''   The values defining the appearance of the plotted data area (X,Y locations).
		''' </summary>
		Dim PD As PlotDataType

		''' <summary>
		'''   The values defining the appearance of the connecting-points, spline-smoothed line.
		''' </summary>
		Dim Poly As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim PolyFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the probability ellipse.
		''' </summary>
		Dim ProbEllipse As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim ProbEllipseFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the regression lines.
		''' </summary>
		Dim RegLine As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim RegFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the residual lines.
		''' </summary>
		Dim ResidLine As LineType

		''' <summary>
		'''   The values defining the appearance of the robust regression line.
		''' </summary>
		Dim RobRegM As LineType

		''' <summary>
		'''   The values defining the appearance of the robust regression line.
		''' </summary>
		Dim RobRegQ As LineType

		''' <summary>
		'''   The values defining the appearance of the cubic spline smooth line.
		''' </summary>
		Dim Spline As LineType

		''' <summary>
		'''   The values defining the appearance of this region.
		''' </summary>
		Dim SplineFill As FillGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the sunflower plot.
		''' </summary>
		Dim Sun As SunFlowerStructure

		''' <summary>
		'''   The values defining the location and size of the symbols.
		''' </summary>
		Dim Symbols As SymbolGroupsStructure

		''' <summary>
		'''   The values defining the appearance of the data labels.
		''' </summary>
		Dim DataLabel As TextLineStructure

		''' <summary>
		'''   The position of the datalabels.
		''' </summary>
		Dim DataLabelPosition As Integer

		''' <summary>
		'''   When ordering the data labels, this flag determines if the labels should be arranged in such
		'''   a way that the color will be constant for all labels at a group.
		''' </summary>
		Dim DataLabelOverrideColor As Integer

		''' <summary>
		'''   When ordering data labels by size, this flag determines if the size of the labels should be
		'''   all the same based on the average size of all entries in the group.
		''' </summary>
		Dim DataLabelOverrideSize As Integer

		''' <summary>
		'''   The values defining the appearance of the y error bar.
		''' </summary>
		Dim YErrBar As ScatErrorBarStructure

		''' <summary>
		'''   The values defining the appearance of the x error bar.
		''' </summary>
		Dim XErrBar As ScatErrorBarStructure

		''' <summary>
		'''   The values defining the location of the raw data symbols.
		''' </summary>
		Dim RawDataSymbols As SymbolGroupsStructure

		''' <summary>
		'''   Should symbols from different categories be combined into one category?
		''' </summary>
		Dim CombineGroups As Integer

		''' <summary>
		'''   Should a best fit curve be plotted or not?
		''' </summary>
		Dim CurveFitFlag As Integer

		''' <summary>
		'''   The X dimension of the plot.
		''' </summary>
		Dim Xfactor As Double

		''' <summary>
		'''   The Y dimension of the plot.
		''' </summary>
		Dim Yfactor As Double

		''' <summary>
		'''   The alpha level.
		''' </summary>
		Dim Alpha_In As Double

		''' <summary>
		'''   Should the alpha level be plotted on the graph?
		''' </summary>
		''' <remarks>
		'''   This option has values  ExcludeAlphaValues,  IncludeAlphaValues.
		''' </remarks>
		Dim AlphaFlag As Integer

		''' <summary>
		'''   The number of iterations.
		''' </summary>
		Dim NoInt_In As Integer

		''' <summary>
		'''   Should the number of iterations be plotted on the graph?
		''' </summary>
		''' <remarks>
		'''   This option has values  ExcludeNoIntValues,  IncludeNoIntValues.
		''' </remarks>
		Dim NoIntFlag As Integer

		''' <summary>
		'''   The type of scatterplot report being run (imitates a menu value).
		''' </summary>
		Dim PlotSubType As ZENDEZO.Enums._PlotSubType

		''' <summary>
		'''   An array saying how many categories are in each group.
		''' </summary>
		Dim GroupCount() As Integer
	End Structure
End Module
End Namespace
