' Prepares and post-processes data for a two-stage regression held in a partial class.
' LoadMessageTable fills an indexed table of texts, and ComputeResiduals writes one of them to the
' notes box. ReadDataRows scans every row and records which rows pass the filter and which have no
' missing values. For those complete rows it builds per-variable minimum, maximum, sum and the
' cross-product matrix AX. ComputeResiduals revisits only the rows listed in RowsNoMissing,
' computes fitted values from Beta, and stores fitted values and residuals. It reuses the _dataRow
' buffer sized by ReadDataRows, so ReadDataRows must run first.
Namespace Reporting
Partial Friend NotInheritable Class TwoStageRegression
#Region " Class TwoStageRegression "

	''' <summary>
	''' Fitted value for each complete row, indexed 1 to NumRowsNoMissing in the order of
	''' RowsNoMissing.
	''' </summary>
	Private _xColumn As Object()
	''' <summary>
	''' Buffer for one row's values, indexed by a variable's VarNo; sized in ReadDataRows and reused
	''' by ComputeResiduals.
	''' </summary>
	Private _dataRow As Object()
	''' <summary>
	''' Observed value of the first model variable for each complete row, indexed like _xColumn.
	''' </summary>
	Private _spareRow As Object()

#End Region

#Region " Class TwoStageRegression methods "
	''' <summary>
	''' Slots are assigned by fixed index; slot 0 and many gaps stay Nothing and two slots hold
	''' empty text, so callers must use only indices assigned here.
	''' </summary>
	Private Sub LoadMessageTable()

		' ReDim discards any table built by an earlier call.
		ReDim _messageTable(170)

		_messageTable(1) = StringTable.ReadString(1402231)
		_messageTable(2) = StringTable.ReadString(872436)
		_messageTable(3) = StringTable.ReadString(836465)
		_messageTable(4) = StringTable.ReadString(835205)
		_messageTable(5) = StringTable.ReadString(586428)
		_messageTable(6) = StringTable.ReadString(843241)
		_messageTable(7) = StringTable.ReadString(294197)
		_messageTable(8) = StringTable.ReadString(864092)
		_messageTable(9) = StringTable.ReadString(623568)
		_messageTable(10) = StringTable.ReadString(825203)
		_messageTable(11) = StringTable.ReadString(856006)
		_messageTable(12) = StringTable.ReadString(876142)
		_messageTable(13) = StringTable.ReadString(876195)
		_messageTable(14) = StringTable.ReadString(863980)
		_messageTable(15) = StringTable.ReadString(672916)
		_messageTable(16) = StringTable.ReadString(876280)
		_messageTable(17) = StringTable.ReadString(818300)
		_messageTable(18) = StringTable.ReadString(207229)
		_messageTable(19) = StringTable.ReadString(583595)
		_messageTable(20) = StringTable.ReadString(837615)
		_messageTable(21) = StringTable.ReadString(838095)
		_messageTable(22) = ""
		_messageTable(23) = StringTable.ReadString(130270)
		_messageTable(24) = StringTable.ReadString(294830)
		_messageTable(25) = StringTable.ReadString(826559)
		_messageTable(26) = ""
		_messageTable(27) = StringTable.ReadString(534953)
		_messageTable(28) = StringTable.ReadString(825938)
		_messageTable(29) = StringTable.ReadString(876461)
		_messageTable(30) = StringTable.ReadString(653860)
		_messageTable(31) = StringTable.ReadString(145225)
		_messageTable(32) = StringTable.ReadString(341265)
		_messageTable(33) = StringTable.ReadString(825413)
		_messageTable(34) = StringTable.ReadString(876498)
		_messageTable(35) = StringTable.ReadString(848852)
		_messageTable(36) = StringTable.ReadString(1402278)
		_messageTable(37) = StringTable.ReadString(876557)
		_messageTable(38) = StringTable.ReadString(876588)
		_messageTable(39) = StringTable.ReadString(876633)
		_messageTable(40) = StringTable.ReadString(876668)
		_messageTable(41) = StringTable.ReadString(876717)
		_messageTable(42) = StringTable.ReadString(204492)
		_messageTable(43) = StringTable.ReadString(847827)
		_messageTable(44) = StringTable.ReadString(876728)
		_messageTable(45) = StringTable.ReadString(130270)
		_messageTable(46) = StringTable.ReadString(294830)
		_messageTable(47) = StringTable.ReadString(876743)
		_messageTable(48) = StringTable.ReadString(876883)
		_messageTable(49) = StringTable.ReadString(847127)
		_messageTable(50) = StringTable.ReadString(838018)
		_messageTable(51) = StringTable.ReadString(828412)
		_messageTable(52) = StringTable.ReadString(877023)
		_messageTable(55) = StringTable.ReadString(423052)
		_messageTable(56) = StringTable.ReadString(877102)
		_messageTable(58) = StringTable.ReadString(877121)
		_messageTable(59) = StringTable.ReadString(877146)
		_messageTable(63) = StringTable.ReadString(877165)
		_messageTable(73) = StringTable.ReadString(877232)
		_messageTable(74) = StringTable.ReadString(834490)
		_messageTable(75) = StringTable.ReadString(877287)
		_messageTable(76) = StringTable.ReadString(132686)
		_messageTable(77) = StringTable.ReadString(830955)
		_messageTable(78) = StringTable.ReadString(830375)
		_messageTable(79) = StringTable.ReadString(877306)
		_messageTable(81) = StringTable.ReadString(877361)
		_messageTable(82) = StringTable.ReadString(877507)
		_messageTable(83) = StringTable.ReadString(877663)
		_messageTable(97) = StringTable.ReadString(830486)
		_messageTable(98) = StringTable.ReadString(567592)
		_messageTable(101) = StringTable.ReadString(525881)
		_messageTable(105) = StringTable.ReadString(58383)
		_messageTable(115) = StringTable.ReadString(877825)
		_messageTable(132) = StringTable.ReadString(838532)
		_messageTable(134) = StringTable.ReadString(14010)
		_messageTable(137) = StringTable.ReadString(877926)
		_messageTable(138) = StringTable.ReadString(877965)
		_messageTable(139) = StringTable.ReadString(306785)
		_messageTable(140) = StringTable.ReadString(835070)
		_messageTable(141) = StringTable.ReadString(878010)
		_messageTable(143) = StringTable.ReadString(878049)
		_messageTable(161) = StringTable.ReadString(825929)
		_messageTable(163) = StringTable.ReadString(825901)
		_messageTable(164) = StringTable.ReadString(825914)
		_messageTable(165) = StringTable.ReadString(825996)
		_messageTable(168) = StringTable.ReadString(83264)
		_messageTable(169) = StringTable.ReadString(83279)
		_messageTable(170) = StringTable.ReadString(205124)
	End Sub

	''' <summary>
	''' Init variables and get number of non-missing rows
	''' </summary>
	Private Sub ReadDataRows()
		Dim TValue As Double 'dbl
		Dim i, j As Integer 'int
		Dim MissingCode As Integer 'int

		' _status stays 0 unless the scan ends with usable rows, when it becomes -1.
		_status = 0
		_firstStageWarning = ""

		' Arrays run from 0 to NumVars, but index 0 is unused; ReDim also zeroes AX so the
		' cross-products can simply be added to it.
		ReDim _model.AX(_model.NumVars, _model.NumVars)
		ReDim _model.Mean(_model.NumVars)
		ReDim _model.Sum(_model.NumVars)
		ReDim _model.MinHold(_model.NumVars)
		ReDim _model.MaxHold(_model.NumVars)
		_model.N = 0
		_weightSum = 0.0

		ReDim _dataRow(_dataColumnCount)
		' Both row lists are sized for the case where every row qualifies, and both are filled
		' from index 1.
		ReDim _model.RowsAfterFilter(_totalRows)
		ReDim _model.RowsNoMissing(_totalRows)

		_filteredCount = 0

		For j = 1 To _model.NumVars
			' Sentinels near the Double limits let the first real value replace both; a variable
			' with no complete rows keeps them.
			_model.MinHold(j) = 1.7e+308
			_model.MaxHold(j) = -1.7e+308
			_model.Sum(j) = 0.0
		Next j
		_model.NumRowsTotal = 0
		_model.NumRowsAfterFilter = 0
		_model.NumRowsNoMissing = 0

		For _currentRow = 1 To _totalRows

			_model.NumRowsTotal = _model.NumRowsTotal + 1

			' On rows 100, 200 and so on, the loop checks for cancellation and logs the current
			' row number.
			If _currentRow Mod 100 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & _currentRow)
			End If

			If FilterEvaluator.CanShowRow(_currentRow, True) Then

				_model.NumRowsAfterFilter = _model.NumRowsAfterFilter + 1
				_filteredCount = _filteredCount + 1
				_model.RowsAfterFilter(_model.NumRowsAfterFilter) = _currentRow
				MissingCode = 0

				' LoadRowValues fills _dataRow and reports missing data through MissingCode, which
				' was reset just above; only rows returning 0 enter the sums.
				ProcDataHelpers.LoadRowValues(_currentRow, _model.NumVars, _model.VT, _dataRow, MissingCode)

				If MissingCode = 0 Then

					_model.NumRowsNoMissing = _model.NumRowsNoMissing + 1
					_model.RowsNoMissing(_model.NumRowsNoMissing) = _currentRow

					' Every accepted row has weight 1, so _weightSum ends equal to N.
					_rowWeight = 1.0
					_model.N = _model.N + 1

					_weightSum += _rowWeight

					For j = 1 To _model.NumVars

						TValue = _dataRow(_model.Vars(j).Var.VarNo)

						If TValue < _model.MinHold(j) Then _model.MinHold(j) = TValue
						If TValue > _model.MaxHold(j) Then _model.MaxHold(j) = TValue
						_model.Sum(j) += TValue
						For i = 1 To _model.NumVars

							' AX sums raw cross-products for every ordered pair, so it is
							' symmetric. For example, two rows whose first variable is 2 and 3
							' give AX(1,1) = 4 + 9 = 13.
							_model.AX(j, i) = _model.AX(j, i) + TValue * _dataRow(_model.Vars(i).Var.VarNo)

						Next i
					Next j
				End If

			End If

		Next

		ChartHelpers.PollForCancel()

		_validCount = _model.N

		' Success needs at least one complete row. Otherwise the error text is set and _status
		' stays 0.
		If _validCount > 0 And _weightSum > 0 Then
			_status = -1
			' The array is trimmed to the count of filtered rows.
			ReDim Preserve _model.RowsAfterFilter(_filteredCount)

		Else
			_errorMessage = StringTable.ReadString(1402297)
			Exit Sub
		End If

	End Sub

	''' <summary>
	''' Relies on ReadDataRows having filled RowsNoMissing and sized _dataRow, and on Beta already
	''' being estimated.
	''' </summary>
	Private Sub ComputeResiduals()

		Dim i, ij, NumXVarsModel As Integer
		Dim TValue As Double
		Dim CurrentRow As Integer
		Dim MissingCode As Integer

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(141))

		'recover data and add predicted to data set
		ReDim _yColumn(_model.NumRowsNoMissing)
		ReDim _xColumn(_model.NumRowsNoMissing)
		ReDim _spareRow(_model.NumRowsNoMissing)
		ReDim _scratchE(_model.NumRowsNoMissing)

		_scratchA = 0
		' Number of columns to reload per row: the offset plus the intercept flag plus the
		' exogenous and endogenous counts.
		NumXVarsModel = _regressorOffset + _model.Intercept + _model.NumXexVars + _model.NumVenVars

		For i = 1 To _model.NumRowsNoMissing

			' Cancellation is checked every 30 rows, while progress is logged only every 1000
			' rows.
			If i Mod 30 = 0 Then
				ChartHelpers.PollForCancel()
			End If

			CurrentRow = _model.RowsNoMissing(i)

			If i Mod 1000 = 0 Then
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CurrentRow)
			End If

			MissingCode = 0

			ProcDataHelpers.LoadRowValues(CurrentRow, NumXVarsModel, _model.VT, _dataRow, MissingCode)

			' Vars(1) is the observed value; regressors start at Vars(2), which is why the loops
			' below read Vars(ij + 1).
			_spareRow(i) = _dataRow(_model.Vars(1).Var.VarNo)

			TValue = 0.0

			' With no intercept the sum uses Beta(1) to Beta(XexVars + VenVars); otherwise it
			' takes one more term. For example, Beta (2, 3) with values 1 and 4 gives a fitted
			' value of 2*1 + 3*4 = 14.
			If _model.Intercept = 0 Then
				For ij = 1 To (_model.NumXexVars + _model.NumVenVars)
					TValue = TValue + _dataRow(_model.Vars(ij + 1).Var.VarNo) * _model.Beta(ij)
				Next
			Else

				For ij = 1 To (_model.NumXexVars + _model.NumVenVars + 1)
					Dim RowData As Double = _dataRow(_model.Vars(ij + 1).Var.VarNo)
					TValue += RowData * _model.Beta(ij)
				Next

			End If
			' Residual is observed minus fitted, so an observed 20 with the fitted 14 above gives
			' 6.
			_yColumn(i) = _spareRow(i) - TValue
			_xColumn(i) = TValue
			_scratchE(i) = _yColumn(i)

			' The fitted value goes to storage item 1 and the residual to item 2, each only when
			' that item is active.
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
				ProcDataHelpers.StoreDouble(TValue, CurrentRow, 1, 0)
			End If
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
				ProcDataHelpers.StoreDouble(_yColumn(i), CurrentRow, 2, 0)
			End If

		Next

		' A final cancellation check covers the rows after the last multiple of 30.
		ChartHelpers.PollForCancel()

	End Sub


#End Region
End Class
End Namespace
