Namespace Reporting
Partial Module ModelConfigLoader

	''' <summary>
	''' Fills WorkingC from the current data rows. Any error is stored in .Work.FormError (or
	''' WorkingC.FormError for the block check) and the method exits early, leaving later fields
	''' unset.
	''' </summary>
	Public Sub LoadModelData(ByRef WorkingC As MixedModelData.ModelState, ByVal Req As String, ByRef PanelFrm As ZENDEZO.PanelFrm)

		Dim I_C As Integer
		Dim I As Integer

		Dim J As Integer
		Dim I_V As Integer
		Dim K As Integer
		Dim L As Integer
		Dim R As Integer
		Dim IY As Integer

		Dim ObsUsed As AnalysisModels.MLObsType
		Dim IReturn As Integer
		Dim ListCol As Integer
		Dim XToken As Double

		Dim AvailableLevels As Integer
		Dim XMean As Double

		Dim IRow As Integer
		Dim Y2 As Double
		Dim TotalRow As Integer
		Dim Y() As Double
		Dim YMean As Integer

		Dim Ccolh As Integer
		Dim JMiss As Integer

		Dim NumCol As Integer

		Dim FactorLevels As Integer
		Dim FacCol As Integer
		Dim ModelCat As LogLinearModels.MLCatType
		Dim MaxLevelCount As Integer
		Dim BlockY() As Double
		Dim SortIdx() As Integer
		Dim NumCats As Integer

		StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, StringTable.ReadString(824021))

		With WorkingC
			.Work.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
			If .Work.NumRows.Total < 1 Then
				.Work.FormError = StringTable.ReadString(1192951)
				Exit Sub
			End If
			'
			'---------------------------------------------------------------------------
			'   initialize accumulators
			'---------------------------------------------------------------------------
			'
			ReDim .Work.Mat.MinHold(.Work.Mdl.NumXVars)
			ReDim .Work.Mat.MaxHold(.Work.Mdl.NumXVars)
			XMean = 0#

			'
			ReDim .Work.XObs(.Work.MaxColUsed)

			TotalRow = 0
			ReDim .Work.Mdl.Cat(.Work.NumCXVars)

			ReDim .Work.ArrayData.RowUsed(.Work.NumRows.Total)
			ReDim .Work.ArrayData.RowNM(.Work.NumRows.Total)
			ReDim .Work.ArrayData.Row(.Work.NumRows.Total)
			ReDim .Work.ArrayData.RowNY(.Work.NumRows.Total)
			Y = New Double(.Work.NumRows.Total) {}

			.Work.NumRows.Filtered = 0
			.Work.NumRows.FMissing = 0
			.Work.NumRows.XMissing = 0
			.Work.NumRows.YMissing = 0
			.Work.NumRows.Used = 0
			For IRow = 1 To .Work.NumRows.Total
				' Every 100 rows, poll for cancellation and post a progress line, so long files
				' stay responsive.
				If IRow Mod 100 = 0 Then
					Call ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, StringTable.ReadString(946235) & IRow)
				End If

				'  check for filtered elements
				'
				If FilterEvaluator.CanShowRow(IRow, True) Then
					Call ProcDataHelpers.LoadRowValuesOrBlank(IRow, .Work.NumVars, .Work.Vt, .Work.XObs, NumCol)
					If .YVar.Var.VarNo > 0 Then
						.YVar.Var.Row = IRow
						Y2 = ProcDataHelpers.GetCellDouble(.YVar.Var)
					Else
						Y2 = IRow
					End If

					'check for highlighted missing
					If Y2 = -1.7E+308 Then
						JMiss = 1
					Else
						JMiss = 0
					End If
					'
					'	Initialize Missing Value Indicators
					'-----------------------------------------------------------------------
					IReturn = 0
					YMean = 0
					'
					'     Check X Variables for missing
					'-----------------------------------------------------------------------
					If NumCol <> 0 Then
						For I_V = 1 To .Work.Mdl.NumXVars
							If .Work.Vt(I_V).IsMissing Then
								IReturn = 1
								Exit For
							End If
						Next I_V

						'          Check for Missing Dependent Variable Value
						'-----------------------------------------------------------------------
						If IReturn = 0 Then
							If .Work.Vt(.Work.YPos).IsMissing Then
								YMean = 1
							End If
						End If
					End If

					'           Use Observation if No Missing X and Y Values
					'-----------------------------------------------------------------------
					If IReturn = 0 And YMean = 0 And JMiss = 0 Then
						' TotalRow and NumRows.Used advance together, so RowUsed, RowNM and Row
						' list the same source rows in the same order.
						TotalRow = TotalRow + 1
						Y(TotalRow) = Y2
						ObsUsed.Row = IRow
						ObsUsed.YMissing = YMean
						ObsUsed.CI = New Integer(.Work.NumCXVars) {}
						ObsUsed.X = New Double(.Work.NumNXVars) {}

						.Work.NumRows.Used = .Work.NumRows.Used + 1
						.Work.ArrayData.RowUsed(TotalRow) = IRow
						.Work.ArrayData.RowNM(.Work.NumRows.Used) = IRow
						.Work.ArrayData.Row(.Work.NumRows.Used) = IRow
						If .Work.NumNXVars > 0 Then
							For I_V = 1 To .Work.NumNXVars
								XToken = CDbl(.Work.XObs(.Work.Mdl.Vars(I_V).Var.VarNo))
								With .Work.Mdl.Vars(I_V)
									.Mean += XToken
									.MeanCnt += 1.0
								End With
								'' NO CENTERING
								ObsUsed.X(I_V) = XToken
								' The first kept row seeds min and max, so no starting value is
								' needed.
								If TotalRow > 1 Then
									If XToken < .Work.Mat.MinHold(I_V) Then
										.Work.Mat.MinHold(I_V) = XToken
									End If
									If XToken > .Work.Mat.MaxHold(I_V) Then
										.Work.Mat.MaxHold(I_V) = XToken
									End If
								Else
									.Work.Mat.MinHold(I_V) = XToken
									.Work.Mat.MaxHold(I_V) = XToken
								End If
							Next I_V
						End If

						If .Work.NumCXVars > 0 Then
							For I_V = 1 To .Work.NumCXVars
								FacCol = I_V + .Work.NumNXVars
								' For SubjectType 1, every kept row becomes its own category, with
								' C(n) = n. NumC then ends equal to the kept row count.
								If .Work.Mdl.Vars(FacCol).SubjectType = 1 Then
									With .Work.Mdl.Cat(I_V)
										.NumC += 1
										Ccolh = .NumC
										ReDim Preserve .C(Ccolh)
										.C(Ccolh) = Ccolh
									End With

								Else
									ListCol = .Work.Mdl.Vars(FacCol).Var.VarNo
									ModelFitting.AddUniqueObject(.Work.XObs(ListCol) _
										, .Work.Mdl.Vars(FacCol).Var.DataType _
										, .Work.Mdl.Cat(I_V).NumC _
										, .Work.Mdl.Cat(I_V).C _
										, ObsUsed.CI(I_V))

								End If

							Next I_V

						End If
					Else
						' Rows dropped for missing X, missing Y or the sentinel are all counted
						' here. YMissing stays 0, so RowNY is cut to length 0 below.
						.Work.NumRows.XMissing += 1
					End If
				Else
					.Work.NumRows.Filtered += 1
				End If
			Next IRow

			' does the file contain a positive number of rows, and enough to fit the model?
			If .Work.NumRows.Used < 2 Then
				.Work.FormError = StringTable.ReadString(1215166)
				Exit Sub
			End If

			''''''''''''''''''''''''''''''''''
			'Compute mean values of X variables
			''''''''''''''''''''''''''''''''''

			For I_C = 1 To .Work.NumNXVars
				' divide means by number of observations in computing
				If .Work.Mdl.Vars(I_C).MeanCnt > 0 Then
					.Work.Mdl.Vars(I_C).Mean /= .Work.Mdl.Vars(I_C).MeanCnt
				End If

				'       Check for Constants - Updated 11/9/89
				'------------------------------------------------------------------------
				If .Work.Mat.MinHold(I_C) = .Work.Mat.MaxHold(I_C) Then
					.Work.FormError = StringTable.ReadString(1193132) & .Work.Mdl.VLab(I_C) & StringTable.ReadString(1193209)
					Exit Sub
				End If
			Next I_C

			.Work.Nobs = TotalRow
			' Trim Y to the kept rows so distinct values come only from real data.
			ReDim Preserve Y(TotalRow)

			Call ChartHelpers.ExtractDistinctValues(TotalRow, Y, .NumYVals, .YVals)

			'  reallocate row stuff
			'-----------------------------------------------------------------------
			ReDim Preserve .Work.ArrayData.RowUsed(TotalRow)
			ReDim Preserve .Work.ArrayData.RowNM(.Work.NumRows.Used)
			ReDim Preserve .Work.ArrayData.Row(.Work.NumRows.Used)
			ReDim Preserve .Work.ArrayData.RowNY(.Work.NumRows.YMissing)
			' set up categorical variables
			For I_C = 1 To .Work.NumCXVars
				FacCol = I_C + .Work.NumNXVars      ' position of categorical variable in list of variables
				Call CellClassifier.ReorderIndices(.Work.Mdl.Cat(I_C).NumC _
					, .Work.Mdl.Cat(I_C).C _
					, .Work.Mdl.Cat(I_C).CI _
					, .Work.Mdl.Cat(I_C).CIS _
					, .Work.Mdl.Vars(FacCol).Var)
				.Work.Mdl.Vars(FacCol).NumLevels = .Work.Mdl.Cat(I_C).NumC
			Next
			' LoadCategories may set .Work.FormError, which is copied to the model before exiting.
			Call RegressionEngine.LoadCategories(1, .Work.NumNXVars, .Work.NumCXVars, .Work.YPos, ModelCat, .Work.Mdl)
			If Len(.Work.FormError) > 0 Then
				.Work.Mdl.FormError = .Work.FormError
				Exit Sub
			End If

			ReDim .MCollection(.Work.NumRows.Used)

			' set up sums for variance and mean
			ListCol = .Work.YVars(1).Var.VarNo            ' find column that response variable is stored in
			Dim YLeaveOutMean = 0.0
			Dim YLeaveOutVar = 0.0
			Dim YLeaveOutNum As Double = 0
			' store all the values
			For I_V = 1 To .Work.NumRows.Used
				' XObs holds only the last row loaded in the first pass, so each kept row is
				' reloaded here.
				IRow = .Work.ArrayData.RowNM(I_V)
				Call ProcDataHelpers.LoadRowValuesOrBlank(IRow, .Work.NumVars, .Work.Vt, .Work.XObs, NumCol)
				If .YVar.Var.VarNo > 0 Then
					.YVar.Var.Row = IRow
					Y2 = ProcDataHelpers.GetCellDouble(.YVar.Var)
				Else
					Y2 = IRow
				End If

				' set up dimensions of arrays to hold independent variables and corresponding dimension numbers
				With .MCollection(I_V)
					ReDim .Indices(WorkingC.Work.NumCXVars)
					ReDim .Values(WorkingC.Work.NumNXVars)
					.Indices(0) = IRow
					.[End] = IRow
					' Values(0) comes from the YVars(1) column, while Weight is Y2. With no
					' response variable, Y2 is the row number.
					.Values(0) = CDbl(WorkingC.Work.XObs(ListCol))   ' save Y value
					.Weight = Y2

					YLeaveOutNum = YLeaveOutNum + 1.0
					YLeaveOutMean = YLeaveOutMean + .Values(0)
					YLeaveOutVar = YLeaveOutVar + (.Values(0) * .Values(0))

					For K = 1 To WorkingC.Work.NumNXVars
						.Values(K) = CDbl(WorkingC.Work.XObs(WorkingC.Work.Mdl.Vars(K).Var.VarNo))
					Next K

					For K = 1 To WorkingC.Work.NumCXVars
						L = K + WorkingC.Work.NumNXVars
						If WorkingC.Work.Mdl.Vars(L).SubjectType <> 1 Then
							J = WorkingC.Work.Mdl.Vars(L).Var.VarNo
							' convert .XObs(J) into .Indices(K) so that it matches the values in .Mdl.Cat(K).C.
							If IsNumeric(WorkingC.Work.XObs(J)) Then
								WorkingC.Work.XObs(J) = SpecialFunctions.ToDouble2(WorkingC.Work.XObs(J))
							End If
							ModelFitting.AddUniqueObject(WorkingC.Work.XObs(J) _
								, WorkingC.Work.Mdl.Vars(L).Var.DataType _
								, WorkingC.Work.Mdl.Cat(K).NumC _
								, WorkingC.Work.Mdl.Cat(K).C _
								, FactorLevels)
							' FactorLevels is the level index that AddUniqueObject returns for
							' this value in Cat(K).C.
							.Indices(K) = FactorLevels
						Else
							' Uses the row position, matching the C(n) = n categories built in the
							' first pass.
							.Indices(K) = I_V
						End If
					Next K
				End With
			Next I_V

			'' set up the variance of the Y values
			''----------------------------------------------------------
			If (YLeaveOutNum > 1) Then
				YLeaveOutMean = YLeaveOutMean / YLeaveOutNum
				' Sum of squares minus n times the squared mean. For 1, 2, 3: 14 − 3·4 = 2, so the
				' variance is 2/3. A zero result (all equal) or a negative one (rounding) falls
				' back to 1.0.
				YLeaveOutVar = YLeaveOutVar - YLeaveOutNum * YLeaveOutMean * YLeaveOutMean
				If YLeaveOutVar > 0 Then
					.YVariance = YLeaveOutVar / YLeaveOutNum
				Else
					.YVariance = 1.0
				End If
			Else
				.YVariance = 1.0
			End If


			'' set up number of levels for all class variables
			''------------------------------------------------------
			.NumLevelsDependentVar = .Work.Mdl.Cat(.CatCntrlVar).NumC

			' Only slot 1 is filled.
			For IRow = 1 To 1
				If .CatSlopesId(IRow) > 0 Then
					.FLevelsUsed(IRow) = .Work.Mdl.Cat(.CatSlopesId(IRow)).NumC
				Else
					.FLevelsUsed(IRow) = 1
				End If
			Next IRow

			'' collect the rows at each response level
			''------------------------------------------------
			ReDim .MCollectionAtLevelDV(.NumLevelsDependentVar)
			For IRow = 1 To .Work.NumRows.Used
				' The control factor's level index picks the bucket. BlockId counts the rows
				' already in that bucket.
				AvailableLevels = .MCollection(IRow).Indices(.CatCntrlVar)
				With .MCollectionAtLevelDV(AvailableLevels)
					.BlockId += 1
					ReDim Preserve .BlockCols(.BlockId)
					.BlockCols(.BlockId) = IRow
				End With
			Next IRow

			'' without a response variable the Y values are the rank numbers
			''------------------------------------------------
			If .YVar.Var.VarNo = 0 Then
				' With no response, the ranks run from 1 to the largest bucket size, so every
				' bucket's ranks appear in YVals.
				MaxLevelCount = 0
				For I = 1 To .NumLevelsDependentVar
					If MaxLevelCount < .MCollectionAtLevelDV(I).BlockId Then
						MaxLevelCount = .MCollectionAtLevelDV(I).BlockId
					End If
				Next I
				.NumYVals = MaxLevelCount
				.YVals = New Double(MaxLevelCount) {}
				For I = 1 To MaxLevelCount
					.YVals(I) = I
				Next I
			End If

			'' set up the sorted rows at each response level
			''--------------------------------------------------------
			For I = 1 To .NumLevelsDependentVar
				With .MCollectionAtLevelDV(I)
					.BlockRows = New Integer(.BlockId) {}
					.BlockWeight = New Double(.BlockId) {}
					BlockY = New Double(.BlockId) {}
					For R = 1 To .BlockId
						IRow = .BlockCols(R)
						If WorkingC.YVar.Var.VarNo > 0 Then
							BlockY(R) = WorkingC.MCollection(IRow).Weight
						Else
							' Ranks follow bucket order and are written back to Weight.
							BlockY(R) = R
							WorkingC.MCollection(IRow).Weight = R
						End If

						If R = 1 Then
							Select Case WorkingC.FLevelsUsed(0)
								Case 0
									.BlockLeft = 0
									.BlockRight = 0
								Case 1
									.BlockLeft = WorkingC.MCollection(IRow).Indices(WorkingC.CatSlopesId(1))
									.BlockRight = 0
								Case Else
									.BlockLeft = 0
									.BlockRight = 0
							End Select
						End If
					Next R

					' A bucket with more rows than distinct Y values is rejected.
					If .BlockId > WorkingC.NumYVals Then
						WorkingC.FormError = StringTable.ReadString(1245189)
						Exit Sub
					End If

					' SortIdx(R) is the position of the R-th smallest BlockY. For BlockY = 5, 2,
					' 9, SortIdx is 2, 1, 3 and BlockWeight becomes 2, 5, 9.
					ArraySorter.ArgSortDoubles(.BlockId, BlockY, SortIdx)
					.BlockOffsets = New Integer(.BlockId) {}
					For R = 1 To .BlockId
						K = SortIdx(R)
						.BlockRows(R) = .BlockCols(K)
						.BlockWeight(R) = BlockY(K)
						' BlockOffsets is the 1-based position of the weight in YVals. It stays 0
						' when there is no exact match.
						For IY = 1 To WorkingC.NumYVals
							If .BlockWeight(R) = WorkingC.YVals(IY) Then
								.BlockOffsets(R) = IY
								Exit For
							End If
						Next IY
					Next R
				End With
			Next I

			' types and values of base categorical variables
			For K = 1 To .Work.NumCXVars
				With .Work.Mdl.Vars(K + .Work.NumNXVars)
					NumCats = WorkingC.Work.Mdl.Cat(K).NumC
					.MxM.Class_Item.NumCat = NumCats
					.MxM.Class_Item.Cat = New String(NumCats) {}
					For J = 1 To NumCats
						.MxM.Class_Item.Cat(J) = CStr(WorkingC.Work.Mdl.Cat(K).C(J))
						' The base category name is matched case-insensitively.
						If UCase(.MxM.Class_Item.Cat(J)) = UCase(.MxM.Class_Item.Base) Then
							.MxM.Class_Item.BaseId = J
						End If
					Next J

					' C_Type 0–2 and 3 fix the base position and override a name match. Type 4
					' keeps the name match and defaults to 1. Types 5–7 store negative codes.
					Select Case .MxM.Class_Item.C_Type
						Case 0
							.MxM.Class_Item.BaseId = 1
						Case 1
							.MxM.Class_Item.BaseId = 2
						Case 2
							.MxM.Class_Item.BaseId = 3
						Case 3
							.MxM.Class_Item.BaseId = .MxM.Class_Item.NumCat
						Case 4
							If .MxM.Class_Item.BaseId = 0 Then
								.MxM.Class_Item.BaseId = 1
							End If
						Case 5
							.MxM.Class_Item.BaseId = -1
						Case 6
							.MxM.Class_Item.BaseId = -2
						Case 7
							.MxM.Class_Item.BaseId = -3
					End Select

					' Caps the base at the last level. For example, C_Type 2 on a two-level factor
					' gives 3, which becomes 2. Negative codes pass through unchanged.
					If .MxM.Class_Item.BaseId > .MxM.Class_Item.NumCat Then
						.MxM.Class_Item.BaseId = .MxM.Class_Item.NumCat
					End If
				End With
			Next K
		End With
	End Sub

End Module
End Namespace
