' Turns a factorization stored in triangular form in Matrix into coefficient rows per output in
' Workspace. It then walks every encoded factor-level state, spreading Reach to neighbouring
' states and filling Transition with each output's predicted value for that state.
' BuildDesignMatrix turns the levels in Weights2 into the Coefficients vector, so Weights2 must be
' set first. LoadVariables sets it from the data and appends output values after the design
' columns. RefreshResults reads Transition, optionally finds its range, and adds one result row
' per output. Loop counters are shared class fields, so these routines overwrite each other's
' cursors.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class DesignBuilder
	
	Private Sub ComputeTransitions()
		Dim activeStates() As Integer
		
		' Column 0 holds each output's constant term, and columns 1 to MatrixSize hold its
		' coefficient on each design column.
		ReDim Workspace(LastIndex, MatrixSize)
		
		For Offset = 1 To LastIndex
			Workspace(Offset, 0) = Targets(MatrixSize + Offset)
		Next Offset
		
		ChartHelpers.PollForCancel()
		' Back substitution runs from the last column down. Each coefficient is the output's cross
		' term over the pivot, minus the later, already solved coefficients weighted by their
		' cross terms with this column.
		For ColCursor = MatrixSize To 1 Step -1
			
			For Offset = 1 To LastIndex
				Workspace(Offset, ColCursor) = 0#
			Next Offset
			
			MatrixPrintHelpers.MapTriangularIndex(ColCursor, ColCursor, PivotRow, PivotColumn)
			PivotValue = Matrix(PivotRow, PivotColumn)
			' A pivot at or below GlobalSettings.ChartScale is treated as singular: it is zeroed
			' and the column keeps coefficient 0.
			If PivotValue <= GlobalSettings.ChartScale Then
				Matrix(PivotRow, PivotColumn) = 0#
			Else
				MatrixPrintHelpers.MapTriangularIndex(ScanRow, ColCursor, SourceRow, TargetIndex)
				For Offset = 1 To LastIndex
					MatrixPrintHelpers.MapTriangularIndex(MatrixSize + Offset, ColCursor, RowIndexB, ColumnRef)
					Workspace(Offset, ColCursor) = Matrix(RowIndexB, ColumnRef) / PivotValue
				Next Offset
				If ColCursor <> MatrixSize Then
					NextPivot = ColCursor + 1
					For ColumnIndex3 = NextPivot To MatrixSize
						MatrixPrintHelpers.MapTriangularIndex(ColumnIndex3, ColCursor, RowIndex, ColumnIndex)
						Multiplier = Matrix(RowIndex, ColumnIndex) / PivotValue
						For Offset = 1 To LastIndex
							Workspace(Offset, ColCursor) = Workspace(Offset, ColCursor) - Workspace(Offset, ColumnIndex3) * Multiplier
						Next Offset
					Next ColumnIndex3
				End If
			End If
		Next ColCursor
		
		ChartHelpers.PollForCancel()
		' Each output's constant term is reduced by every column's stored cross term times that
		' column's Targets entry.
		For ColCursor = 1 To MatrixSize
			
			For Offset = 1 To LastIndex
				MatrixPrintHelpers.MapTriangularIndex(MatrixSize + Offset, ColCursor, SourceRow, TargetIndex)
				Workspace(Offset, ColCursor) = Matrix(SourceRow, TargetIndex)
				Workspace(Offset, 0) = Workspace(Offset, 0) - Workspace(Offset, ColCursor) * Targets(ColCursor)
			Next Offset
		Next ColCursor
		
		
		ChartHelpers.PollForCancel()
		StartFlag = 1
		
		' States are flagged active from their current positive Reach before propagation, so Reach
		' added during this pass never spreads further.
		ReDim activeStates(StateCount)
		LastState = StateCount
		For StateCursor = 1 To LastState
			If Reach(StateCursor) > 0 Then
				activeStates(StateCursor) = 1
			End If
		Next StateCursor
		
		
		For StateCursor = 1 To LastState
			
			' Decodes the state number into one level per factor in Weights2.
			PatternTables.DecodeMixedRadix(StateCursor, CDbl(StateCount), Config, FirstSeen, Weights2, FactorTypes)
			ChartHelpers.PollForCancel()
			If activeStates(StateCursor) = 1 Then
				For TokenCursor = 1 To Config.TermCount
					CurrentToken = TermNames(TokenCursor, 0)
					If Selected(TokenCursor) = 1 Then
						TextLength = Len(CurrentToken)
						ReDim ShiftedCounts(Config.FactorCount)
						For CharIndex = 1 To TextLength
							' Term names spell factors as capital letters, so 'A' gives 1 and 'C'
							' gives 3. The term's factors keep their levels and all other factors
							' stay 0 for the target state lookup.
							CharCode = Asc(Mid(CurrentToken, CharIndex, 1)) - 64
							ShiftedCounts(CharCode) = Weights2(CharCode)
						Next CharIndex
						PatternTables.ComputeLinearSumFactors(Config, ShiftedCounts, Mapping, TargetState)
						' Reach only flows into states that were inactive at the start.
						If activeStates(TargetState) = 0 Then
							Reach(TargetState) = Reach(TargetState) + Reach(StateCursor)
						End If
					End If
				Next TokenCursor
			End If
			
			' BuildDesignMatrix reuses TokenCursor and ColCursor, so it must run after the token
			' loop ends.
			BuildDesignMatrix()
			For Offset = 1 To LastIndex
				Transition(Offset, StateCursor) = Workspace(Offset, 0)
				For InnerIndex = 1 To MatrixSize
					If Coefficients(InnerIndex) <> 0# Then
						Transition(Offset, StateCursor) = Transition(Offset, StateCursor) + Workspace(Offset, InnerIndex) * Coefficients(InnerIndex)
					End If
				Next InnerIndex
			Next Offset
		Next StateCursor
		
		
		
		' With every level at 0, no design column scores nonzero, so the state found here gets
		' only the constant term.
		ReDim Weights2(Config.FactorCount)
		
		PatternTables.ComputeLinearSumFactors(Config, Weights2, Mapping, StateCursor)
		For Offset = 1 To LastIndex
			
			Transition(Offset, StateCursor) = Workspace(Offset, 0)
		Next Offset
		
		Reach(0) = Config.TotalCount
		
	End Sub
	
	
	Private Sub LoadVariables()
		For CharCode = 1 To Config.FactorCount
			If FactorTypes(CharCode).Fixed > -1 Then
				Weights2(CharCode) = PatternTables.ComputeGroupStatistic(_numericValues(FactorTypes(CharCode).Var.VarNo), FirstSeen(CharCode), CharCode, FactorTypes(CharCode).Var.DataType, _missingValues)
			End If
		Next CharCode
		
		BuildDesignMatrix()
		For Offset = 1 To LastIndex
			' Continues the count left by BuildDesignMatrix, so output values follow the design
			' columns.
			_intValue36 = _intValue36 + 1
			Coefficients(_intValue36) = _numericValues(PrimaryFactors(Offset).Var.VarNo)
		Next Offset
	End Sub
	
	
	Private Sub BuildDesignMatrix()
		_intValue36 = 0
		For TokenCursor = 1 To Config.TermCount
			If Selected(TokenCursor) = 1 Then
				TextLength = Len(TermNames(TokenCursor, 0))
				CurrentCount = TermDF(TokenCursor)
				
				For ColCursor = 1 To CurrentCount
					
					_intValue36 = _intValue36 + 1
					_realValue13 = 1
					_intValue35 = ColCursor - 1
					
					' The column number minus one is read as mixed-radix digits, one per letter,
					' with radix equal to levels minus one. For 3 levels, column 1 scores level 1
					' as 1, level 2 as 0 and level 3 as -1. Column 2 scores level 2 as 1 and level
					' 3 as -1. Level 0 scores 0 in every column.
					For ColumnIndex3 = 1 To TextLength
						_intValue34 = Asc(Mid(TermNames(TokenCursor, 0), ColumnIndex3, 1)) - 64
						_intValue33 = FirstSeen(_intValue34) - 1
						_intValue32 = _intValue35 Mod _intValue33
						If Weights2(_intValue34) = FirstSeen(_intValue34) Then
							_realValue12 = -1
						Else
							If Weights2(_intValue34) = _intValue32 + 1 Then
								_realValue12 = 1
							Else
								_realValue12 = 0
							End If
						End If
						' The column's coefficient is the product of its letters' scores, so one
						' zero score zeroes it.
						_realValue13 = _realValue13 * _realValue12
						_intValue35 = (_intValue35 - _intValue32) \ _intValue33
					Next ColumnIndex3
					Coefficients(_intValue36) = _realValue13
				Next ColCursor
			End If
		Next TokenCursor
	End Sub
	

	Private Sub RefreshResults()
		Dim stateIndex As Integer
		
		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921127))
		End With
		
		_intValue104 = 0
		_intValue105 = 0
		If Config.FactorCount > 1 Then
			_intValue31 = 2
		Else
			_intValue31 = 1
		End If
		
		If _intValue123 <> 0 Then
			
			' Near-limit Double sentinels ensure the first Transition value replaces both bounds.
			_boxPlotInput.YMinMax.Init = 1
			_boxPlotInput.YMinMax.Min = 1.7E+308
			_boxPlotInput.YMinMax.Max = -1.7E+308
			For Offset = 1 To LastIndex
				For stateIndex = 1 To LastState
					If Transition(Offset, stateIndex) < _boxPlotInput.YMinMax.Min Then
						_boxPlotInput.YMinMax.Min = Transition(Offset, stateIndex)
					End If
					If Transition(Offset, stateIndex) > _boxPlotInput.YMinMax.Max Then
						_boxPlotInput.YMinMax.Max = Transition(Offset, stateIndex)
					End If
				Next stateIndex
			Next Offset
		End If
		
		For Offset = 1 To LastIndex
			
			AddResultRow()
		Next Offset
	End Sub
End Class
End Namespace
