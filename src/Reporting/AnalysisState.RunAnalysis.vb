' Loads every cohort row into Cox regression records, classifying each as event, censored or
' invalid, and accumulates counts, weights and min/max times on _dataSet. Rows that fail the
' filter are counted as skipped, and rows with a missing model value are counted as missing. After
' the loop, category levels are reordered and remapped, model terms, contrasts and the design
' matrix are built, and the records are sorted by time. Any failure sets _dataSet.FormError and
' returns early, so callers must check it.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class AnalysisState
#Region "Basic"
	
	Private Sub RunAnalysis()
		ValueLabel = ""
		ReDim ReportData(BlockSize)
		' ValueIndices maps each model variable position to its column in ReportData, which the
		' covariate copy below reads.
		ReDim ValueIndices(_dataSet.NumVars)
		For PlotWidth = 1 To _dataSet.NumVars
			ValueIndices(PlotWidth) = _dataSet.ModelKind.Vars(PlotWidth).Var.VarNo
		Next PlotWidth
		' A fresh category array gives each run empty level lists for AddUniqueObject to fill.
		_dataSet.ModelKind.Cat = New LogLinearModels.MLCatType(_dataSet.NumCats) {}
		' The array is sized for every cohort row and trimmed to NumRows once the rows are
		' counted.
		_records = New CoxModels.CoxRegDataType(CohortCount) {}
		
		_dataSet.NumRows = 0
		_dataSet.Counts.Total = 0
		_dataSet.NumMissing = 0
		_dataSet.NumEvents = 0
		_dataSet.NumCensored = 0
		_dataSet.CensoredWeight = 0.0#
		_dataSet.EventWeight = 0.0#
		_dataSet.TotalWeight = 0.0#
		' Extreme sentinels let the first real time replace them; a kind with no rows keeps its
		' sentinel.
		_dataSet.MaxTime = - 1.7E+308
		_dataSet.MaxEventTime = - 1.7E+308
		_dataSet.MaxCensorTime = - 1.7E+308
		_dataSet.MinTime = 1.7E+308
		_dataSet.MinEventTime = 1.7E+308
		_dataSet.MinCensorTime = 1.7E+308
		_dataSet.MaxTime0 = - 1.7E+308
		_dataSet.MaxEventTime0 = - 1.7E+308
		_dataSet.MinTime0 = 1.7E+308
		_dataSet.MinEventTime0 = 1.7E+308
		
		For _rowIndex = 1 To CohortCount
			' Every 20 rows, the loop polls for cancellation and appends a progress note.
			If _rowIndex Mod 20 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(_rowIndex))
			End If
			If FilterEvaluator.CanShowRow(_rowIndex, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(_rowIndex, _dataSet.NumVars, Values, ReportData, MaxIterations)
				' A nonzero loader flag is narrowed: it becomes 1 only if one of the first
				' NumCats+NumXs values is missing.
				If MaxIterations > 0 Then
					MaxIterations = 0
					For PlotWidth = 1 To _dataSet.NumCats + _dataSet.NumXs
						If Values(PlotWidth).IsMissing Then
							MaxIterations = 1
							Exit For
						End If
					Next PlotWidth
				End If
				
				' RowCount holds the status: 1 for an event, 0 for censored, -1 for invalid. With
				' no censor variable, every row is an event.
				If _dataSet.CensorVar = 0 Then
					RowCount = 1
				Else
					' Text is trimmed and upper-cased before matching, so " event " becomes
					' "EVENT". Unmatched text falls back to CensorCode.
					TitleText = UCase(Trim(CStr(ReportData(_dataSet.CensorVar))))
					If TitleText = "" Then
						RowCount = - 1
					ElseIf TitleText = _dataSet.EventLabel Then 
						RowCount = 1
					ElseIf TitleText = _dataSet.CensorLabel Then 
						RowCount = 0
					Else
						If Values(_dataSet.CensorVarIndex).IsMissing Then
							RowCount = - 1
						ElseIf _dataSet.CensorCode = 0 Then 
							RowCount = 0
						ElseIf _dataSet.CensorCode = 1 Then 
							RowCount = 1
						Else
							RowCount = - 1
						End If
					End If
				End If
				
				If _dataSet.EntryTimeVar > 0 Then 
					Opacity = ReportData(_dataSet.EntryTimeVar)
					' Negative entry times are clamped to 0.
					If Opacity < 0 Then Opacity = 0
				Else 
					Opacity = 0
				End If
				
				If MaxIterations = 0 Then
					_dataSet.NumRows = _dataSet.NumRows + 1
					_dataSet.Counts.Total = _dataSet.Counts.Total + 1
					With _records(_dataSet.NumRows)
						.Row = _rowIndex
						.Censor = RowCount
						.Time = ReportData(_dataSet.TimeVar)
						' A time of zero or less marks the record invalid.
						If .Time <= 0 Then
							.Time = 0
							.Censor = - 1
						End If
						.Time0 = Opacity
						' Capping the entry time at the exit time keeps Time0 <= Time.
						If .Time < .Time0 Then .Time0 = .Time
						ReDim .X(_dataSet.NumXs)
						ReDim .CI(_dataSet.NumCats)
						If _dataSet.NumXs > 0 Then
							For PlotWidth = 1 To _dataSet.NumXs
								PlotHeight = PlotWidth
								.X(PlotHeight) = ReportData(ValueIndices(PlotWidth))
							Next PlotWidth
						End If
						If _dataSet.NumCats > 0 Then
							For PointSize = 1 To _dataSet.NumCats
								ZoomLevel = PointSize + _dataSet.NumXs
								' Counts.Total equals NumRows here because both grow together.
								' AddUniqueObject stores the row's level index in CI(PointSize).
								ModelFitting.AddUniqueObject(ReportData(_dataSet.ModelKind.Vars(ZoomLevel).Var.VarNo), _dataSet.ModelKind.Vars(ZoomLevel).Var.DataType, _dataSet.ModelKind.Cat(PointSize).NumC, _dataSet.ModelKind.Cat(PointSize).C, _records(_dataSet.Counts.Total).CI(PointSize))
							Next PointSize
						End If
						If _dataSet.WeightVar > 0 Then
							.Weight = ReportData(_dataSet.WeightVar)
							' A weight of zero or less also marks the record invalid.
							If .Weight <= 0.0# Then
								.Weight = 0.0#
								.Censor = - 1
							End If
						Else 
							.Weight = 1.0#
						End If
						_dataSet.TotalTimeWeight = _dataSet.TotalTimeWeight + .Time * .Weight
						_dataSet.TotalTime0Weight = _dataSet.TotalTime0Weight + .Time0 * .Weight
						If _dataSet.MaxTime < .Time Then _dataSet.MaxTime = .Time
						If _dataSet.MinTime > .Time Then _dataSet.MinTime = .Time
						' Invalid records stay in NumRows but add nothing to TotalWeight or to the
						' event and censor counts.
						Select Case .Censor
							Case 0
								_dataSet.NumCensored = _dataSet.NumCensored + 1
								_dataSet.CensoredWeight = _dataSet.CensoredWeight + .Weight
								_dataSet.TotalWeight = _dataSet.TotalWeight + .Weight
								If _dataSet.MaxCensorTime < .Time Then 
									_dataSet.MaxCensorTime = .Time
								End If
								If _dataSet.MinCensorTime > .Time Then 
									_dataSet.MinCensorTime = .Time
								End If
							Case 1
								_dataSet.NumEvents = _dataSet.NumEvents + 1
								_dataSet.EventWeight = _dataSet.EventWeight + .Weight
								_dataSet.TotalWeight = _dataSet.TotalWeight + .Weight
								If _dataSet.MaxEventTime < .Time Then 
									_dataSet.MaxEventTime = .Time
								End If
								If _dataSet.MinEventTime > .Time Then 
									_dataSet.MinEventTime = .Time
								End If
							Case - 1
								_dataSet.NumInvalid = _dataSet.NumInvalid + 1
						End Select
					End With
				Else
					_dataSet.NumMissing = _dataSet.NumMissing + 1
				End If
			Else
				_dataSet.RowsSkipped = _dataSet.RowsSkipped + 1
			End If
		Next _rowIndex
		
		ChartHelpers.PollForCancel()
		' The run fails if no row was kept or if all kept rows carry zero usable weight.
		If _dataSet.NumRows <= 0 Or _dataSet.TotalWeight <= 0 Then
			_dataSet.FormError = StringTable.ReadString(978530)
			Exit Sub
		End If
		ReDim Preserve _records(_dataSet.NumRows)
		
		If _dataSet.NumCats > 0 Then
			For PlotWidth = 1 To _dataSet.NumCats
				FontSize = PlotWidth + _dataSet.NumXs
				With _dataSet.ModelKind.Cat(PlotWidth)
					' ReorderIndices fills CIS, which maps each first-seen level index to its
					' reordered position. The loop below applies that map to every record.
					CellClassifier.ReorderIndices(.NumC, .C, .CI, .CIS, _dataSet.ModelKind.Vars(FontSize).Var)
				End With
				_dataSet.ModelKind.Vars(FontSize).NumLevels = _dataSet.ModelKind.Cat(PlotWidth).NumC
			Next PlotWidth
			For SliceCount = 1 To _dataSet.NumRows
				With _records(SliceCount)
					For PlotWidth = 1 To _dataSet.NumCats
						.CI(PlotWidth) = _dataSet.ModelKind.Cat(PlotWidth).CIS(.CI(PlotWidth))
					Next PlotWidth
				End With
			Next SliceCount
			
			Call ModelBuilder2.LoadCategories(1, _dataSet.NumXs, _dataSet.NumCats, _dataSet.NumInts, CategoryKind, _dataSet.ModelKind)
		End If
		
		' This check also catches an error already on ModelKind when there are no categories.
		If (Len(_dataSet.ModelKind.FormError) > 0) Then
			_dataSet.FormError = _dataSet.ModelKind.FormError
			Exit Sub
		End If
		
		Call ModelFitting.BuildTermsAndDesign(_dataSet.ModelKind)
		If Len(_dataSet.ModelKind.FormError) > 0 Then
			_dataSet.FormError = _dataSet.ModelKind.FormError
			Exit Sub
		End If
		Call ModelBuilder2.BuildContrastMatrices(_dataSet.NumXs, _dataSet.NumCats, _dataSet.ModelKind)
		_dataSet.NumModelXs = _dataSet.ModelKind.NumXs
		CoxComputation.BuildDesignMatrix(_dataSet, _records)
		_model.NumActiveXs = _dataSet.ModelKind.NumXs
		ReDim _model.XDNum(_model.NumActiveXs)
		' XDNum starts as the identity map, so every model column is active.
		For PlotWidth = 1 To _model.NumActiveXs
			_model.XDNum(PlotWidth) = PlotWidth
		Next PlotWidth
		If Len(_dataSet.FormError) > 0 Then Exit Sub
		' Sorting by time runs only after the design matrix has been built without error.
		CoxComputation.SortByTime(_dataSet.NumRows, _dataSet.SortMode, _records)
	End Sub
		
#End Region

End Class
End Namespace
