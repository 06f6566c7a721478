' Holds the data for a probability plot and does the per-group work before drawing it.
' ProbPlotInType bundles the plot input with a deep Clone, and ProbPlotType holds the plot's
' drawing state. ComputeProbPlotData makes one pass over the observations to build per-group sums.
' When a regression line is requested and fitting is on, it also walks the kept points in
' ascending X to capture quartile points, then asks for fit coefficients group by group.
' ShowProbPlotDialog registers an output file name, can open the editing form, and then starts the
' plot. MapDistType turns a plot subtype into a distribution type.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend Module AxisLabelRenderer
	
	
	<Serializable()>
	Public Structure ProbPlotInType
		
		Implements ICloneable
		
		Dim Version As Integer
		
		Dim InString As String
		
		'Input Stuff -- Common to all Programs
		Dim SPL As LegendStructures.SpInParmsType
		
		Dim XYData() As LegendStructures.PlotArrayType 'Holds XY data for the Plot
		
		''' <summary>
		''' Builds an independent copy: SPL and each XYData element go through their own Clone. A
		''' Nothing XYData stays Nothing in the copy, and a populated one keeps its upper bound, so
		''' index 0 is copied as well.
		''' </summary>
		Friend Function Clone() As Object Implements ICloneable.Clone
			
			'   The MemberwiseClone method is not accessible to derived classes of  |
			'   different assemblies.                                               |
			
			Dim copy As New ProbPlotInType
			Dim J As Integer
			
			copy.Version = Me.Version
			copy.InString = Me.InString
			copy.SPL = CType(Me.SPL.Clone, LegendStructures.SpInParmsType)
			
			If Not Me.XYData Is Nothing Then
				
				'Get Array Size
				Dim NN As Integer = Me.XYData.GetUpperBound(0)
				
				ReDim copy.XYData(NN)
				For J = 0 To NN
					copy.XYData(J) = CType(Me.XYData(J).Clone, LegendStructures.PlotArrayType)
				Next J
				
			End If
			
			Clone = copy
			
		End Function
	End Structure
	
	<Serializable()>
	Partial Public Structure ProbPlotType
		
		Implements ICloneable
		
		Dim Version As Integer
		
		Dim Axis() As LegendStructures.AxisParmsType
		
		Dim BorderBoxHort As LegendStructures.BorderBoxPlotType
		
		Dim BorderBoxVert As LegendStructures.BorderBoxPlotType
		
		Dim BorderDotHort As LegendStructures.BorderDotPlotType
		
		Dim BorderDotVert As LegendStructures.BorderDotPlotType
		
		Dim BorderDTraceHort As LegendStructures.BorderDTraceType
		
		Dim BorderDTraceVert As LegendStructures.BorderDTraceType
		
		Dim BorderHistoHort As LegendStructures.BorderHistoType
		
		Dim BorderHistoVert As LegendStructures.BorderHistoType
		
		Dim BorderOrderHort() As Integer
		
		Dim BorderOrderVert() As Integer
		
		Dim ConfLineIndicator As LegendStructures.LineType
		
		Dim ConnLine As LegendStructures.LineType
		
		Dim ExLimits As LegendStructures.DataLimitsType
		
		Dim GridLine1() As LegendStructures.Line1Type
		
		Dim GridLine2() As LegendStructures.Line1Type
		
		Dim Line() As LegendStructures.ActiveLineStructure
		
		Dim Labs As LegendStructures.TitlesStructure
		
		Dim Legend As LegendStructures.LegendType
		
		Dim Meta As LegendStructures.MetaType
		
		Dim MF As System.Drawing.Imaging.Metafile
		
		Dim MFName As String
		
		Dim NumItems As Integer
		
		Dim NumLines As Integer
		
		Dim NumOrder As Integer
		
		Dim NumSyms As Integer
		
		Dim NumSymRefs As Integer 'MSR dimension
		
		Dim Order() As Integer
		
		Dim PlotData As LegendStructures.PlotDataType
		
		Dim ProbParams As ProbPlotParmsType
		
		Dim NumExtraLines As Integer 'Added when ExtraLines Revised
		
		Dim ExtraLines() As LegendStructures.ExtraLineStructure
		
		Dim ExtraLineAddEnds() As LegendStructures.LineAddEndsType
		
		Dim RegLine As LegendStructures.LineType
		
		Dim ResidLine As LegendStructures.LineType
		
		Dim Symbols As LegendStructures.SymbolGroupsStructure
		
		Dim ExtraSymbols As LegendStructures.SymbolGroupsStructure
		
		Dim DataLabel As LegendStructures.TextLineStructure
		
		Dim DataLabelPosition As Integer
		
		Dim DataLabelOverrideColor As Integer
		
		Dim DataLabelOverrideSize As Integer
		
		' For differences between percent, thickness, etc.
		Dim Xfactor As Double
		
		Dim Yfactor As Double
		
		Dim ProbPlotSubType As Integer
		
	End Structure
	
	
	'=========================================================================================
	
	'=========================================================================================
	Public Sub ComputeProbPlotData(ByVal Data() As LegendStructures.PlotArrayType, ByVal Plot As ProbPlotType, ByVal FitLines As Boolean, ByRef Stats() As LegendStructures.GroupAccumulator, ByRef Counter As LegendStructures.GroupCounter, ByRef Worker As System.ComponentModel.BackgroundWorker)
		'---------------------------------------------------------------------------------------
		' This routine accumulates the sums of each group and, when lines are fitted,
		' finds the quartile points of each group.
		
		'Local Variables:
		
		Dim CY As Double
		
		Dim GI As Integer
		Dim NumGroups, NumObs As Integer
		
		Dim XM As Double
		
		
		' Plot is a structure passed ByVal, so its arrays, such as Axis, are still shared with the
		' caller; this routine only reads them.
		NumGroups = Plot.PlotData.NumGroups
		NumObs = Plot.PlotData.PointCount
		
		' Zero or negative group counts become 1, so ungrouped data still has a slot to accumulate
		' into.
		If NumGroups < 1 Then
			NumGroups = 1
		End If
		' Replaces whatever array the caller passed, giving slots 0 through NumGroups;
		' observations only ever land in slots 1 and up.
		ReDim Stats(NumGroups)
		
		Dim SortX As Boolean
		Dim TraceRegLine As Boolean
		
		' Temporary simple storage arrays for the data that we read.  Scaled
		Dim BufY() As Double = Nothing
		Dim BufX() As Double = Nothing
		Dim BufI() As Integer = Nothing
		Dim BufI2() As Integer = Nothing
		Dim SortOrder() As Integer = Nothing
		Dim SortOrder2() As Integer
		
		'first time through put things into temporary arrays
		Dim K As Integer
		For K = 0 To NumGroups
			Stats(K).ColumnCount = 0
			Stats(K).MinScale = 0
			Stats(K).MaxScale = 0
			Stats(K).HyphenWidth = 0
			Stats(K).LeadingValue = 0
			Stats(K).SpaceBefore = 0
			Stats(K).PageWidth = 0
			Stats(K).PageHeight = 0
			Stats(K).BaselineOffset = 0
			Stats(K).KerningAmount = 0
		Next K
		
		SortX = False
		TraceRegLine = False
		' X sorting is needed only when the regression option is positive and fitting is
		' requested; the quartile pass below depends on the sorted buffers.
		If Plot.RegLine.Option1 > 0 Then
			
			If FitLines Then
				SortX = True
			End If
			
		End If
		' Counter.Id2 counts the observations that pass the filter below, and it is also the
		' 1-based write position in BufX and BufI, which are sized for all NumObs.
		Counter.Id2 = 0
		
		If SortX Then
			' Allocate the temporary XY data
			ReDim BufX(NumObs)
			ReDim BufI(NumObs)
		End If
		
		If TraceRegLine Then
			ReDim BufY(NumObs)
			ReDim BufI2(NumObs)
		End If
		
		
		' An early exit leaves Stats zeroed or only partly summed and skips the fit entirely.
		If Worker.CancellationPending Then Exit Sub
		
		Dim ObsIndex As Integer
		' Data is read at positions 1 through PointCount, so its upper bound must reach
		' PointCount.
		For ObsIndex = 1 To NumObs
			
			' Data gathering can take time
			If ObsIndex Mod 1000 = 0 Then
				If Worker.CancellationPending Then Exit Sub
			End If
			
			' X is unscaled through axis 2 and Y through axis 0; the quartile pass below uses the
			' same pairing.
			XM = PlotFormFactory.UnscaleValue(Data(ObsIndex).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
			CY = PlotFormFactory.UnscaleValue(Data(ObsIndex).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
			
			' Find out what is our group. If not in a group, use group 1
			Dim G0 As Integer
			
			' Negative group numbers are folded onto their absolute value and group 0 onto group
			' 1, so group -3 accumulates into Stats(3).
			G0 = System.Math.Abs(Data(ObsIndex).Group)
			If G0 = 0 Then G0 = 1
			
			' An observation is excluded, and not counted, if either its unscaled X or Y equals
			' -1.7E+308.
			If (XM <> -1.7E+308) And (CY <> -1.7E+308) Then
				
				Counter.Id2 = Counter.Id2 + 1 'This keeps track of data actually looped.
				If SortX Then
					BufX(Counter.Id2) = XM
					BufI(Counter.Id2) = ObsIndex
				End If
				
				If TraceRegLine Then
					BufY(Counter.Id2) = CY
					BufI2(Counter.Id2) = ObsIndex
				End If
				
				' Per group, ColumnCount, BaselineOffset and KerningAmount each count the kept
				' points, while MinScale sums X, MaxScale sums Y, HyphenWidth sums X*Y,
				' LeadingValue sums X squared and SpaceBefore sums Y squared.
				With Stats(G0)
					.ColumnCount = .ColumnCount + 1
					.BaselineOffset += 1
					.KerningAmount += 1
					
					.MinScale = .MinScale + XM
					.MaxScale = .MaxScale + CY
					
					.HyphenWidth = .HyphenWidth + XM * CY
					.LeadingValue = .LeadingValue + XM * XM
					.SpaceBefore = .SpaceBefore + CY * CY
				End With
				
			End If
			
		Next ObsIndex
		
		If SortX Then ' Done last time through the data
			
			ReDim SortOrder(Counter.Id2)
			
			' Only positions 1 through Counter.Id2 were filled; the quartile loop reads
			' SortOrder(GI) as a position into BufI for GI in that range.
			ArraySorter.ArgSortDoubles(Counter.Id2, BufX, SortOrder)
			
		End If
		
		
		If TraceRegLine Then ' Done last time through the data
			
			ReDim SortOrder2(Counter.Id2)
			
			ArraySorter.ArgSortDoubles(Counter.Id2, BufY, SortOrder2)
			
		End If
		
		
		' If we are fitting lines, find the quartile points of each group
		
		If FitLines Then
			
			' Quartiles are sought only if at least one observation was kept and a regression
			' option is set.
			If (Plot.RegLine.Option1 <> 0) And (Counter.Id2 > 0) Then
				
				
				' Initialize the quartile arrays
				ReDim Counter.Items(NumGroups)
				
				' For each group, this stores two integer ranks near the 25, 50 and 75 percent
				' points of that group's kept count, in EndPoint, OriginPoint and ControlPoint.
				For K = 1 To NumGroups
					
					CurveFitting.GetIntegerBounds(0.25, Stats(K).ColumnCount, Counter.Items(K).EndPoint.X, Counter.Items(K).EndPoint.Y)
					CurveFitting.GetIntegerBounds(0.5, Stats(K).ColumnCount, Counter.Items(K).OriginPoint.X, Counter.Items(K).OriginPoint.Y)
					CurveFitting.GetIntegerBounds(0.75, Stats(K).ColumnCount, Counter.Items(K).ControlPoint.X, Counter.Items(K).ControlPoint.Y)
					
				Next K
				
				Dim TempI As Integer
				
				' Walks all kept points in sorted-X order, so each group's EdgeCount becomes that
				' point's rank within its own group; Counter.Items was just re-created, so counts
				' from an earlier call do not carry over.
				For GI = 1 To Counter.Id2
					
					TempI = BufI(SortOrder(GI))
					K = System.Math.Abs(Data(TempI).Group)
					If K = 0 Then K = 1
					
					
					With Counter.Items(K)
						' before we get to the desired point, keep going
						.EdgeCount += 1
						
						' For example, if a group's OriginPoint is (4, 5), its 4th and 5th points
						' by X fill Left3 and Bottom3; each stored pair is the unscaled Y and X of
						' that observation.
						If .EdgeCount = .EndPoint.X Then
							.Top3.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Top3.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						If .EdgeCount = .EndPoint.Y Then
							.Width3.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Width3.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						
						If .EdgeCount = .OriginPoint.X Then
							.Left3.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Left3.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						If .EdgeCount = .OriginPoint.Y Then
							.Bottom3.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Bottom3.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						
						If .EdgeCount = .ControlPoint.X Then
							.Right2.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Right2.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						If .EdgeCount = .ControlPoint.Y Then
							.Height2.Y = PlotFormFactory.UnscaleValue(Data(TempI).Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
							.Height2.X = PlotFormFactory.UnscaleValue(Data(TempI).X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
						End If
						
					End With
					
				Next
				
			End If
			
			
			' This runs whenever FitLines is set, even when no quartiles were found; Priority
			' tells the coefficient routine which group's Counter entry to use, and StartPage
			' carries the regression option.
			For K = 1 To NumGroups
				Stats(K).StartPage = Plot.RegLine.Option1
				Counter.Priority = K
				PlotRenderer3.ComputeFitCoefficients(Stats(K), Counter)
			Next K
			
			
		End If
		
	End Sub
	
	
	' The purpose of this routine is to handle parameters needed for the matrix of plots calling ProbPlot a lot of times
	'======================================================================================
	
	'======================================================================================
	Public Sub ShowProbPlotDialog(ByRef SP As LegendStructures.SpInParmsType, ByRef XYData() As LegendStructures.PlotArrayType, ByRef NumFiles As Integer, ByRef FileNames() As String, ByRef InString As String, ByRef SubType As Global.ZENDEZO.Enums._ProbPlotSubType, ByRef Caller As Object)
		'--------------------------------------------------------------------------------------
		
		Dim Box As System.Windows.Forms.RichTextBox = CType(CallByName(Caller, StringTable.ReadString(44044), CallType.Get), System.Windows.Forms.RichTextBox)
		' Gets the caller's text box through a property named in the string table, appends a line,
		' and then writes the box back through the same property.
		StyleMapper.AppendLine(Box, StringTable.ReadString(566383))
		
		CallByName(Caller, StringTable.ReadString(44044), CallType.Let, Box)
		
		Dim FileBase, FileExt As String
		
		' When there are no rows, nothing is registered or plotted and NumFiles stays the same.
		If SP.NumRows > 0 Then
			
			' The counter goes up before the array grows, so starting from NumFiles = 0 the first
			' name lands in FileNames(1).
			NumFiles = NumFiles + 1
			ReDim Preserve FileNames(NumFiles)
			FileBase = StringTable.ReadString(570541)
			FileExt = StringTable.ReadString(565155)
			FileNames(NumFiles) = PathHelper.CombinePath(FileBase, FileExt)
			SP.MetaFileName = FileNames(NumFiles)
			SP.PlotSubType = SubType
			
			' Interactive editing is offered only when it is requested and GlobalSettings.IsSaved
			' is False; otherwise the plot starts directly.
			If (SP.EditInteractive <> 0) And (Not GlobalSettings.IsSaved) Then
				
				'Send to do interactive editing of the graph.
				With My.Forms.ProbPlotFrm
					' The form gets a clone of SP, so changes it makes to SPL never reach SP; only
					' InString can come back.
					._inputData.SPL = CType(SP.Clone, LegendStructures.SpInParmsType)
					._inputData.SPL.GraphicsInitType = 2
					._inputData.InString = InString
					' Array.Clone copies the array itself and not each element through its own
					' Clone, unlike ProbPlotInType.Clone.
					._inputData.XYData = CType(XYData.Clone, LegendStructures.PlotArrayType())
					
					Dim Ans As System.Windows.Forms.DialogResult = My.Forms.ProbPlotFrm.ShowDialog()
					
					' The edited InString is kept only when the form's _flagOne is False; the
					' dialog result is not consulted.
					If Not My.Forms.ProbPlotFrm._flagOne Then
						InString = ._inputData.InString
					End If
					
					' Disposes the default form instance, so the next My.Forms access builds a
					' fresh one.
					My.Forms.ProbPlotFrm.Dispose()
				End With
			End If
			
			' Runs after the form closes as well as when no form was shown, using whatever
			' InString is current.
			StartProbPlot(SP, XYData, InString)
			
		End If
		
	End Sub
	
	
	Friend Function MapDistType(ByVal SubType As Global.ZENDEZO.Enums._ProbPlotSubType) As Global.ZENDEZO.Enums._DistTypePP
		' Each listed subtype maps to the distribution of the same kind, with Exponential becoming
		' Expo.
		Select Case SubType
			Case Global.ZENDEZO.Enums._ProbPlotSubType.Normal
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Normal
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.Weibull
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Weibull
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.Uniform
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Uniform
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.Exponential
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Expo
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.Gamma
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Gamma
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.ChiSquare
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.ChiSquare
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.HalfNormal
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.HalfNormal
				
			Case Global.ZENDEZO.Enums._ProbPlotSubType.LogNormal
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.LogNormal
				
			' Any unlisted subtype falls back to Normal rather than raising an error.
			Case Else
				MapDistType = Global.ZENDEZO.Enums._DistTypePP.Normal
				
		End Select
		
	End Function
	
	
	
End Module
End Namespace
