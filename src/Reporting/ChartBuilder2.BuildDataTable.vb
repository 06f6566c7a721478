' Builds a two-dimensional table of response values for a subgroup chart from the sheet rows
' between _parameters.First and _parameters.Last. Both methods skip the same rows, those failing
' FilterEvaluator.CanShowRow or IsRowIncluded, so their counts agree. ComputeSubgroupSizes must
' run first: it sets MaxRowIndex and, for run-based grouping, SubgroupSize, which BuildDataTable
' uses to size CellTable. While filling, BuildDataTable rewrites each CalcRows and ChartRows
' segment from sheet-row bounds into subgroup-index bounds. It does this through
' SaveAndResetSegments and UpdateSegmentRanges, which share the CurrentRow field.
Namespace Reporting
	Partial Friend NotInheritable Class ChartBuilder2

		''' <summary>
		''' Rows are subgroup numbers 1 to MaxRowIndex and columns 1 to SubgroupSize hold response
		''' values. Column SubgroupSize+1 holds the label and SubgroupSize+2 the point label. The
		''' code shown never uses index 0.
		''' </summary>
		Private CellTable As Object(,)

		Private Sub ComputeSubgroupSizes()
			Dim count As Integer
			Dim groupValue As Object
			Dim maxRun As Integer
			Dim prevGroupValue As Object
			Dim groupVal As Values.ValueType
			groupVal.VarNo = _parameters.SubgroupVar
			groupVal.InternalType = ZENDEZO.Enums._InternalType.Text
			FirstRowPending = True
			' SubgroupType 0 forms subgroups from runs of adjacent equal values in SubgroupVar, so
			' A,A,B,B,B,C gives runs of 2, 3 and 1: SubgroupSize 3, MaxRowIndex 3. A,B,A gives
			' three subgroups, not two.
			If _parameters.SubgroupType = 0 Then
				_parameters.SubgroupSize = 0
				For CurrentRow = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(CurrentRow, True) Then
						IsValidSample = IsRowIncluded(CurrentRow)
						If IsValidSample Then
							If FirstRowPending Then
								count = 1
								maxRun = 1
								groupVal.Row = CurrentRow
								groupValue = ProcDataHelpers.GetSheetValue(groupVal)
								prevGroupValue = ProcDataHelpers.GetSheetValue(groupVal)
								' A row whose group value is empty keeps FirstRowPending set, so
								' the next included row starts the counting again.
								If groupValue <> "" Then
									FirstRowPending = False
								End If
								MaxRowIndex = 1
							Else
								groupVal.Row = CurrentRow
								groupValue = ProcDataHelpers.GetSheetValue(groupVal)
								' Rows with an empty group value are skipped and do not break a
								' run.
								If groupValue <> "" Then
									If groupValue = prevGroupValue Then
										count += 1
										If count > maxRun Then
											maxRun = count
										End If
									Else
										count = 1
										MaxRowIndex += 1
									End If
									prevGroupValue = groupValue
								End If
							End If
						End If
					End If
				Next
				_parameters.SubgroupSize = maxRun
			Else
				' With a fixed SubgroupSize, each row past the size starts a new subgroup: 7 rows
				' with size 3 fill 3, 3 and 1, giving MaxRowIndex 3.
				count = 0
				MaxRowIndex = 1
				For CurrentRow = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(CurrentRow, True) Then
						IsValidSample = IsRowIncluded(CurrentRow)
						If IsValidSample Then
							count += 1
							If count > _parameters.SubgroupSize Then
								count = 1
								MaxRowIndex += 1
							End If
						End If
					End If
				Next
			End If
		End Sub

		Private Sub BuildDataTable()
			Dim groupValue As Object
			Dim respVal As Values.ValueType
			Dim subgroup As Integer
			Dim position As Integer
			Dim fillIndex As Integer
			Dim labelVal As Values.ValueType
			' Each label kind adds one column after the value columns. When both are set, the
			' allocation below replaces this one with the wider table.
			If _parameters.LabelVar > 0 Then
				CellTable = New Object(MaxRowIndex, _parameters.SubgroupSize + 1) {}
				labelVal.VarNo = _parameters.LabelVar
				labelVal.InternalType = ZENDEZO.Enums._InternalType.Text
			End If
			Dim pointLabelVal As Values.ValueType
			If _parameters.PointLabelVar > 0 Then
				CellTable = New Object(MaxRowIndex, _parameters.SubgroupSize + 2) {}
				pointLabelVal.VarNo = _parameters.PointLabelVar
				pointLabelVal.InternalType = ZENDEZO.Enums._InternalType.Text
			End If
			If _parameters.LabelVar <= 0 And _parameters.PointLabelVar <= 0 Then
				CellTable = New Object(MaxRowIndex, _parameters.SubgroupSize) {}
			End If
			respVal.VarNo = _parameters.RespVar
			respVal.InternalType = ZENDEZO.Enums._InternalType.Numeric
			Dim prevGroupValue As Object
			Dim groupVal As Values.ValueType
			groupVal.VarNo = _parameters.SubgroupVar
			groupVal.InternalType = ZENDEZO.Enums._InternalType.Text
			FirstRowPending = True
			' The old segment bounds must be saved and cleared before the first
			' UpdateSegmentRanges call, which reads the saved copies and writes into the cleared
			' arrays.
			SaveAndResetSegments()
			SubgroupCounter = 0
			If _parameters.SubgroupType = 0 Then
				For CurrentRow = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(CurrentRow, True) Then
						IsValidSample = IsRowIncluded(CurrentRow)
						If IsValidSample Then
							If FirstRowPending Then
								groupVal.Row = CurrentRow
								respVal.Row = CurrentRow
								groupValue = ProcDataHelpers.GetSheetValue(groupVal)
								prevGroupValue = ProcDataHelpers.GetSheetValue(groupVal)
								' Nothing is stored until a non-empty group value is seen, so
								' subgroup stays 0 up to that point.
								If groupValue <> "" Then
									FirstRowPending = False
									subgroup = 1
									position = 1
									CellTable(subgroup, position) = ProcDataHelpers.GetSheetValue(respVal)
									' Every stored value and every skipped row reports its current
									' subgroup, so each segment ends up spanning the subgroups its
									' sheet rows fell into.
									UpdateSegmentRanges(subgroup)
									If _parameters.LabelVar > 0 Then
										labelVal.Row = CurrentRow
										CellTable(subgroup, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelVal)
									End If
									If _parameters.PointLabelVar > 0 Then
										pointLabelVal.Row = CurrentRow
										CellTable(subgroup, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelVal)
									End If
								End If
							Else
								groupVal.Row = CurrentRow
								respVal.Row = CurrentRow
								groupValue = ProcDataHelpers.GetSheetValue(groupVal)
								If groupValue <> "" Then
									If groupValue = prevGroupValue Then
										position += 1
										CellTable(subgroup, position) = ProcDataHelpers.GetSheetValue(respVal)
										UpdateSegmentRanges(subgroup)
									Else
										' A change of group value closes the current subgroup. Any
										' positions left short of SubgroupSize are filled with
										' -1.7E+308 before the new subgroup starts at position 1.
										If position < _parameters.SubgroupSize Then
											For fillIndex = position + 1 To _parameters.SubgroupSize
												CellTable(subgroup, fillIndex) = -1.7E+308
											Next
											position = 1
											subgroup += 1
											CellTable(subgroup, position) = ProcDataHelpers.GetSheetValue(respVal)
											UpdateSegmentRanges(subgroup)
										Else
											position = 1
											subgroup += 1
											CellTable(subgroup, position) = ProcDataHelpers.GetSheetValue(respVal)
											UpdateSegmentRanges(subgroup)
										End If
										' The label and point label come from the first row of
										' each subgroup.
										If _parameters.LabelVar > 0 Then
											labelVal.Row = CurrentRow
											CellTable(subgroup, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelVal)
										End If
										If _parameters.PointLabelVar > 0 Then
											pointLabelVal.Row = CurrentRow
											CellTable(subgroup, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelVal)
										End If
									End If
									prevGroupValue = groupValue
								Else
									' Empty-group rows and rows failing the filter still extend
									' segments to the current subgroup. While subgroup is 0,
									' UpdateSegmentRanges changes nothing.
									UpdateSegmentRanges(subgroup)
								End If
							End If
						End If
					Else
						UpdateSegmentRanges(subgroup)
					End If
				Next
			Else
				subgroup = 1
				position = 0
				For CurrentRow = _parameters.First To _parameters.Last
					If FilterEvaluator.CanShowRow(CurrentRow, True) Then
						IsValidSample = IsRowIncluded(CurrentRow)
						If IsValidSample Then
							position += 1
							' Labels for the first subgroup are read here, because the overflow
							' check below only catches the start of later subgroups.
							If (subgroup = 1) And (position = 1) Then
								If _parameters.LabelVar > 0 Then
									labelVal.Row = CurrentRow
									CellTable(subgroup, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelVal)
								End If
								If _parameters.PointLabelVar > 0 Then
									pointLabelVal.Row = CurrentRow
									CellTable(subgroup, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelVal)
								End If
							End If
							' Position SubgroupSize+1 means the current subgroup is full, so this
							' row becomes position 1 of the next subgroup.
							If position > _parameters.SubgroupSize Then
								subgroup += 1
								position = 1
								If _parameters.LabelVar > 0 Then
									labelVal.Row = CurrentRow
									CellTable(subgroup, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelVal)
								End If
								If _parameters.PointLabelVar > 0 Then
									pointLabelVal.Row = CurrentRow
									CellTable(subgroup, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelVal)
								End If
							End If
							respVal.Row = CurrentRow
							CellTable(subgroup, position) = ProcDataHelpers.GetSheetValue(respVal)
							UpdateSegmentRanges(subgroup)
						End If
					Else
						UpdateSegmentRanges(subgroup)
					End If
				Next
				' After the last row, the final subgroup is padded to full width with -1.7E+308.
				If position < _parameters.SubgroupSize Then
					For fillIndex = position + 1 To _parameters.SubgroupSize
						CellTable(subgroup, fillIndex) = -1.7E+308
						UpdateSegmentRanges(subgroup)
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' Copies each segment's current rFirst and RLast into the Hold arrays. It then reallocates
		''' rFirst and RLast; ReDim without Preserve leaves them all zero, and UpdateSegmentRanges
		''' treats zero as not yet set.
		''' </summary>
		Private Sub SaveAndResetSegments()
			Dim seg As Integer
			ReDim _parameters.CalcRows.rFirstHold(_parameters.CalcRows.NumSegments)
			ReDim _parameters.CalcRows.RLastHold(_parameters.CalcRows.NumSegments)
			Dim calcCount = _parameters.CalcRows.NumSegments
			For seg = 1 To calcCount
				_parameters.CalcRows.rFirstHold(seg) = _parameters.CalcRows.rFirst(seg)
				_parameters.CalcRows.RLastHold(seg) = _parameters.CalcRows.RLast(seg)
			Next
			ReDim _parameters.ChartRows.rFirstHold(_parameters.ChartRows.NumSegments)
			ReDim _parameters.ChartRows.RLastHold(_parameters.ChartRows.NumSegments)
			Dim chartCount = _parameters.ChartRows.NumSegments
			For seg = 1 To chartCount
				_parameters.ChartRows.rFirstHold(seg) = _parameters.ChartRows.rFirst(seg)
				_parameters.ChartRows.RLastHold(seg) = _parameters.ChartRows.RLast(seg)
			Next
			ReDim _parameters.CalcRows.rFirst(_parameters.CalcRows.NumSegments)
			ReDim _parameters.CalcRows.RLast(_parameters.CalcRows.NumSegments)
			ReDim _parameters.ChartRows.rFirst(_parameters.ChartRows.NumSegments)
			ReDim _parameters.ChartRows.RLast(_parameters.ChartRows.NumSegments)
		End Sub

		''' <summary>
		''' r is a subgroup index. For each segment whose saved sheet-row range holds CurrentRow,
		''' rFirst takes the first nonzero r and RLast the largest. Example: saved rows 10 to 20,
		''' with rows 10 to 12 in subgroup 1 and rows 13 to 20 in subgroups 2 and 3, gives rFirst 1
		''' and RLast 3.
		''' </summary>
		Private Sub UpdateSegmentRanges(ByVal r As Integer)
			Dim seg As Integer
			Dim calcCount = _parameters.CalcRows.NumSegments
			For seg = 1 To calcCount
				If (CurrentRow >= _parameters.CalcRows.rFirstHold(seg)) And (CurrentRow <= _parameters.CalcRows.RLastHold(seg)) Then
					If _parameters.CalcRows.rFirst(seg) = 0 Then
						_parameters.CalcRows.rFirst(seg) = r
					End If
					If r > _parameters.CalcRows.RLast(seg) Then
						_parameters.CalcRows.RLast(seg) = r
					End If
				End If
			Next
			' ChartRows segments are remapped by the same rule as CalcRows, independently.
			Dim chartCount = _parameters.ChartRows.NumSegments
			For seg = 1 To chartCount
				If (CurrentRow >= _parameters.ChartRows.rFirstHold(seg)) And (CurrentRow <= _parameters.ChartRows.RLastHold(seg)) Then
					If _parameters.ChartRows.rFirst(seg) = 0 Then
						_parameters.ChartRows.rFirst(seg) = r
					End If
					If r > _parameters.ChartRows.RLast(seg) Then
						_parameters.ChartRows.RLast(seg) = r
					End If
				End If
			Next
		End Sub
	End Class
End Namespace
