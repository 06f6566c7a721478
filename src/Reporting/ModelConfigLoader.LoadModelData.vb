' Builds a mixed-model state from the worksheet rows in two passes, with progress notes written to
' the panel's notes box. The first pass filters rows, drops any with a missing X, Y or sentinel
' value, gathers X sums and ranges, and collects the category levels. After the means, constant
' checks, distinct Y values and category setup, the second pass reloads each kept row into
' MCollection with numeric values and level indices. Those rows are then grouped by the level at
' SubjectPos, sorted by Y within each group and mapped to positions in YVals. Last, each
' categorical variable gets its level labels and base level.
Namespace Reporting
Partial Module ModelConfigLoader

	''' <summary>
	''' Fills WorkingC from the current data rows. Any error is stored in .Proc.FormError (or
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
			' Every per-row array below is sized from this count and indexed from 1, so a count
			' below 1 stops here before anything is allocated.
			.Proc.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
			If .Proc.NumRows.Total < 1 Then
				.Proc.FormError = StringTable.ReadString(1192951)
				Exit Sub
			End If
			'
			'---------------------------------------------------------------------------
			'   initialize accumulators
			'---------------------------------------------------------------------------
			'
			ReDim .Proc.Mat.MinHold(.Proc.Mdl.NumXVars)
			ReDim .Proc.Mat.MaxHold(.Proc.Mdl.NumXVars)
			XMean = 0#

			'
			ReDim .Proc.XObs(.Proc.MaxColUsed)

			TotalRow = 0
			ReDim .Proc.Mdl.Cat(.Proc.NumCXVars)

			ReDim .Proc.ArrayData.RowUsed(.Proc.NumRows.Total)
			ReDim .Proc.ArrayData.RowNM(.Proc.NumRows.Total)
			ReDim .Proc.ArrayData.Row(.Proc.NumRows.Total)
			ReDim .Proc.ArrayData.RowNY(.Proc.NumRows.Total)
			Y = New Double(.Proc.NumRows.Total) {}

			.Proc.NumRows.Filtered = 0
			.Proc.NumRows.FMissing = 0
			.Proc.NumRows.XMissing = 0
			.Proc.NumRows.YMissing = 0
			.Proc.NumRows.Used = 0
			' First pass; TotalRow and NumRows.Used go up together, so both end equal to the
			' number of kept rows.
			For IRow = 1 To .Proc.NumRows.Total
				' Every 100th row gives a chance to cancel and writes the row number to the notes.
				If IRow Mod 100 = 0 Then
					Call ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, StringTable.ReadString(946235) & IRow)
				End If

				'  check for filtered elements
				'
				If FilterEvaluator.CanShowRow(IRow, True) Then
					Call ProcDataHelpers.LoadRowValuesOrBlank(IRow, .Proc.NumVars, .Proc.Vt, .Proc.XObs, NumCol)
					If .YVar.Var.VarNo > 0 Then
						.YVar.Var.Row = IRow
						Y2 = ProcDataHelpers.GetCellDouble(.YVar.Var)
					Else
						' With no response variable the row number becomes the Y value, which is
						' what gives rank numbers later on.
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
						For I_V = 1 To .Proc.Mdl.NumXVars
							If .Proc.Vt(I_V).IsMissing Then
								IReturn = 1
								Exit For
							End If
						Next I_V

						'          Check for Missing Dependent Variable Value
						'-----------------------------------------------------------------------
						If IReturn = 0 Then
							If .Proc.Vt(.Proc.YPos).IsMissing Then
								YMean = 1
							End If
						End If
					End If

					'           Use Observation if No Missing X and Y Values
					'-----------------------------------------------------------------------
					If IReturn = 0 And YMean = 0 And JMiss = 0 Then
						TotalRow = TotalRow + 1
						Y(TotalRow) = Y2
						ObsUsed.Row = IRow
						ObsUsed.YMissing = YMean
						ObsUsed.CI = New Integer(.Proc.NumCXVars) {}
						ObsUsed.X = New Double(.Proc.NumNXVars) {}

						.Proc.NumRows.Used = .Proc.NumRows.Used + 1
						.Proc.ArrayData.RowUsed(TotalRow) = IRow
						.Proc.ArrayData.RowNM(.Proc.NumRows.Used) = IRow
						.Proc.ArrayData.Row(.Proc.NumRows.Used) = IRow
						If .Proc.NumNXVars > 0 Then
							For I_V = 1 To .Proc.NumNXVars
								XToken = CDbl(.Proc.XObs(.Proc.Mdl.Vars(I_V).Var.VarNo))
								With .Proc.Mdl.Vars(I_V)
									.Mean += XToken
									.MeanCnt += 1.0
								End With
								'' NO CENTERING
								ObsUsed.X(I_V) = XToken
								' The first kept row seeds both the minimum and the maximum, and
								' later rows widen the range.
								If TotalRow > 1 Then
									If XToken < .Proc.Mat.MinHold(I_V) Then
										.Proc.Mat.MinHold(I_V) = XToken
									End If
									If XToken > .Proc.Mat.MaxHold(I_V) Then
										.Proc.Mat.MaxHold(I_V) = XToken
									End If
								Else
									.Proc.Mat.MinHold(I_V) = XToken
									.Proc.Mat.MaxHold(I_V) = XToken
								End If
							Next I_V
						End If

						If .Proc.NumCXVars > 0 Then
							For I_V = 1 To .Proc.NumCXVars
								FacCol = I_V + .Proc.NumNXVars
								' A subject-type variable gets a new level for every kept row,
								' numbered 1, 2, 3 in row order, instead of being matched by
								' value.
								If .Proc.Mdl.Vars(FacCol).SubjectType = 1 Then
									With .Proc.Mdl.Cat(I_V)
										.NumC += 1
										Ccolh = .NumC
										ReDim Preserve .C(Ccolh)
										.C(Ccolh) = Ccolh
									End With

								Else
									ListCol = .Proc.Mdl.Vars(FacCol).Var.VarNo
									' Adds the cell value to the level list if it is new and
									' returns its level index in ObsUsed.CI.
									ModelFitting.AddUniqueObject(.Proc.XObs(ListCol) _
										, .Proc.Mdl.Vars(FacCol).Var.DataType _
										, .Proc.Mdl.Cat(I_V).NumC _
										, .Proc.Mdl.Cat(I_V).C _
										, ObsUsed.CI(I_V))

								End If

							Next I_V

						End If
					Else
						.Proc.NumRows.XMissing += 1
					End If
				Else
					.Proc.NumRows.Filtered += 1
				End If
			Next IRow

			' does the file contain a positive number of rows, and enough to fit the model?
			If .Proc.NumRows.Used < 2 Then
				.Proc.FormError = StringTable.ReadString(1215166)
				Exit Sub
			End If

			''''''''''''''''''''''''''''''''''
			'Compute mean values of X variables
			''''''''''''''''''''''''''''''''''

			For I_C = 1 To .Proc.NumNXVars
				' divide means by number of observations in computing
				If .Proc.Mdl.Vars(I_C).MeanCnt > 0 Then
					' Turns the running sum from the first pass into a mean, and skips a variable
					' that had no observations.
					.Proc.Mdl.Vars(I_C).Mean /= .Proc.Mdl.Vars(I_C).MeanCnt
				End If

				'       Check for Constants - Updated 11/9/89
				'------------------------------------------------------------------------
				If .Proc.Mat.MinHold(I_C) = .Proc.Mat.MaxHold(I_C) Then
					.Proc.FormError = StringTable.ReadString(1193132) & .Proc.Mdl.VLab(I_C) & StringTable.ReadString(1193209)
					Exit Sub
				End If
			Next I_C

			.Proc.Nobs = TotalRow
			ReDim Preserve Y(TotalRow)

			' Fills NumYVals and YVals from the kept Y values; without a response variable these
			' are row numbers and get replaced further down.
			Call ChartHelpers.ExtractDistinctValues(TotalRow, Y, .NumYVals, .YVals)

			'  reallocate row stuff
			'-----------------------------------------------------------------------
			ReDim Preserve .Proc.ArrayData.RowUsed(TotalRow)
			ReDim Preserve .Proc.ArrayData.RowNM(.Proc.NumRows.Used)
			ReDim Preserve .Proc.ArrayData.Row(.Proc.NumRows.Used)
			' RowNY is cut to YMissing entries, which is zero after the first pass.
			ReDim Preserve .Proc.ArrayData.RowNY(.Proc.NumRows.YMissing)
			' set up categorical variables
			For I_C = 1 To .Proc.NumCXVars
				FacCol = I_C + .Proc.NumNXVars      ' position of categorical variable in list of variables
				' Reorders each variable's level list before the second pass, so the indices
				' assigned there follow the reordered C.
				Call CellClassifier.ReorderIndices(.Proc.Mdl.Cat(I_C).NumC _
					, .Proc.Mdl.Cat(I_C).C _
					, .Proc.Mdl.Cat(I_C).CI _
					, .Proc.Mdl.Cat(I_C).CIS _
					, .Proc.Mdl.Vars(FacCol).Var)
				.Proc.Mdl.Vars(FacCol).NumLevels = .Proc.Mdl.Cat(I_C).NumC
			Next
			' LoadCategories may set .Proc.FormError, which is copied to the model before exiting.
			Call RegressionEngine.LoadCategories(1, .Proc.NumNXVars, .Proc.NumCXVars, .Proc.YPos, ModelCat, .Proc.Mdl)
			If Len(.Proc.FormError) > 0 Then
				.Proc.Mdl.FormError = .Proc.FormError
				Exit Sub
			End If

			ReDim .MCollection(.Proc.NumRows.Used)

			' set up sums for variance and mean
			ListCol = .Proc.YVars(1).Var.VarNo            ' find column that response variable is stored in
			Dim YLeaveOutMean = 0.0
			Dim YLeaveOutVar = 0.0
			Dim YLeaveOutNum As Double = 0
			' store all the values
			For I_V = 1 To .Proc.NumRows.Used
				IRow = .Proc.ArrayData.RowNM(I_V)
				Call ProcDataHelpers.LoadRowValuesOrBlank(IRow, .Proc.NumVars, .Proc.Vt, .Proc.XObs, NumCol)
				If .YVar.Var.VarNo > 0 Then
					.YVar.Var.Row = IRow
					Y2 = ProcDataHelpers.GetCellDouble(.YVar.Var)
				Else
					Y2 = IRow
				End If

				' set up dimensions of arrays to hold independent variables and corresponding dimension numbers
				With .MCollection(I_V)
					ReDim .Indices(WorkingC.Proc.NumCXVars)
					ReDim .Values(WorkingC.Proc.NumNXVars)
					.Indices(0) = IRow
					.[End] = IRow
					' Index 0 of Values holds Y, and indices 1 to NumNXVars hold the numeric X
					' values.
					.Values(0) = CDbl(WorkingC.Proc.XObs(ListCol))   ' save Y value
					.Weight = Y2

					YLeaveOutNum = YLeaveOutNum + 1.0
					YLeaveOutMean = YLeaveOutMean + .Values(0)
					YLeaveOutVar = YLeaveOutVar + (.Values(0) * .Values(0))

					For K = 1 To WorkingC.Proc.NumNXVars
						.Values(K) = CDbl(WorkingC.Proc.XObs(WorkingC.Proc.Mdl.Vars(K).Var.VarNo))
					Next K

					For K = 1 To WorkingC.Proc.NumCXVars
						L = K + WorkingC.Proc.NumNXVars
						If WorkingC.Proc.Mdl.Vars(L).SubjectType <> 1 Then
							J = WorkingC.Proc.Mdl.Vars(L).Var.VarNo
							' convert .XObs(J) into .Indices(K) so that it matches the values in .Mdl.Cat(K).C.
							If IsNumeric(WorkingC.Proc.XObs(J)) Then
								WorkingC.Proc.XObs(J) = SpecialFunctions.ToDouble2(WorkingC.Proc.XObs(J))
							End If
							ModelFitting.AddUniqueObject(WorkingC.Proc.XObs(J) _
								, WorkingC.Proc.Mdl.Vars(L).Var.DataType _
								, WorkingC.Proc.Mdl.Cat(K).NumC _
								, WorkingC.Proc.Mdl.Cat(K).C _
								, FactorLevels)
							.Indices(K) = FactorLevels
						Else
							' A subject-type variable's index is the row's position among kept
							' rows, which is the level number the first pass gave that row.
							.Indices(K) = I_V
						End If
					Next K
				End With
			Next I_V

			'' set up the variance of the Y values
			''----------------------------------------------------------
			If (YLeaveOutNum > 1) Then
				YLeaveOutMean = YLeaveOutMean / YLeaveOutNum
				' Sum of squares minus n times the squared mean; for Y values 1, 2 and 3 this is
				' 14 - 3*4 = 2, and dividing by n gives a variance of about 0.667.
				YLeaveOutVar = YLeaveOutVar - YLeaveOutNum * YLeaveOutMean * YLeaveOutMean
				If YLeaveOutVar > 0 Then
					.YVariance = YLeaveOutVar / YLeaveOutNum
				Else
					' A zero or negative result (all Y equal, or rounding) falls back to 1, as
					' does having fewer than two values.
					.YVariance = 1.0
				End If
			Else
				.YVariance = 1.0
			End If


			'' set up number of levels for all class variables
			''------------------------------------------------------
			.NumLevelsDependentVar = .Proc.Mdl.Cat(.SubjectPos).NumC

			' Only entry 1 is set: it is the level count of the categorical variable at
			' SubjectIndex(1), or 1 when that index is 0.
			For IRow = 1 To 1
				If .SubjectIndex(IRow) > 0 Then
					.SubjectFlags(IRow) = .Proc.Mdl.Cat(.SubjectIndex(IRow)).NumC
				Else
					.SubjectFlags(IRow) = 1
				End If
			Next IRow

			'' collect the rows at each response level
			''------------------------------------------------
			ReDim .MCollectionAtLevelDV(.NumLevelsDependentVar)
			For IRow = 1 To .Proc.NumRows.Used
				' Groups the kept rows by their level at SubjectPos; BlockId counts the rows in
				' each group, and BlockCols holds their MCollection positions.
				AvailableLevels = .MCollection(IRow).Indices(.SubjectPos)
				With .MCollectionAtLevelDV(AvailableLevels)
					.BlockId += 1
					ReDim Preserve .BlockCols(.BlockId)
					.BlockCols(.BlockId) = IRow
				End With
			Next IRow

			'' without a response variable the Y values are the rank numbers
			''------------------------------------------------
			If .YVar.Var.VarNo = 0 Then
				' Without a response variable, YVals becomes 1 to the size of the largest group;
				' for groups of 4 and 6 rows that is 1 to 6.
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
							' With a response variable a row's Weight is its Y; otherwise the
							' row's rank within its group is both the sort key and the new Weight.
							BlockY(R) = WorkingC.MCollection(IRow).Weight
						Else
							BlockY(R) = R
							WorkingC.MCollection(IRow).Weight = R
						End If

						If R = 1 Then
							' Only the group's first row sets the block bounds, and only a flag of
							' 1 puts a nonzero value in BlockLeft.
							Select Case WorkingC.SubjectFlags(0)
								Case 0
									.BlockLeft = 0
									.BlockRight = 0
								Case 1
									.BlockLeft = WorkingC.MCollection(IRow).Indices(WorkingC.SubjectIndex(1))
									.BlockRight = 0
								Case Else
									.BlockLeft = 0
									.BlockRight = 0
							End Select
						End If
					Next R

					' A group with more rows than there are distinct Y values stops the load, with
					' the error stored on WorkingC itself rather than on .Proc.
					If .BlockId > WorkingC.NumYVals Then
						WorkingC.FormError = StringTable.ReadString(1245189)
						Exit Sub
					End If

					' SortIdx(R) gives the group position of the value in sorted place R, and
					' BlockRows and BlockWeight are rebuilt in that order.
					ArraySorter.ArgSortDoubles(.BlockId, BlockY, SortIdx)
					.BlockOffsets = New Integer(.BlockId) {}
					For R = 1 To .BlockId
						K = SortIdx(R)
						.BlockRows(R) = .BlockCols(K)
						.BlockWeight(R) = BlockY(K)
						For IY = 1 To WorkingC.NumYVals
							' BlockOffsets holds the position in YVals of an exact match for the
							' weight; for example, a weight of 2.5 with YVals 1, 2.5, 4 gives 2,
							' and a weight with no match leaves 0.
							If .BlockWeight(R) = WorkingC.YVals(IY) Then
								.BlockOffsets(R) = IY
								Exit For
							End If
						Next IY
					Next R
				End With
			Next I

			' types and values of base categorical variables
			For K = 1 To .Proc.NumCXVars
				With .Proc.Mdl.Vars(K + .Proc.NumNXVars)
					NumCats = WorkingC.Proc.Mdl.Cat(K).NumC
					.MxM.Class_Item.NumCat = NumCats
					.MxM.Class_Item.Cat = New String(NumCats) {}
					For J = 1 To NumCats
						.MxM.Class_Item.Cat(J) = CStr(WorkingC.Proc.Mdl.Cat(K).C(J))
						' The base label is matched ignoring case, and if several levels match,
						' the last one wins.
						If UCase(.MxM.Class_Item.Cat(J)) = UCase(.MxM.Class_Item.Base) Then
							.MxM.Class_Item.BaseId = J
						End If
					Next J

					' The contrast type can override the matched base: types 0 to 3 pick first,
					' second, third or last, type 4 keeps the match or else takes 1, and types 5
					' to 7 use negative codes.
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

					' Clamps a base beyond the level count, for example type 2 on a two-level
					' variable becomes 2; the negative codes are left as they are.
					If .MxM.Class_Item.BaseId > .MxM.Class_Item.NumCat Then
						.MxM.Class_Item.BaseId = .MxM.Class_Item.NumCat
					End If
				End With
			Next K
		End With
	End Sub

End Module
End Namespace
