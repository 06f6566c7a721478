' Builds scatter plots from the per-row factor results and shows each one through
' PlotRenderer3.ShowScatterPlotDialog. The three Build methods share the same setup. Each one
' fills an SpInParmsType with display flags from _panelObjects(_panelObjectIndex), group names
' from _options.Aliases and captions from StringTable. It then copies the qualifying rows of
' _rows(1.._options.Delay) into a 1-based point array and passes it to the renderer. The result
' goes to the zWmfName.Wmf slot picked by IdWmf: 3 for the row plot, 4 or 5 for the grouped plot,
' and 2 for the error plot. Each builder also overwrites _options.Rounding with _options.Delay.
' InitializeHorizontalAxis only sets _scatPlotMaker axis state and the caption, title and export
' fields.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter
	
	''' <summary>
	''' Plots each row's Loads.XValue against Loads.YValue, with BaseValue carried in Z. A row is
	''' used only when both values are zero or above.
	''' </summary>
	Private Sub BuildRowPlot(ByRef zWmfName As RegressionModule.WmfNameType)
		
		Dim zScatPlotIn As LegendStructures.SpInParmsType
		Dim zi As Integer
		Dim zNumPlotArrays As Integer
		Dim zPlotArray() As LegendStructures.PlotArrayType
		
		' ShowRadiusPct is copied here but forced to 1 a few lines below, so the panel's own
		' setting never reaches the renderer.
		zScatPlotIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
		zScatPlotIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
		zScatPlotIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
		zScatPlotIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
		zScatPlotIn.DataLabelVar = 0
		
		zScatPlotIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
		
		' CInt rounds the interactive panel's first V value to the nearest integer; it does not
		' truncate it.
		zScatPlotIn.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
		
		zScatPlotIn.Overlay = 0
		' The group count comes from _options.Decimals and the row capacity from _options.Delay.
		' NumRows is lowered later to the number of points actually kept.
		zScatPlotIn.NumGroups = _options.Decimals
		zScatPlotIn.NumRows = _options.Delay
		_options.Rounding = _options.Delay
		zScatPlotIn.RadiusVar = 1
		zScatPlotIn.ShowRadiusPct = 1
		
		' ReDim uses an upper bound, so GroupName gets NumGroups + 1 slots and slot 0 stays
		' unused. _options.Aliases must therefore reach index NumGroups.
		ReDim zScatPlotIn.GroupName(zScatPlotIn.NumGroups)
		For zi = 1 To zScatPlotIn.NumGroups
			zScatPlotIn.GroupName(zi) = _options.Aliases(zi)
		Next
		zScatPlotIn.Labels.LabelX = StringTable.ReadString(1219518)
		zScatPlotIn.Labels.LabelY = StringTable.ReadString(1219555)
		
		' A group caption is shown only when there is more than one group; with a single group it
		' stays empty.
		If _options.Decimals > 1 Then
			zScatPlotIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
		Else
			zScatPlotIn.Labels.GroupLabel = ""
		End If
		
		' The plot title is the Y caption, then a separator string, then the X caption, so both
		' axis captions must be set before this line.
		zScatPlotIn.Labels.LabelT = zScatPlotIn.Labels.LabelY & StringTable.ReadString(566694) & zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.Labels.TextLabel1 = ""
		
		zScatPlotIn.Labels.TextLabel2 = ""
		
		zScatPlotIn.Labels.LabelS = ""
		
		zScatPlotIn.Labels.LabelM = ""
		
		zScatPlotIn.Labels.YVar = zScatPlotIn.Labels.LabelY
		
		zScatPlotIn.Labels.XVar = zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.OutMsg = zScatPlotIn.Labels.LabelT
		
		' LoadVariableInfo runs only after every caption has been filled in.
		zScatPlotIn.Labels.LoadVariableInfo(0, 0, 0)
		
		' Sized to the full row count so that every row could qualify; points are filled from
		' index 1 upward.
		ReDim zPlotArray(zScatPlotIn.NumRows)
		zNumPlotArrays = 0
		
		For zi = 1 To _options.Delay
			' For example, a row with YValue 2 and XValue -1 is skipped, and its slot is not
			' consumed.
			If _rows(zi).Loads.YValue >= 0 And _rows(zi).Loads.XValue >= 0 Then
				zNumPlotArrays = zNumPlotArrays + 1
				With zPlotArray(zNumPlotArrays)
					.F = 1
					.Group = _rows(zi).Revision
					.Text = _rows(zi).Stage.ToString
					.W = 1
					.X = _rows(zi).Loads.XValue
					.Y = _rows(zi).Loads.YValue
					.Z = _rows(zi).BaseValue
				End With
			End If
		Next
		
		' When no row qualifies, no dialog is shown and zWmfName.IdWmf keeps its earlier value.
		' Otherwise NumRows is cut to the number of filled points so the renderer ignores the
		' unused tail of the array.
		If zNumPlotArrays > 0 Then
			zScatPlotIn.NumRows = zNumPlotArrays
			zWmfName.IdWmf = 3
			With zWmfName.Wmf(zWmfName.IdWmf)
				PlotRenderer3.ShowScatterPlotDialog(zScatPlotIn, zPlotArray, .NumPlots, .WmfName, _panelObjects(_panelObjectIndex).V(0), _ownerPanel)
			End With
		End If
		
	End Sub
	''' <summary>
	''' zPlotNum picks which Constraints entry and which captions to use. zPlotVar sets the
	''' orientation: 0 puts Value on Y against SE on X, and 1 puts Value on X against the negated SE
	''' on Y.
	''' </summary>
	Private Sub BuildGroupedPlot(ByVal zPlotVar As Integer, ByVal zPlotNum As Integer, ByRef zWmfName As RegressionModule.WmfNameType)
		
		Dim zScatPlotIn As LegendStructures.SpInParmsType
		Dim zi As Integer
		Dim zNumPlotArrays As Integer
		Dim zPlotArray() As LegendStructures.PlotArrayType
		Dim zResid As Double
		
		zScatPlotIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
		zScatPlotIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
		zScatPlotIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
		zScatPlotIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
		zScatPlotIn.DataLabelVar = 1
		
		zScatPlotIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
		
		zScatPlotIn.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
		
		zScatPlotIn.Overlay = 0
		zScatPlotIn.NumGroups = _options.Decimals
		zScatPlotIn.NumRows = _options.Delay
		_options.Rounding = _options.Delay
		zScatPlotIn.RadiusVar = 1
		zScatPlotIn.ShowRadiusPct = 1
		
		ReDim zScatPlotIn.GroupName(zScatPlotIn.NumGroups)
		For zi = 1 To zScatPlotIn.NumGroups
			zScatPlotIn.GroupName(zi) = _options.Aliases(zi)
		Next
		
		' Keywords(zPlotNum) is only the default Z caption; plot numbers 1 to 3 replace it with
		' fixed strings.
		zScatPlotIn.Labels.LabelZ = _options.Keywords(zPlotNum)
		
		Dim zLabel As String = ""
		Select Case zPlotNum
			Case 1
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(247848)
				zLabel = StringTable.ReadString(1230412)
			Case 2
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(1216939)
				zLabel = StringTable.ReadString(1230441)
			Case 3
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(1216960)
				zLabel = StringTable.ReadString(1216960)
		End Select
		
		' A zPlotVar other than 0 or 1 leaves both axis captions unset. The points keep X and Y at
		' 0, and IdWmf is not changed.
		Select Case zPlotVar
			Case 0
				zScatPlotIn.Labels.LabelY = zLabel
				
				zScatPlotIn.Labels.LabelX = StringTable.ReadString(366056)
			Case 1
				zScatPlotIn.Labels.LabelX = zLabel
				
				zScatPlotIn.Labels.LabelY = StringTable.ReadString(1225746)
		End Select
		
		If _options.Decimals > 1 Then
			zScatPlotIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
		Else
			zScatPlotIn.Labels.GroupLabel = ""
		End If
		
		zScatPlotIn.Labels.LabelT = zScatPlotIn.Labels.LabelY & StringTable.ReadString(566694) & zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.Labels.TextLabel1 = ""
		
		zScatPlotIn.Labels.TextLabel2 = ""
		
		zScatPlotIn.Labels.LabelS = ""
		
		zScatPlotIn.Labels.LabelM = ""
		
		zScatPlotIn.Labels.YVar = zScatPlotIn.Labels.LabelY
		
		zScatPlotIn.Labels.XVar = zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.OutMsg = zScatPlotIn.Labels.LabelT
		
		zScatPlotIn.Labels.LoadVariableInfo(0, 0, 0)
		
		ReDim zPlotArray(zScatPlotIn.NumRows)
		zNumPlotArrays = 0
		
		For zi = 1 To _options.Delay
			' Rows whose SE is zero or negative are left out of the plot.
			zResid = _rows(zi).Constraints(zPlotNum).SE
			If zResid > 0 Then
				zNumPlotArrays = zNumPlotArrays + 1
				With zPlotArray(zNumPlotArrays)
					.F = 1
					.Group = _rows(zi).Revision
					.Text = _rows(zi).Stage.ToString
					.W = 1
					Select Case zPlotVar
						Case 0
							.Y = _rows(zi).Constraints(zPlotNum).Value
							.X = zResid
						Case 1
							.X = _rows(zi).Constraints(zPlotNum).Value
							' For example, with Value 0.4 and SE 0.1, orientation 0 gives the
							' point (0.1, 0.4) and orientation 1 gives (0.4, -0.1).
							.Y = -zResid
					End Select
					.Z = _rows(zi).BaseValue
				End With
			End If
		Next
		
		If zNumPlotArrays > 0 Then
			zScatPlotIn.NumRows = zNumPlotArrays
			' Each orientation writes to its own slot, so both plots can be kept side by side.
			Select Case zPlotVar
				Case 0
					zWmfName.IdWmf = 4
				Case 1
					zWmfName.IdWmf = 5
			End Select
			
			With zWmfName.Wmf(zWmfName.IdWmf)
				PlotRenderer3.ShowScatterPlotDialog(zScatPlotIn, zPlotArray, .NumPlots, .WmfName, _panelObjects(_panelObjectIndex).V(0), _ownerPanel)
			End With
		End If
	End Sub
	
	''' <summary>
	''' Unlike BuildGroupedPlot, zPlotVar here selects the Constraints entry and the Keywords
	''' caption, not the orientation. Each point is (1/SE, Value/SE).
	''' </summary>
	Private Sub BuildErrorPlot(ByVal zPlotVar As Integer, ByRef zWmfName As RegressionModule.WmfNameType)
		
		Dim zScatPlotIn As LegendStructures.SpInParmsType
		Dim zi As Integer
		Dim zNumPlotArrays As Integer
		Dim zPlotArray() As LegendStructures.PlotArrayType
		Dim zResid As Double
		
		zScatPlotIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
		zScatPlotIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
		zScatPlotIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
		zScatPlotIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
		zScatPlotIn.DataLabelVar = 1
		
		zScatPlotIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
		
		zScatPlotIn.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
		
		zScatPlotIn.Overlay = 0
		zScatPlotIn.NumGroups = _options.Decimals
		zScatPlotIn.NumRows = _options.Delay
		_options.Rounding = _options.Delay
		zScatPlotIn.RadiusVar = 1
		zScatPlotIn.ShowRadiusPct = 1
		
		ReDim zScatPlotIn.GroupName(zScatPlotIn.NumGroups)
		For zi = 1 To zScatPlotIn.NumGroups
			zScatPlotIn.GroupName(zi) = _options.Aliases(zi)
		Next
		zScatPlotIn.Labels.LabelX = StringTable.ReadString(1219596)
		zScatPlotIn.Labels.LabelY = StringTable.ReadString(1219633)
		
		' Keywords(zPlotVar) is the default Z caption; indices 1 to 3 are replaced with fixed
		' strings.
		zScatPlotIn.Labels.LabelZ = _options.Keywords(zPlotVar)
		Select Case zPlotVar
			Case 1
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(247848)
			Case 2
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(1216939)
			Case 3
				zScatPlotIn.Labels.LabelZ = StringTable.ReadString(1216960)
		End Select
		
		If _options.Decimals > 1 Then
			zScatPlotIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
		Else
			zScatPlotIn.Labels.GroupLabel = ""
		End If
		
		zScatPlotIn.Labels.LabelT = zScatPlotIn.Labels.LabelY & StringTable.ReadString(566694) & zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.Labels.TextLabel1 = ""
		
		zScatPlotIn.Labels.TextLabel2 = ""
		
		zScatPlotIn.Labels.LabelS = ""
		
		zScatPlotIn.Labels.LabelM = ""
		
		zScatPlotIn.Labels.YVar = zScatPlotIn.Labels.LabelY
		
		zScatPlotIn.Labels.XVar = zScatPlotIn.Labels.LabelX
		
		zScatPlotIn.OutMsg = zScatPlotIn.Labels.LabelT
		
		zScatPlotIn.Labels.LoadVariableInfo(0, 0, 0)
		
		ReDim zPlotArray(zScatPlotIn.NumRows)
		zNumPlotArrays = 0
		
		For zi = 1 To _options.Delay
			zResid = _rows(zi).Constraints(zPlotVar).SE
			' Requiring SE above zero keeps both divisions below finite.
			If zResid > 0 Then
				zNumPlotArrays = zNumPlotArrays + 1
				With zPlotArray(zNumPlotArrays)
					.F = 1
					.Group = _rows(zi).Revision
					.Text = _rows(zi).Stage.ToString
					.W = 1
					' For example, SE 0.5 and Value 1.2 give X = 2 and Y = 2.4.
					.X = 1 / zResid
					.Y = _rows(zi).Constraints(zPlotVar).Value / zResid
					.Z = _rows(zi).BaseValue
				End With
			End If
		Next
		
		If zNumPlotArrays > 0 Then
			zScatPlotIn.NumRows = zNumPlotArrays
			zWmfName.IdWmf = 2
			With zWmfName.Wmf(zWmfName.IdWmf)
				PlotRenderer3.ShowScatterPlotDialog(zScatPlotIn, zPlotArray, .NumPlots, .WmfName, _panelObjects(_panelObjectIndex).V(0), _ownerPanel)
			End With
		End If
	End Sub
	''' <summary>
	''' Sets up only the horizontal-axis state of _scatPlotMaker and the caption, title and export
	''' fields; nothing is drawn here.
	''' </summary>
	Private Sub InitializeHorizontalAxis(ByVal zPlotVar As Integer)
		
		_scatPlotMaker.HortAxisType = 0
		
		' A Sections value of 0 falls back to a fixed caption; any other value is used as an index
		' into _options.Factors.
		If _options.Sections = 0 Then
			_caption = StringTable.ReadString(525881)
		Else
			_caption = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
		End If
		_exportPath = _options.Keywords(zPlotVar)
		_title = ""
		' This gives one more group than the Build methods use, since they set NumGroups to
		' _options.Decimals alone.
		_scatPlotMaker.NumGroups = _options.Decimals + 1
		' As in the Build methods, the grouping factor's name is used only when there is more than
		' one group; otherwise a fixed string is used.
		If _options.Decimals > 1 Then
			_title = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
		Else
			_title = StringTable.ReadString(66319)
		End If
		
		_scatPlotMaker.HortAxisTextType = 0
		
		_scatPlotMaker.RowLabelsActive = -2
		
		_scatPlotMaker.GroupsActive = 1
		
	End Sub
End Class
End Namespace
