' Turns a scatter plot's settings into one delimited text record, and makes independent copies of
' the plot's input, error bar, shape, parameter and sunflower structures. The two serializers on
' ScatterPlotType walk the same core fields in the same fixed order, each with its own globally
' set delimiter. The error bar variant inserts extra blocks, which shifts every later field
' position. Counts are written ahead of the variable-length runs they size, so a reader must take
' fields back in exactly this order. Each Clone fills a fresh structure field by field, passing
' nested structures and non-empty arrays through Clone so the copy gets its own arrays.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module LegendStructures
	
	Partial Public Structure ScatterPlotType
		
		''' <summary>
		''' Builds the basic record by appending each part behind the delimiter, so the result
		''' starts with the version and has no leading or trailing delimiter.
		''' </summary>
		Friend Function SerializeBasic() As String
			
			Dim Pos As Integer
			Dim FF As String
			Dim OutString As String
			Dim k As Integer
			
			Pos = 0
			
			' The delimiter is read from a global setting and differs from the one
			' SerializeWithErrorBars uses, so a reader must split on this same string and the two
			' records cannot be read with one routine.
			FF = GlobalSettings.LocalizedTextTwentyFive
			
			' This assignment changes the instance the method is called on, not only the output,
			' so afterward the caller's value carries Version 1.
			Version = 1
			OutString = Version.ToString
			' NumLines and NumPaintListBoxOrder are written here, ahead of the loops below that
			' emit Line and PaintListBoxOrder entries, so a reader learns how many of those fields
			' follow before it reaches them.
			OutString = OutString & FF & NumItems.ToString
			OutString = OutString & FF & NumLines.ToString
			OutString = OutString & FF & NumPaintListBoxOrder.ToString
			OutString = OutString & FF & NumSyms.ToString
			OutString = OutString & FF & NumSymRefs.ToString
			OutString = OutString & FF & NoInt.ToString
			
			' Axes go out in the order 2, 3, 0, 1 rather than index order; a reader has to assign
			' them back in this same sequence or the axes end up swapped.
			OutString = OutString & FF & Axis(2).Serialize
			OutString = OutString & FF & Axis(3).Serialize
			OutString = OutString & FF & Axis(0).Serialize
			OutString = OutString & FF & Axis(1).Serialize
			
			
			' Each border part goes through whichever method its type offers (Serialize,
			' ToSerializedString or ToDelimitedString), so the text of each field is defined by
			' that type.
			OutString = OutString & FF & BorderBoxHort.Serialize
			OutString = OutString & FF & BorderBoxVert.Serialize
			
			OutString = OutString & FF & BorderDotHort.ToSerializedString
			OutString = OutString & FF & BorderDotVert.ToSerializedString
			OutString = OutString & FF & BorderDTraceHort.ToDelimitedString
			OutString = OutString & FF & BorderDTraceVert.ToDelimitedString
			OutString = OutString & FF & BorderHistoHort.ToDelimitedString
			OutString = OutString & FF & BorderHistoVert.ToDelimitedString
			
			' Exactly four entries are written for each of BorderOrderHort and BorderOrderVert,
			' indices 0 to 3, whatever the arrays' actual sizes.
			For k = 0 To 4 - 1
				OutString = OutString & FF & BorderOrderHort(k).ToString
			Next k
			
			For k = 0 To 4 - 1
				OutString = OutString & FF & BorderOrderVert(k).ToString
			Next k
			
			
			OutString = OutString & FF & DataBar(0).Serialize
			OutString = OutString & FF & DataBar(1).Serialize
			OutString = OutString & FF & DataBar(2).Serialize
			OutString = OutString & FF & DataBar(3).Serialize
			
			OutString = OutString & FF & DataTick(0).Serialize
			OutString = OutString & FF & DataTick(1).Serialize
			OutString = OutString & FF & DataTick(2).Serialize
			OutString = OutString & FF & DataTick(3).Serialize
			
			' Starts at index 1, so Line(0) is never written; with NumLines = 3 this writes
			' Line(1), Line(2) and Line(3), and with NumLines of 0 or less the loop body never
			' runs.
			For k = 1 To NumLines
				OutString = OutString & FF & Line(k).Serialize
			Next k
			
			
			OutString = OutString & FF & GridLine1(0).Serialize
			OutString = OutString & FF & GridLine1(1).Serialize
			OutString = OutString & FF & GridLine2(0).Serialize
			OutString = OutString & FF & GridLine2(1).Serialize
			
			OutString = OutString & FF & Labs.SerializeFourTitles
			OutString = OutString & FF & Legend.ToFingerprint
			OutString = OutString & FF & Meta.Serialize
			
			
			' The upper bound is inclusive: NumPaintListBoxOrder = 3 writes four entries, indices
			' 0 to 3, one more than the count; a value of -1 writes none.
			For k = 0 To NumPaintListBoxOrder
				OutString = OutString & FF & PaintListBoxOrder(k).ToString
			Next k
			
			OutString = OutString & FF & PD.ToDelimitedString
			
			
			OutString = OutString & FF & CLInd.Serialize
			OutString = OutString & FF & CLMean.Serialize
			OutString = OutString & FF & ConBand.Serialize
			OutString = OutString & FF & ConnLine.ToSerializedString
			OutString = OutString & FF & DataLine(0).Serialize
			OutString = OutString & FF & DataLine(1).Serialize
			OutString = OutString & FF & DataLine(2).Serialize
			OutString = OutString & FF & DataLine(3).Serialize
			
			OutString = OutString & FF & RegLine.Serialize
			OutString = OutString & FF & LinRegXY.Serialize
			OutString = OutString & FF & Loess.Serialize
			OutString = OutString & FF & MeanLineHort.Serialize
			OutString = OutString & FF & MeanLineVert.Serialize
			OutString = OutString & FF & MedSmooth.Serialize
			OutString = OutString & FF & OrthReg.Serialize
			OutString = OutString & FF & Poly.Serialize
			OutString = OutString & FF & ProbEllipse.Serialize
			OutString = OutString & FF & ResidLine.Serialize
			OutString = OutString & FF & RobRegM.Serialize
			OutString = OutString & FF & RobRegQ.Serialize
			OutString = OutString & FF & Spline.Serialize
			
			OutString = OutString & FF & CLIndFill.Serialize
			OutString = OutString & FF & CLMeanFill.Serialize
			OutString = OutString & FF & ConBandFill.Serialize
			OutString = OutString & FF & ProbEllipseFill.Serialize
			OutString = OutString & FF & RegFill.Serialize
			OutString = OutString & FF & PolyFill.Serialize
			OutString = OutString & FF & LoessFill.Serialize
			OutString = OutString & FF & SplineFill.Serialize
			OutString = OutString & FF & MedSmoothFill.Serialize
			OutString = OutString & FF & ConnFill.Serialize
			OutString = OutString & FF & Sun.Serialize
			OutString = OutString & FF & Symbols.Serialize
			OutString = OutString & FF & ExtraSymbols.Serialize
			OutString = OutString & FF & Xfactor.ToString
			OutString = OutString & FF & Yfactor.ToString
			OutString = OutString & FF & Ex.Serialize
			' CombineGroups closes the record here and also in SerializeWithErrorBars.
			OutString = OutString & FF & CombineGroups.ToString
			
			Return OutString
		End Function
		
		''' <summary>
		''' Same layout as SerializeBasic, with extra blocks inserted: data label fields right after
		''' the axes, then after Ex the Line45 settings, the Y and X error bar fields and
		''' RawDataSymbols, before the closing CombineGroups. Because each insert moves every later
		''' position, neither record can be read with the other's layout.
		''' </summary>
		Friend Function SerializeWithErrorBars() As String
			
			Dim Pos As Integer
			Dim FF As String
			Dim OutString As String
			Dim k As Integer
			
			Pos = 0
			
			' Uses a different global delimiter from SerializeBasic, so a matching reader must
			' split on this one.
			FF = GlobalSettings.LocalizedTextThree
			
			Version = 1
			OutString = Version.ToString
			OutString = OutString & FF & NumItems.ToString
			OutString = OutString & FF & NumLines.ToString
			OutString = OutString & FF & NumPaintListBoxOrder.ToString
			OutString = OutString & FF & NumSyms.ToString
			OutString = OutString & FF & NumSymRefs.ToString
			OutString = OutString & FF & NoInt.ToString
			
			OutString = OutString & FF & Axis(2).Serialize
			OutString = OutString & FF & Axis(3).Serialize
			OutString = OutString & FF & Axis(0).Serialize
			OutString = OutString & FF & Axis(1).Serialize
			
			' The data label block appears only in this layout: the label itself, followed by its
			' position and the two override settings written as numbers.
			OutString = OutString & FF & DataLabel.Serialize
			OutString = OutString & FF & DataLabelPosition.ToString
			OutString = OutString & FF & DataLabelOverrideColor.ToString
			OutString = OutString & FF & DataLabelOverrideSize.ToString
			
			OutString = OutString & FF & BorderBoxHort.Serialize
			OutString = OutString & FF & BorderBoxVert.Serialize
			OutString = OutString & FF & BorderDotHort.ToSerializedString
			OutString = OutString & FF & BorderDotVert.ToSerializedString
			OutString = OutString & FF & BorderDTraceHort.ToDelimitedString
			OutString = OutString & FF & BorderDTraceVert.ToDelimitedString
			OutString = OutString & FF & BorderHistoHort.ToDelimitedString
			OutString = OutString & FF & BorderHistoVert.ToDelimitedString
			
			For k = 0 To 4 - 1
				OutString = OutString & FF & BorderOrderHort(k).ToString
			Next k
			
			For k = 0 To 4 - 1
				OutString = OutString & FF & BorderOrderVert(k).ToString
			Next k
			
			
			OutString = OutString & FF & DataBar(0).Serialize
			OutString = OutString & FF & DataBar(1).Serialize
			OutString = OutString & FF & DataBar(2).Serialize
			OutString = OutString & FF & DataBar(3).Serialize
			
			OutString = OutString & FF & DataTick(0).Serialize
			OutString = OutString & FF & DataTick(1).Serialize
			OutString = OutString & FF & DataTick(2).Serialize
			OutString = OutString & FF & DataTick(3).Serialize
			
			For k = 1 To NumLines
				OutString = OutString & FF & Line(k).Serialize
			Next k
			
			
			OutString = OutString & FF & GridLine1(0).Serialize
			OutString = OutString & FF & GridLine1(1).Serialize
			OutString = OutString & FF & GridLine2(0).Serialize
			OutString = OutString & FF & GridLine2(1).Serialize
			
			OutString = OutString & FF & Labs.SerializeFourTitles
			OutString = OutString & FF & Legend.ToFingerprint
			OutString = OutString & FF & Meta.Serialize
			
			
			For k = 0 To NumPaintListBoxOrder
				OutString = OutString & FF & PaintListBoxOrder(k).ToString
			Next k
			
			OutString = OutString & FF & PD.ToDelimitedString
			
			
			OutString = OutString & FF & CLInd.Serialize
			OutString = OutString & FF & CLMean.Serialize
			OutString = OutString & FF & ConBand.Serialize
			OutString = OutString & FF & ConnLine.ToSerializedString
			OutString = OutString & FF & DataLine(0).Serialize
			OutString = OutString & FF & DataLine(1).Serialize
			OutString = OutString & FF & DataLine(2).Serialize
			OutString = OutString & FF & DataLine(3).Serialize
			
			OutString = OutString & FF & RegLine.Serialize
			OutString = OutString & FF & LinRegXY.Serialize
			OutString = OutString & FF & Loess.Serialize
			OutString = OutString & FF & MeanLineHort.Serialize
			OutString = OutString & FF & MeanLineVert.Serialize
			OutString = OutString & FF & MedSmooth.Serialize
			OutString = OutString & FF & OrthReg.Serialize
			OutString = OutString & FF & Poly.Serialize
			OutString = OutString & FF & ProbEllipse.Serialize
			OutString = OutString & FF & ResidLine.Serialize
			OutString = OutString & FF & RobRegM.Serialize
			OutString = OutString & FF & RobRegQ.Serialize
			OutString = OutString & FF & Spline.Serialize
			
			OutString = OutString & FF & CLIndFill.Serialize
			OutString = OutString & FF & CLMeanFill.Serialize
			OutString = OutString & FF & ConBandFill.Serialize
			OutString = OutString & FF & ProbEllipseFill.Serialize
			OutString = OutString & FF & RegFill.Serialize
			OutString = OutString & FF & PolyFill.Serialize
			OutString = OutString & FF & LoessFill.Serialize
			OutString = OutString & FF & SplineFill.Serialize
			OutString = OutString & FF & MedSmoothFill.Serialize
			OutString = OutString & FF & ConnFill.Serialize
			OutString = OutString & FF & Sun.Serialize
			OutString = OutString & FF & Symbols.Serialize
			OutString = OutString & FF & ExtraSymbols.Serialize
			OutString = OutString & FF & Xfactor.ToString
			OutString = OutString & FF & Yfactor.ToString
			OutString = OutString & FF & Ex.Serialize
			' The Line45 settings and their fill flags come only in this layout, after Ex and
			' before the error bar fields.
			OutString = OutString & FF & Line45.Serialize
			OutString = OutString & FF & Line45Fill.Serialize
			OutString = OutString & FF & Line45FillActive.ToString
			OutString = OutString & FF & Line45FillDirection.ToString
			OutString = OutString & FF & Line45FillTransparency.ToString
			' The error bar settings are written field by field here. The order (Line before
			' Direction, Direction before ShowCrossBars) differs from the declaration order of
			' ScatErrorBarStructure, so a reader must follow this list.
			OutString = OutString & FF & YErrBar.Version.ToString
			OutString = OutString & FF & YErrBar.Active.ToString
			OutString = OutString & FF & YErrBar.ShowErrorBars.ToString
			OutString = OutString & FF & YErrBar.CenterType.ToString
			OutString = OutString & FF & YErrBar.RawDataLoc.ToString
			OutString = OutString & FF & YErrBar.ErrorBarType.ToString
			OutString = OutString & FF & YErrBar.ErrorBarTypeMedian.ToString
			' Multiplier, CILevel and the two percentiles are appended without ToString and go
			' into the record as the text they hold.
			OutString = OutString & FF & YErrBar.Multiplier
			OutString = OutString & FF & YErrBar.CILevel
			OutString = OutString & FF & YErrBar.PercentileLow
			OutString = OutString & FF & YErrBar.PercentileHigh
			OutString = OutString & FF & YErrBar.Line.Serialize
			OutString = OutString & FF & YErrBar.Direction.ToString
			OutString = OutString & FF & YErrBar.ShowCrossBars.ToString
			OutString = OutString & FF & YErrBar.CrossbarPercentWidth.ToString
			' The X error bar block repeats the Y block field for field, in the same order, so the
			' two blocks have the same length.
			OutString = OutString & FF & XErrBar.Version.ToString
			OutString = OutString & FF & XErrBar.Active.ToString
			OutString = OutString & FF & XErrBar.ShowErrorBars.ToString
			OutString = OutString & FF & XErrBar.CenterType.ToString
			OutString = OutString & FF & XErrBar.RawDataLoc.ToString
			OutString = OutString & FF & XErrBar.ErrorBarType.ToString
			OutString = OutString & FF & XErrBar.ErrorBarTypeMedian.ToString
			OutString = OutString & FF & XErrBar.Multiplier
			OutString = OutString & FF & XErrBar.CILevel
			OutString = OutString & FF & XErrBar.PercentileLow
			OutString = OutString & FF & XErrBar.PercentileHigh
			OutString = OutString & FF & XErrBar.Line.Serialize
			OutString = OutString & FF & XErrBar.Direction.ToString
			OutString = OutString & FF & XErrBar.ShowCrossBars.ToString
			OutString = OutString & FF & XErrBar.CrossbarPercentWidth.ToString
			OutString = OutString & FF & RawDataSymbols.Serialize
			OutString = OutString & FF & CombineGroups.ToString
			
			Return OutString
		End Function
	End Structure
	
	''' <summary>
	''' Holds a scatter plot's input: the source text, its parameter set and one PlotArrayType entry
	''' per XYData element.
	''' </summary>
	<System.Serializable> Public Structure ScatterPlotInType
		Implements ICloneable
		
		Dim Version As Integer
		Dim InString As String ' Typically the PRD string, but can be the Spreadsheet string
		Dim ScatterParms As SpInParmsType
		Dim XYData() As PlotArrayType
		
		''' <summary>
		''' The copy is returned boxed as Object; Option Strict Off lets this file's Clone methods
		''' assign such results straight to typed fields without a cast.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim NewScatInData As ScatterPlotInType
			Dim LL, I, J As Integer
			
			NewScatInData.Version = Version
			NewScatInData.InString = InString
			NewScatInData.ScatterParms = ScatterParms.Clone
			' A Nothing XYData stays Nothing in the copy; otherwise the copy gets a new array with
			' the same upper bound, and each element goes through its own Clone, so replacing an
			' element in one array does not affect the other.
			If Not XYData Is Nothing Then
				LL = XYData.GetUpperBound(0)
				ReDim NewScatInData.XYData(LL)
				For J = 0 To LL
					NewScatInData.XYData(J) = XYData(J).Clone
				Next J
			End If
			
			Return NewScatInData
		End Function
	End Structure
	
	''' <summary>
	''' Choices are stored as Integer codes described beside each field, while the multiplier,
	''' confidence level and percentiles are kept as text.
	''' </summary>
	<System.Serializable> Public Structure ScatErrorBarStructure
		Implements ICloneable
		
		Dim Version As Integer ' Version of error bar structure
		Dim Active As Integer ' Error Bars are active (0=No, 1=Yes)
		Dim ShowErrorBars As Integer ' Error Bars number to show (0=None [default], 1=One, 2=Two [Black/Red])
		Dim CenterType As Integer ' Center is based on group Median (0) or Mean (1)
		Dim RawDataLoc As Integer ' Center is based on the raw data value (0) or Location. Relates to Median (1) or Mean (0)
		Dim ErrorBarType As Integer ' Error bar type: 1 = +/- Std value (default); 2 = Multiplier: 3 = Confidence Interval; 4 = Standard Error
		Dim ErrorBarTypeMedian As Integer ' Error bar type: 1 = +/- 25/75 percentile; 2 = Multiplier: 3 = Confidence Interval
		Dim Multiplier As String ' Multiplier value to be applied to Standard Deviation type error bars
		Dim CILevel As String ' Value to be applied to compute Error bars using t-distribution
		Dim PercentileLow As String ' Value to be applied to compute Error bars using lower 25
		Dim PercentileHigh As String ' Value to be applied to compute Error bars using higher 75
		Dim ShowCrossBars As Integer ' Crossbars are displayed (0=No, [default], 1=Yes)
		Dim CrossbarPercentWidth As Integer ' Error Bar crossbar numeric width (0=Default 100 percent, [1 to 100])
		Dim Direction As Integer ' Error bars up (0), down (1) or up/down (2)
		Dim Line As LineType ' Error Bar line basics (Width, Style and Color)
		
		''' <summary>
		''' Every field is copied one by one, so a field added to the structure must also be added
		''' here or the copy will hold its default value.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim NewScatErrorBarStructure As ScatErrorBarStructure
			
			NewScatErrorBarStructure.Version = Version
			NewScatErrorBarStructure.Active = Active
			NewScatErrorBarStructure.ShowErrorBars = ShowErrorBars
			NewScatErrorBarStructure.CenterType = CenterType
			NewScatErrorBarStructure.RawDataLoc = RawDataLoc
			NewScatErrorBarStructure.ErrorBarType = ErrorBarType
			NewScatErrorBarStructure.ErrorBarTypeMedian = ErrorBarTypeMedian
			NewScatErrorBarStructure.Multiplier = Multiplier
			NewScatErrorBarStructure.CILevel = CILevel
			NewScatErrorBarStructure.PercentileLow = PercentileLow
			NewScatErrorBarStructure.PercentileHigh = PercentileHigh
			' Line is the only member copied through Clone; the rest are Integers or Strings, and
			' .NET strings are immutable, so plain assignment already gives the copy values that
			' later changes to the source cannot alter.
			NewScatErrorBarStructure.Line = Line.Clone
			NewScatErrorBarStructure.Direction = Direction
			NewScatErrorBarStructure.ShowCrossBars = ShowCrossBars
			NewScatErrorBarStructure.CrossbarPercentWidth = CrossbarPercentWidth
			
			Return NewScatErrorBarStructure
		End Function
	End Structure
	
	<System.Serializable> Public Structure ShapeStructure
		Implements ICloneable
		
		Dim Alphabet As Integer ' Unicode alphabet to access symbol
		Dim CharacterSet As Integer
		Dim CodePage As Integer
		Dim FontName As String
		Dim ShapeType As Integer ' 1 Character, 2 Unicode
		Dim Text As String
		Dim Value As Integer
		
		''' <summary>
		''' Every field is an Integer or a String, so this field-by-field copy yields a value that
		''' shares nothing that can be changed in place.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim NewShapeStructure As ShapeStructure
			
			NewShapeStructure.Alphabet = Alphabet
			NewShapeStructure.CharacterSet = CharacterSet
			NewShapeStructure.CodePage = CodePage
			NewShapeStructure.FontName = FontName
			NewShapeStructure.ShapeType = ShapeType
			NewShapeStructure.Text = Text
			NewShapeStructure.Value = Value
			
			Return NewShapeStructure
		End Function
	End Structure
	
	''' <summary>
	''' Scatter plot input parameters, mixing scalar flags and counts with per-group arrays and
	''' nested parameter structures from other modules.
	''' </summary>
	<System.Serializable> Public Structure SpInParmsType
		Implements ICloneable
		
		Dim Agreement As GroupSequentialModule.AgreementType
		Dim Alpha As Double
		Dim CurveFit As RegressionModule.CFitType ' The curvefitting parameter type
		Dim CurveFitGroups() As RegressionModule.CFGroupType
		Dim CurveFitFlag As Integer ' Flag to indicate that the plot do a curve fit (YX) or use sorted YX (YY)
		Dim DataLabelVar As Integer ' Data Label Variable
		Dim Deming As RegressionTypes.DemingRegType
		Dim DontChangeModel As Integer ' If 0, the Y-X plot program will change the Y or X variable
		'                       to match the model.  If <>0 do not.
		Dim ProbPlotParms As AxisLabelRenderer.ProbPlotParmsType ' Box Cox Parameters
		Dim EditInteractive As Integer ' Editing is done interactively (1) or with EditWhere (0)
		Dim Formtype As ZENDEZO.Enums._FormType ' Form (1) of  or Form Array (0) is used
		Dim GraphicsInitType As Integer ' Not used by scatter plots. Not buffered. 0=Regular scatter style mdi child. 1=Seeding Sample Size plot mdi child.
		
		Dim GroupName() As String
		Dim GroupVars() As Integer
		
		''' <summary>
		''' The single As clause gives all four of these arrays the type String().
		''' </summary>
		Dim Grp1Name(), Grp2Name(), Grp3Name(), Grp4Name() As String
		
		Dim GSParms As GroupSequentialPlotSetup.SPL_GSType
		
		Dim IndPlots As Integer
		Dim Labels As LabelSubstitutesType
		Dim LegendFactorNo As Integer
		Dim MaxGroupVars As Integer
		Dim MaxRows As Integer
		Dim MetaFileName As String
		Dim MetaRecord As PlotStructures.MRType
		Dim NoInt As Integer
		Dim NumFactors As Integer
		
		Dim NumGroups As Integer
		Dim NumGroupsCalc As Integer
		Dim NumGroupVars As Integer
		Dim NumRows As Integer
		Dim NumGrp1s As Integer
		Dim NumGrp2s As Integer
		Dim NumGrp3s As Integer
		Dim NumGrp4s As Integer
		Dim NumLevels() As Integer
		
		Dim Overlay As Integer
		Dim OutMsg As String ' Output message string. Used in VV PRD routines
		Dim PlotSubType As Integer ' The subtype plot to be plotted
		Dim RadiusVar As Integer 'Radius of the last column to permit change in radius if sun flower plot
		Dim ShowAlpha As Integer
		Dim ShowNoInt As Integer
		Dim ShowRadiusPct As Integer
		
		Dim ValueLabels As Integer
		Dim VariableLabels As Integer
		Dim XGridValues As String
		Dim XUseScale As Integer
		Dim XAxisScale As Integer 'XAxis Scale Abbreviation Pan
		Dim YAxisScale As Integer 'YAxis Scale Abbreviation Pan
		Dim YUseScale As Integer
		Dim ZMin As Double
		Dim ZMax As Double
		Dim ProcDataInputType As Integer ' Does this reprsent Y-X scatter data or YError-X-Error...
		Dim YErrorInputType As Integer ' Does this reprsent Y-X scatter data or YError-X-Error...
		Dim XErrorInputType As Integer ' Does this reprsent Y-X scatter data or YError-X-Error...
		Dim OverrideLinReg As Integer ' Overrides LinReg in Box and other routines
		
		
		''' <summary>
		''' Every field is copied explicitly, so any new field needs a matching line here, or the
		''' copy keeps its default.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim NewSpInParms As SpInParmsType
			Dim I, J, L, LL As Integer
			
			' The nested structures Agreement, CurveFit, Deming, ProbPlotParms, GSParms, Labels
			' and MetaRecord are copied through their own Clone methods rather than by plain
			' assignment.
			NewSpInParms.Agreement = Agreement.Clone
			NewSpInParms.Alpha = Alpha
			NewSpInParms.CurveFit = CurveFit.Clone
			' CurveFitGroups elements are cloned one by one into a new array of the same upper
			' bound; when the source is Nothing the copy's field stays Nothing.
			If Not CurveFitGroups Is Nothing Then
				LL = CurveFitGroups.GetUpperBound(0)
				ReDim NewSpInParms.CurveFitGroups(LL)
				For J = 0 To LL
					NewSpInParms.CurveFitGroups(J) = CurveFitGroups(J).Clone
				Next J
			End If
			NewSpInParms.CurveFitFlag = CurveFitFlag
			NewSpInParms.DataLabelVar = DataLabelVar
			NewSpInParms.Deming = Deming.Clone
			NewSpInParms.ProbPlotParms = ProbPlotParms.Clone
			NewSpInParms.DontChangeModel = DontChangeModel
			NewSpInParms.EditInteractive = EditInteractive
			NewSpInParms.Formtype = Formtype
			NewSpInParms.GraphicsInitType = GraphicsInitType
			' Array.Clone makes a new array holding the same elements, which is enough for these
			' String and Integer arrays since Integers are values and strings are immutable. Each
			' guard leaves the field Nothing when the source array is Nothing, because calling
			' Clone on Nothing would throw.
			If Not GroupName Is Nothing Then
				NewSpInParms.GroupName = CType(GroupName.Clone, String())
			End If
			If Not GroupVars Is Nothing Then
				NewSpInParms.GroupVars = CType(GroupVars.Clone, Integer())
			End If
			If Not Grp1Name Is Nothing Then
				NewSpInParms.Grp1Name = CType(Grp1Name.Clone, String())
			End If
			If Not Grp2Name Is Nothing Then
				NewSpInParms.Grp2Name = CType(Grp2Name.Clone, String())
			End If
			If Not Grp3Name Is Nothing Then
				NewSpInParms.Grp3Name = CType(Grp3Name.Clone, String())
			End If
			If Not Grp4Name Is Nothing Then
				NewSpInParms.Grp4Name = CType(Grp4Name.Clone, String())
			End If
			NewSpInParms.GSParms = GSParms.Clone
			NewSpInParms.IndPlots = IndPlots
			NewSpInParms.LegendFactorNo = LegendFactorNo
			NewSpInParms.Labels = Labels.Clone
			NewSpInParms.MaxGroupVars = MaxGroupVars
			NewSpInParms.MaxRows = MaxRows
			NewSpInParms.MetaFileName = MetaFileName
			NewSpInParms.MetaRecord = MetaRecord.Clone
			NewSpInParms.NoInt = NoInt
			NewSpInParms.NumFactors = NumFactors
			NewSpInParms.NumGroups = NumGroups
			NewSpInParms.NumGroupsCalc = NumGroupsCalc
			NewSpInParms.NumGroupVars = NumGroupVars
			NewSpInParms.NumRows = NumRows
			NewSpInParms.NumGrp1s = NumGrp1s
			NewSpInParms.NumGrp2s = NumGrp2s
			NewSpInParms.NumGrp3s = NumGrp3s
			NewSpInParms.NumGrp4s = NumGrp4s
			If Not NumLevels Is Nothing Then
				NewSpInParms.NumLevels = CType(NumLevels.Clone, Integer())
			End If
			NewSpInParms.Overlay = Overlay
			NewSpInParms.OutMsg = OutMsg
			NewSpInParms.PlotSubType = PlotSubType
			NewSpInParms.RadiusVar = RadiusVar
			NewSpInParms.ShowAlpha = ShowAlpha
			NewSpInParms.ShowNoInt = ShowNoInt
			NewSpInParms.ShowRadiusPct = ShowRadiusPct
			NewSpInParms.ValueLabels = ValueLabels
			NewSpInParms.VariableLabels = VariableLabels
			NewSpInParms.XGridValues = XGridValues
			NewSpInParms.XUseScale = XUseScale
			NewSpInParms.XAxisScale = XAxisScale
			NewSpInParms.YAxisScale = YAxisScale
			NewSpInParms.YUseScale = YUseScale
			NewSpInParms.ZMin = ZMin
			NewSpInParms.ZMax = ZMax
			NewSpInParms.ProcDataInputType = ProcDataInputType
			NewSpInParms.YErrorInputType = YErrorInputType
			NewSpInParms.XErrorInputType = XErrorInputType
			NewSpInParms.OverrideLinReg = OverrideLinReg
			
			Return NewSpInParms
		End Function
	End Structure
	
	<System.Serializable> Partial Public Structure SunFlowerStructure
		Implements ICloneable
		Dim Version As Integer
		Dim Active As Integer
		Dim Line As LineGroupsStructure ' Lines for the plot
		Dim LineAddEnds As LineAddEndsType ' The arrows at the end of the line
		Dim MaxPetals As Integer
		Dim NumXBins As Integer
		Dim NumYBins As Integer
		Dim NumZBins As Integer
		''' <summary>
		''' Line and LineAddEnds go through their own Clone; MaxPetals and the three bin counts are
		''' plain Integers and are assigned directly.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim NewSunFlowerStructure As SunFlowerStructure
			
			NewSunFlowerStructure.Version = Version
			NewSunFlowerStructure.Active = Active
			NewSunFlowerStructure.Line = Line.Clone
			NewSunFlowerStructure.LineAddEnds = LineAddEnds.Clone
			NewSunFlowerStructure.MaxPetals = MaxPetals
			NewSunFlowerStructure.NumXBins = NumXBins
			NewSunFlowerStructure.NumYBins = NumYBins
			NewSunFlowerStructure.NumZBins = NumZBins
			
			Return NewSunFlowerStructure
		End Function
	End Structure
End Module
End Namespace
