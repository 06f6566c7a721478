' Groups the rows of a response variable into subgroups for a control chart and lays them out in
' _cellGrid. A subgroup is either a run of equal subgroup-variable values or a fixed-size block of
' rows. BuildChartTable sizes its grid from SubgroupSize and _dataRowLimit, which
' CalculateSubgroupSizes computes using the same filter and inclusion tests. While filling the
' grid, BuildChartTable uses BackupSegmentRows and UpdateSegmentRanges to remap the segment ranges
' in CalcRows and ChartRows from sheet row numbers to subgroup indices. The field _iterationLimit
' is the row counter of every loop, and UpdateSegmentRanges reads it to know the current row.
Imports ZENDEZO.Enums

Namespace Reporting

	Partial Friend NotInheritable Class ControlChartBuilder2

		''' <summary>
		''' Counts subgroups into _dataRowLimit and, in varying mode, sets SubgroupSize to the
		''' longest run. In varying mode a subgroup is a run of consecutive included rows that share
		''' one subgroup-variable value, and blank values are skipped without ending the run.
		''' Example: values A, A, B, blank, B, C give runs of 2, 2 and 1, so SubgroupSize becomes 2
		''' and _dataRowLimit 3. In fixed mode SubgroupSize is kept and rows are dealt out in
		''' blocks: 7 rows with size 3 give blocks of 3, 3 and 1, so _dataRowLimit is 3.
		''' </summary>
		Private Sub CalculateSubgroupSizes()

			Dim Count As Integer
			Dim Limit As Integer
			Dim CurrentSubGroupValue As Object
			Dim SubgroupValue As Object
			Dim RValue As New Values.ValueType
			RValue.VarNo = _parameters.SubgroupVar
			RValue.InternalType = _InternalType.Text
			' Stays True until the first included row with a nonblank subgroup value, so each
			' leading blank row runs the start branch again.
			_awaitingFirstValue = True

			If _parameters.SubgroupType = 0 Then  'Subgroup vary.
				_parameters.SubgroupSize = 0
				For _iterationLimit = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(_iterationLimit, True) Then
						_isRowIncluded = CellClassifier.IsRowIncluded(_iterationLimit)
						If _isRowIncluded Then
							If _awaitingFirstValue Then
								Count = 1
								Limit = 1
								RValue.Row = _iterationLimit
								CurrentSubGroupValue = ProcDataHelpers.GetSheetValue(RValue)
								SubgroupValue = ProcDataHelpers.GetSheetValue(RValue)
								If CurrentSubGroupValue <> "" Then
									_awaitingFirstValue = False
								End If
								_dataRowLimit = 1
							Else
								RValue.Row = _iterationLimit
								CurrentSubGroupValue = ProcDataHelpers.GetSheetValue(RValue)
								If CurrentSubGroupValue <> "" Then
									' Count tracks the current run and Limit the longest run seen
									' so far; a change of value starts a new subgroup.
									If CurrentSubGroupValue = SubgroupValue Then
										Count = Count + 1
										If Count > Limit Then Limit = Count
									Else
										Count = 1
										_dataRowLimit = _dataRowLimit + 1
									End If
									SubgroupValue = CurrentSubGroupValue
								End If
							End If
						End If
					End If
				Next _iterationLimit
				_parameters.SubgroupSize = Limit 'Just as a precaution.
			Else  'SubgroupType =1  or at least it should be.
				Count = 0
				_dataRowLimit = 1
				For _iterationLimit = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(_iterationLimit, True) Then
						_isRowIncluded = CellClassifier.IsRowIncluded(_iterationLimit)
						If _isRowIncluded Then
							Count = Count + 1
							' The row that would exceed SubgroupSize opens the next subgroup as
							' its first member.
							If Count > _parameters.SubgroupSize Then
								Count = 1
								_dataRowLimit = _dataRowLimit + 1
							End If
						End If
					End If
				Next _iterationLimit
			End If
		End Sub

		''' <summary>
		''' Fills _cellGrid with one row per subgroup, indexed 1 to _dataRowLimit, and puts response
		''' values in columns 1 to SubgroupSize. Column SubgroupSize+1 holds the label and
		''' SubgroupSize+2 the point label, each read from the subgroup's first row. Short subgroups
		''' are padded with -1.7E+308 as a missing marker. Each scanned row reports its subgroup
		''' index to UpdateSegmentRanges.
		''' </summary>
		Private Sub BuildChartTable()
			' Purpose: This subroutine computes the chart statistics, storing the results in matrix DATA.

			Dim CurrentSubGroupValue As Object
			Dim V1Value As New Values.ValueType
			Dim SubClass As Integer
			Dim ColMiss As Integer
			Dim JRow As Integer
			Dim LValue As New Values.ValueType

			If _parameters.LabelVar > 0 Then
				ReDim _cellGrid(_dataRowLimit, _parameters.SubgroupSize + 1 + 1)
				LValue.VarNo = _parameters.LabelVar
				LValue.InternalType = _InternalType.Text
			End If
			Dim PLValue As New Values.ValueType
			If _parameters.PointLabelVar > 0 Then
				' When both label variables are set, this ReDim replaces the one above, and its
				' extra column leaves room for both labels.
				ReDim _cellGrid(_dataRowLimit, _parameters.SubgroupSize + 2 + 1)
				PLValue.VarNo = _parameters.PointLabelVar
				PLValue.InternalType = _InternalType.Text
			End If
			If _parameters.LabelVar <= 0 And _parameters.PointLabelVar <= 0 Then
				ReDim _cellGrid(_dataRowLimit, _parameters.SubgroupSize + 1)
			End If
			V1Value.VarNo = _parameters.RespVar
			V1Value.InternalType = _InternalType.Numeric
			Dim SubgroupValue As Object
			Dim RValue As New Values.ValueType
			RValue.VarNo = _parameters.SubgroupVar
			RValue.InternalType = _InternalType.Text
			_awaitingFirstValue = True

			' Must come before the loops, because UpdateSegmentRanges reads the Hold copies and
			' needs rFirst and RLast cleared to zero.
			BackupSegmentRows()

			_printOrder = 0
			If _parameters.SubgroupType = 0 Then  'Subgroup vary.

				For _iterationLimit = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(_iterationLimit, True) Then
						_isRowIncluded = CellClassifier.IsRowIncluded(_iterationLimit)
						If _isRowIncluded Then
							' SubClass is still 0 until the first nonblank subgroup value is seen.
							If _awaitingFirstValue Then
								RValue.Row = _iterationLimit
								V1Value.Row = _iterationLimit
								CurrentSubGroupValue = ProcDataHelpers.GetSheetValue(RValue)
								SubgroupValue = ProcDataHelpers.GetSheetValue(RValue)
								If CurrentSubGroupValue <> "" Then
									_awaitingFirstValue = False
									SubClass = 1
									ColMiss = 1
									_cellGrid(SubClass, ColMiss) = ProcDataHelpers.GetSheetValue(V1Value)
									UpdateSegmentRanges(SubClass)

									If _parameters.LabelVar > 0 Then  'label variable.
										LValue.Row = _iterationLimit
										_cellGrid(SubClass, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LValue)
									End If
									If _parameters.PointLabelVar > 0 Then
										PLValue.Row = _iterationLimit
										_cellGrid(SubClass, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLValue)
									End If
								End If
							Else
								RValue.Row = _iterationLimit
								V1Value.Row = _iterationLimit
								CurrentSubGroupValue = ProcDataHelpers.GetSheetValue(RValue)
								If CurrentSubGroupValue <> "" Then 'Valid subgroup value.
									If CurrentSubGroupValue = SubgroupValue Then
										ColMiss = ColMiss + 1  'Continuation of current subgroup.
										_cellGrid(SubClass, ColMiss) = ProcDataHelpers.GetSheetValue(V1Value)
										UpdateSegmentRanges(SubClass)
									Else  'New subgroup.
										' Padding happens only when the previous subgroup closes,
										' that is, when the subgroup value changes.
										If ColMiss < _parameters.SubgroupSize Then  'fill out subgroup with missing values.
											For JRow = ColMiss + 1 To _parameters.SubgroupSize
												_cellGrid(SubClass, JRow) = -1.7E+308
											Next JRow
											ColMiss = 1
											SubClass = SubClass + 1
											_cellGrid(SubClass, ColMiss) = ProcDataHelpers.GetSheetValue(V1Value)
											UpdateSegmentRanges(SubClass)
										Else
											ColMiss = 1
											SubClass = SubClass + 1
											_cellGrid(SubClass, ColMiss) = ProcDataHelpers.GetSheetValue(V1Value)
											UpdateSegmentRanges(SubClass)
										End If
										If _parameters.LabelVar > 0 Then  'label for subgroup.
											LValue.Row = _iterationLimit
											_cellGrid(SubClass, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LValue)
										End If
										If _parameters.PointLabelVar > 0 Then  'label for subgroup.
											PLValue.Row = _iterationLimit
											_cellGrid(SubClass, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLValue)
										End If
									End If
									SubgroupValue = CurrentSubGroupValue
								Else
									' A blank subgroup value adds no data, but its row still
									' counts toward the segment ranges under the current subgroup.
									UpdateSegmentRanges(SubClass)
								End If
							End If
						End If
					Else
						' Rows hidden by the filter still map to the subgroup in progress. Before
						' the first subgroup SubClass is 0, which leaves the ranges unset.
						UpdateSegmentRanges(SubClass)
					End If
				Next _iterationLimit

			Else  'SubgroupType =1  or at least it should be.
				SubClass = 1
				ColMiss = 0
				For _iterationLimit = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(_iterationLimit, True) Then
						_isRowIncluded = CellClassifier.IsRowIncluded(_iterationLimit)
						If _isRowIncluded Then
							ColMiss = ColMiss + 1
							' The first included row supplies the labels for subgroup 1; later
							' subgroups get theirs when ColMiss overflows below.
							If SubClass = 1 And ColMiss = 1 Then
								If _parameters.LabelVar > 0 Then  'label variable.
									LValue.Row = _iterationLimit
									_cellGrid(SubClass, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LValue)
								End If
								If _parameters.PointLabelVar > 0 Then  'label variable.
									PLValue.Row = _iterationLimit
									_cellGrid(SubClass, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLValue)
								End If
							End If
							If ColMiss > _parameters.SubgroupSize Then
								SubClass = SubClass + 1
								ColMiss = 1
								If _parameters.LabelVar > 0 Then  'label variable.
									LValue.Row = _iterationLimit
									_cellGrid(SubClass, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LValue)
								End If
								If _parameters.PointLabelVar > 0 Then  'label variable.
									PLValue.Row = _iterationLimit
									_cellGrid(SubClass, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLValue)
								End If
							End If
							V1Value.Row = _iterationLimit
							_cellGrid(SubClass, ColMiss) = ProcDataHelpers.GetSheetValue(V1Value)
							UpdateSegmentRanges(SubClass)
						End If
					Else
						UpdateSegmentRanges(SubClass)
					End If
				Next _iterationLimit
				' Only the final block can be short, so it is padded after the loop. Example: 7
				' rows with size 3 leave ColMiss at 1, so columns 2 and 3 are filled.
				If ColMiss < _parameters.SubgroupSize Then
					For JRow = ColMiss + 1 To _parameters.SubgroupSize
						_cellGrid(SubClass, JRow) = -1.7E+308
						UpdateSegmentRanges(SubClass)
					Next JRow
				End If
			End If

		End Sub

		''' <summary>
		''' Saves each segment's original row range in the Hold arrays, then clears rFirst and RLast
		''' so they can be rebuilt as subgroup indices. ReDim without Preserve zeroes them. Index 0
		''' is allocated, but the loops use only 1 to NumSegments.
		''' </summary>
		Private Sub BackupSegmentRows()
			Dim i As Integer

			'Double the four QC "first/last" arrays to save hold information, because
			'SetRepSubtotals will change the values placed in this array.
			ReDim _parameters.CalcRows.rFirstHold(_parameters.CalcRows.NumSegments)
			ReDim _parameters.CalcRows.RLastHold(_parameters.CalcRows.NumSegments)
			For i = 1 To _parameters.CalcRows.NumSegments
				_parameters.CalcRows.rFirstHold(i) = _parameters.CalcRows.rFirst(i)
				_parameters.CalcRows.RLastHold(i) = _parameters.CalcRows.RLast(i)
			Next i
			ReDim _parameters.ChartRows.rFirstHold(_parameters.ChartRows.NumSegments)
			ReDim _parameters.ChartRows.RLastHold(_parameters.ChartRows.NumSegments)
			For i = 1 To _parameters.ChartRows.NumSegments
				_parameters.ChartRows.rFirstHold(i) = _parameters.ChartRows.rFirst(i)
				_parameters.ChartRows.RLastHold(i) = _parameters.ChartRows.RLast(i)
			Next i

			'Now redim the first/last arrays and start the calculations over.
			ReDim _parameters.CalcRows.rFirst(_parameters.CalcRows.NumSegments)
			ReDim _parameters.CalcRows.RLast(_parameters.CalcRows.NumSegments)
			ReDim _parameters.ChartRows.rFirst(_parameters.ChartRows.NumSegments)
			ReDim _parameters.ChartRows.RLast(_parameters.ChartRows.NumSegments)
		End Sub

		''' <summary>
		''' For each segment whose saved row range contains the current row _iterationLimit, sets
		''' SubClass as the first subgroup if none is set yet (0 means unset). It also raises the
		''' last subgroup to SubClass if that is larger. Example: a segment spanning rows 10 to 20,
		''' where rows 10 to 14 belong to subgroup 3 and rows 15 to 20 to subgroup 4, ends with
		''' rFirst 3 and RLast 4.
		''' </summary>
		Private Sub UpdateSegmentRanges(ByVal SubClass As Integer)
			Dim i As Integer
			For i = 1 To _parameters.CalcRows.NumSegments
				If _iterationLimit >= _parameters.CalcRows.rFirstHold(i) And _iterationLimit <= _parameters.CalcRows.RLastHold(i) Then
					'If section
					If _parameters.CalcRows.rFirst(i) = 0 Then
						_parameters.CalcRows.rFirst(i) = SubClass
					End If
					If SubClass > _parameters.CalcRows.RLast(i) Then
						_parameters.CalcRows.RLast(i) = SubClass
					End If
				End If
			Next i
			' Applies the same mapping to the chart segments, which are kept separate from the
			' calculation segments.
			For i = 1 To _parameters.ChartRows.NumSegments
				If _iterationLimit >= _parameters.ChartRows.rFirstHold(i) And _iterationLimit <= _parameters.ChartRows.RLastHold(i) Then
					'If section
					If _parameters.ChartRows.rFirst(i) = 0 Then
						_parameters.ChartRows.rFirst(i) = SubClass
					End If
					If SubClass > _parameters.ChartRows.RLast(i) Then
						_parameters.ChartRows.RLast(i) = SubClass
					End If
				End If
			Next i
		End Sub

	End Class

End Namespace
