' Builds the working records for a Cox model and then prepares the model that is fitted to them.
' Each row that passes the filter is read and given a censor code, a weight, covariate values (X)
' and factor codes (CI), and is kept only if none of its model values are missing and its status
' is usable. While rows are read, counts, weight sums and time extremes are added up in Dataset.
' After reading, the records are trimmed and the factor codes are reindexed, then the terms,
' contrasts and design matrix are built. The records are then sorted, and the target variable's
' level count and term are found. Any error text is left in Dataset.Comment and ends the run
' early.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis
	
	Private Sub LoadRecords()
		Dim varIndex As Integer
		Dim row As Integer
		Dim valueIndex As Integer
		Dim covIndex As Integer
		Dim xIndex As Integer
		Dim factorIndex As Integer
		Dim catIndex As Integer
		Dim varPos As Integer
		Dim codeIndex As Integer
		Dim activeIndex As Integer
		Dim xdIndex As Integer
		Dim found As Boolean
		Dim dfIndex As Integer
		Dim dfVarIndex As Integer
		Dim varId As Integer
		Dim varNo As Integer
		Dim termVarId As Integer
		Dim termIndex As Integer
		Dim startIndex As Integer

		NoteText = ""
		' VarIndexMap(k) gives the dataset column of model variable k, so covariate k is read from
		' DataValues(VarIndexMap(k)).
		ReDim DataValues(MaxVarCount)
		ReDim VarIndexMap(Dataset.Mode)
		For varIndex = 1 To Dataset.Mode
			VarIndexMap(varIndex) = Dataset.ModelKind.Vars(varIndex).Var.VarNo
		Next varIndex
		' Cat is resized for each factor, so each run starts factor code lists from empty. Records
		' is sized for every row and trimmed once reading is done.
		ReDim Dataset.ModelKind.Cat(Dataset.MaxRetries)
		ReDim Records(RecordCount)
		Dataset.EventColumn = 0
		Dataset.Counts.Total = 0
		Dataset.Indent = 0
		Dataset.GroupSize = 0
		Dataset.ColumnOffset = 0
		Dataset.Alpha2 = 0
		Dataset.Beta = 0
		Dataset.Delta = 0
		Dataset.Gamma = 0
		Dataset.Epsilon = 0
		Dataset.WeightColumn = 0
		Dataset.ColumnWidth = 0

		' The running maxima (MinValue, Mean, MaxValue) start near -1.7E+308 and the minima (Skew,
		' Weight2, Kurtosis) start near +1.7E+308, so the first kept time replaces them.
		Dataset.MinValue = -1.7E+308
		Dataset.Mean = -1.7E+308
		Dataset.MaxValue = -1.7E+308
		Dataset.Skew = 1.7E+308
		Dataset.Weight2 = 1.7E+308
		Dataset.Kurtosis = 1.7E+308
		Dataset.Variance = -1.7E+308
		Dataset.Median = -1.7E+308
		Dataset.Residual = 1.7E+308
		Dataset.Sigma = 1.7E+308

		For row = 1 To RecordCount
			' On every 20th row, checks for cancellation and appends a progress note that ends
			' with the row number.
			If row Mod 20 = 0 Then
				ChartHelpers.PollForCancel()
				With Panel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(946235) + CStr(row))
				End With
			End If

			If FilterEvaluator.CanShowRow(row, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(row, Dataset.Mode, VariableValues, DataValues, MissingFlag)

				' The flag is recomputed from only the first MaxRetries + Version entries of
				' VariableValues, and stays 1 only if one of them is missing.
				If MissingFlag > 0 Then
					MissingFlag = 0
					For valueIndex = 1 To Dataset.MaxRetries + Dataset.Version
						If VariableValues(valueIndex).IsMissing Then
							MissingFlag = 1
							Exit For
						End If
					Next valueIndex
				End If

				' Censor codes are 1 for an event, 0 for censored and -1 for unusable. Without a
				' status column every row is an event. Otherwise the trimmed, upper-cased text is
				' compared with InputFile, then with DelimiterText, and then falls back to the Lag
				' setting.
				If Dataset.MinSampleSize = 0 Then
					CurrentCensor = 1
				Else
					CensorText = UCase(Trim(CStr(DataValues(Dataset.MinSampleSize))))

					If CensorText = "" Then
						CurrentCensor = -1
					ElseIf CensorText = Dataset.InputFile Then
						CurrentCensor = 1
					ElseIf CensorText = Dataset.DelimiterText Then
						CurrentCensor = 0

					ElseIf VariableValues(Dataset.MaxIterations).IsMissing Then
						CurrentCensor = -1
					Else
						Select Case Dataset.Lag
							Case 0
								CurrentCensor = 0
							Case 1
								CurrentCensor = 1
							Case Else
								CurrentCensor = -1
						End Select
					End If
				End If

				If Dataset.LineWidth > 0 Then
					CurrentWeight = DataValues(Dataset.LineWidth)
					If CurrentWeight < 0 Then CurrentWeight = 0
				Else
					CurrentWeight = 0
				End If

				'Record only if not missing and not censored missing
				If MissingFlag = 0 And CurrentCensor <> -1 Then
					' EventColumn and Counts.Total both count kept records and stay equal, so
					' Records(Counts.Total) below is this same record.
					Dataset.EventColumn = Dataset.EventColumn + 1
					Dataset.Counts.Total = Dataset.Counts.Total + 1
					With Records(Dataset.EventColumn)
						.Row = row

						.Censor = CurrentCensor
						Select Case CurrentCensor
							Case 0 'reset the time from censor values as necessary
								' Censored rows get Time 2 and events get Time 1. Time0 is always
								' 0, so Epsilon stays 0.
								.Time = 2
							Case 1
								.Time = 1
						End Select

						.Time0 = 0

						ReDim .X(Dataset.Version)
						ReDim .CI(Dataset.MaxRetries)
						If Dataset.Version > 0 Then
							For covIndex = 1 To Dataset.Version
								xIndex = covIndex
								.X(xIndex) = DataValues(VarIndexMap(covIndex))
							Next covIndex
						End If

						If Dataset.MaxRetries > 0 Then
							For factorIndex = 1 To Dataset.MaxRetries
								CurrentVar = factorIndex + Dataset.Version

								' Registers the raw factor value in that factor's code list (C,
								' NumC) and writes its code into this record's CI slot.
								ModelFitting.AddUniqueObject(DataValues(Dataset.ModelKind.Vars(CurrentVar).Var.VarNo), Dataset.ModelKind.Vars(CurrentVar).Var.DataType, Dataset.ModelKind.Cat(factorIndex).NumC, Dataset.ModelKind.Cat(factorIndex).C, Records(Dataset.Counts.Total).CI(factorIndex))
							Next factorIndex
						End If

						' A weight of zero or less keeps the record but sets its Censor to -1.
						' Such a record is counted only in WeightColumn and adds nothing to Delta.
						If Dataset.ColumnCount > 0 Then
							.Weight = DataValues(Dataset.ColumnCount)
							If .Weight <= 0 Then
								.Weight = 0
								.Censor = -1
							End If
						Else
							.Weight = 1
						End If

						' Gamma, Epsilon, WeightColumn and ColumnWidth are reset before the row
						' loop, so they hold only this run's totals.
						Dataset.Gamma = Dataset.Gamma + .Time * .Weight
						Dataset.Epsilon = Dataset.Epsilon + .Time0 * .Weight

						' Example: an event with weight 2 and a censored record with weight 3 give
						' Beta 2, Alpha2 3 and Delta 5.
						If Dataset.MinValue < .Time Then Dataset.MinValue = .Time
						If Dataset.Skew > .Time Then Dataset.Skew = .Time
						Select Case .Censor
							Case 0 'Censored
								Dataset.ColumnOffset = Dataset.ColumnOffset + 1
								Dataset.Alpha2 = Dataset.Alpha2 + .Weight
								Dataset.Delta = Dataset.Delta + .Weight
								If Dataset.MaxValue < .Time Then Dataset.MaxValue = .Time
								If Dataset.Kurtosis > .Time Then Dataset.Kurtosis = .Time

							Case 1 'Events
								Dataset.GroupSize = Dataset.GroupSize + 1
								Dataset.Beta = Dataset.Beta + .Weight
								Dataset.Delta = Dataset.Delta + .Weight
								If Dataset.Mean < .Time Then Dataset.Mean = .Time
								If Dataset.Weight2 > .Time Then Dataset.Weight2 = .Time

							Case -1
								Dataset.WeightColumn = Dataset.WeightColumn + 1
						End Select
					End With
				Else
					' Indent counts rows dropped for missing values or an unusable censor code,
					' and ColumnWidth counts rows rejected by the filter.
					Dataset.Indent = Dataset.Indent + 1
				End If
			Else
				Dataset.ColumnWidth = Dataset.ColumnWidth + 1
			End If
		Next row

		ChartHelpers.PollForCancel()

		' The run stops with a message when nothing was kept or the total event and censored
		' weight is not positive.
		If (Dataset.EventColumn <= 0 Or Dataset.Delta <= 0) Then
			Dataset.Comment = StringTable.ReadString(978530)

			Exit Sub
		End If

		'Trim data arrays as necessary
		ReDim Preserve Records(Dataset.EventColumn)

		'Find the category code frequencies for each Dfactor
		If Dataset.MaxRetries > 0 Then
			For catIndex = 1 To Dataset.MaxRetries
				varPos = catIndex + Dataset.Version
				' ReorderIndices fills CIS, which maps each raw code index to a reordered one. For
				' example, a record with CI 3 where CIS(3) is 1 ends up with CI 1.
				CellClassifier.ReorderIndices(Dataset.ModelKind.Cat(catIndex).NumC, Dataset.ModelKind.Cat(catIndex).C, Dataset.ModelKind.Cat(catIndex).CI, Dataset.ModelKind.Cat(catIndex).CIS, Dataset.ModelKind.Vars(varPos).Var)
				Dataset.ModelKind.Vars(varPos).NumLevels = Dataset.ModelKind.Cat(catIndex).NumC
			Next catIndex

			'change to a dependent category code index (1..I)
			For SubjectIndex = 1 To Dataset.EventColumn
				For codeIndex = 1 To Dataset.MaxRetries
					Records(SubjectIndex).CI(codeIndex) = Dataset.ModelKind.Cat(codeIndex).CIS(Records(SubjectIndex).CI(codeIndex))
				Next codeIndex
			Next SubjectIndex

			startIndex = 1
			ModelBuilder2.LoadCategories(startIndex, Dataset.Version, Dataset.MaxRetries, Dataset.Rank, CategoryInfo, Dataset.ModelKind)

		End If

		' Errors from building categories or terms are copied to Comment and end the run.
		If Len(Dataset.ModelKind.FormError) > 0 Then
			Dataset.Comment = Dataset.ModelKind.FormError
			Exit Sub
		End If
		ModelFitting.BuildTermsAndDesign(Dataset.ModelKind)
		If Len(Dataset.ModelKind.FormError) > 0 Then
			Dataset.Comment = Dataset.ModelKind.FormError
			Exit Sub
		End If

		ModelBuilder2.BuildContrastMatrices(Dataset.Version, Dataset.MaxRetries, Dataset.ModelKind)

		' Shift and NumActiveXs both take NumXs from the built design, and XDNum starts as the
		' identity 1..NumActiveXs.
		Dataset.Shift = Dataset.ModelKind.NumXs

		CoxComputation.BuildDesignMatrix(Dataset, Records)

		CurrentModel.NumActiveXs = Dataset.ModelKind.NumXs
		ReDim CurrentModel.XDNum(CurrentModel.NumActiveXs)
		For activeIndex = 1 To CurrentModel.NumActiveXs
			CurrentModel.XDNum(activeIndex) = activeIndex
		Next activeIndex

		' A Comment that is not empty at this point ends the run before sorting.
		If Len(Dataset.Comment) > 0 Then Exit Sub

		'Rebuild the Covariate WorkData arrays
		CoxComputation.SortByTime(Dataset.EventColumn, Dataset.StatusCode, Records)

		'Check for Categorical Depend. Comparative variable
		For xdIndex = 1 To CurrentModel.NumActiveXs
			' Exit For leaves only the inner loop. LevelsOfVar therefore ends up from the last
			' active X whose df lists the target variable, and is unchanged if none does.
			dfIndex = CurrentModel.XDNum(xdIndex)
			found = False
			With Dataset.ModelKind

				For dfVarIndex = 1 To .df(dfIndex).NumVars
					varId = .df(dfIndex).VarId(dfVarIndex)

					If .Vars(varId).Var.VarNo = TargetVarNo Then
						LevelsOfVar = .Vars(varId).NumLevels
						Exit For
					End If

				Next dfVarIndex

			End With
		Next xdIndex

		'Get Term Pointer to Categorical Depend Comparative Variable
		For termIndex = 1 To Dataset.ModelKind.NumTerms
			' Only each term's first variable is checked. TargetTermIndex keeps the last matching
			' term and is unchanged if none matches.
			termVarId = Dataset.ModelKind.Terms(termIndex).VarId(1)
			varNo = Dataset.ModelKind.Vars(termVarId).Var.VarNo

			If varNo = TargetVarNo Then
				TargetTermIndex = termIndex
			End If
		Next termIndex

	End Sub
End Class
End Namespace
