' Reads analysis settings from the panel object array, turns the selected factors into a matrix of
' pairwise values, then runs either a distance-kernel path or a clustering path that writes report
' and plot sections chosen by panel flags. Class fields carry all shared state, so the panel,
' factors and pair arrays must be set before later steps read them. Cancellation is polled between
' steps. Validation failures set _outputLabel and jump to LoadPanel_Fail, while runtime errors go
' through LoadPanel_Error.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer

	Friend Sub LoadPanel(ByRef H As Integer, ByRef PO() As Reporting2.PanelObjType, ByRef PaFm As ZENDEZO.PanelFrm)
		'This is the control subroutine
		Dim wmfNames As RegressionModule.WmfNameType

		' Later steps in this class read these fields rather than the parameters.
		_panelObjects = PO
		_panel = PaFm
		AutoReportModule.InitRuler(_heOutput.TitleRuler)

		Windows.Forms.Cursor.Current = Cursors.WaitCursor

		GlobalSettings.UpdateErrorCode = 0
		ReDim _reportLines(4)

		' Errors from here on show a message and resume at LoadPanel_Exit, which restores the
		' output view and cursor.
		On Error GoTo LoadPanel_Error
		StringTables2.LoadStringTable(H, Notes)
		ListSamples.LoadDefaultSizes(Level, 0)

		ValuePrecision = CInt(_panelObjects(15).V(0))
		' Panel value 1 means no decimals; any other value, e.g. 0 or 3, gives 2.
		If ValuePrecision = 1 Then
			ValuePrecision = 0
		Else
			ValuePrecision = 2
		End If

		Checkpoint = CInt(_panelObjects(17).V(0))
		Seed = CInt(_panelObjects(18).V(0))
		Limit = CInt(_panelObjects(19).V(0))
		Merges = CInt(_panelObjects(20).V(0))
		Minimum = CInt(_panelObjects(16).V(0))
		Epoch = CInt(_panelObjects(21).V(0))
		Splits = CInt(_panelObjects(22).V(0))
		PointCount = CInt(_panelObjects(2).V(0))
		_outputMode = CInt(_panelObjects(3).V(0))

		ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _totalCount, _factors)
		' With no factors, fail with Notes(37) before any per-factor arrays are sized.
		If _totalCount < 1 Then
			_outputLabel = Notes(37)
			GoTo LoadPanel_Fail
		End If

		Tile = CInt(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
		Cell = Tile
		Revision = CInt(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
		Sequence = CInt(SpecialFunctions.ToDouble2(_panelObjects(6).V(0)))
		' Band keeps the value of panel entry 6 as read, before any swap.
		Band = Sequence
		' Orders the range so Revision <= Sequence, e.g. 9 and 3 become 3 and 9; Tile must then
		' lie inside it, so 5 passes and 10 fails with Notes(44).
		If Revision > Sequence Then
			SpecialFunctions.SwapValues(Revision, Sequence)
		End If
		If Tile < Revision Or Tile > Sequence Then
			_outputLabel = Notes(44)
			GoTo LoadPanel_Fail
		End If

		Kind = CInt(SpecialFunctions.ToNumber(_panelObjects(8).V(0)))
		_maxIterations = CInt(SpecialFunctions.ToNumber(_panelObjects(9).V(0)))
		_randomMode = CInt(_panelObjects(4).V(0))
		Bias = SpecialFunctions.ToDouble2(_panelObjects(10).V(0))
		Amplitude = SpecialFunctions.ToDouble2(_panelObjects(11).V(0))
		Ratio = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
		Segment = 0

		ReDim _valueItems(_totalCount)
		ReDim Aliases(_totalCount)
		Gap = 0
		Iterations = ProcDataHelpers.GetNonEmptyRowCount()
		_pairLimit = 0

		' Gap becomes the largest VarNo, so _rawValues can be indexed by VarNo; _pairLimit becomes
		' the largest last-filled row among the factors.
		For _iIndex = 1 To _totalCount
			Aliases(_iIndex) = ProcDataHelpers.GetVarDisplayName(_factors(_iIndex), Level, 0)
			_valueItems(_iIndex) = _factors(_iIndex).Var
			_jIndex = _factors(_iIndex).Var.VarNo
			If Gap < _jIndex Then
				Gap = _jIndex
			End If
			[Step] = ProcDataHelpers.FindLastFilledRow(_jIndex, Iterations)
			If [Step] > _pairLimit Then
				_pairLimit = [Step]
			End If
		Next

		ReDim _rawValues(Gap)
		AutoReportModule.ResetDocumentState(_heOutput)
		InitializeRulers()
		SetPageTitles()
		ChartHelpers.PollForCancel()
		wmfNames.AllocateWmfNames(2)

		' Analysis needs two or more factors, plus either data rows that reach the factor count or
		' one less, or PointCount 2; e.g. 5 factors with last filled row 4 qualify.
		If (_pairLimit = _totalCount Or _pairLimit + 1 = _totalCount Or PointCount = 2) And _totalCount > 1 Then
			ComputeDistances()
			' ComputeDistances reports bad data through _outputLabel instead of raising an error.
			If Len(_outputLabel) > 0 Then
				GoTo LoadPanel_Fail
			End If

			If _outputMode = 0 Then
				Window = 0
				BuildDistanceKernel()
				ChartHelpers.PollForCancel()
				If Checkpoint <> 0 Then
					FillPercentageTable()
				End If
				ChartHelpers.PollForCancel()
				If Limit <> 0 Then
					FillRatioReport()
				End If
				ChartHelpers.PollForCancel()
				If Seed <> 0 Then
					FillMatrixRows()
				End If
				ChartHelpers.PollForCancel()
				RankValues()
				ChartHelpers.PollForCancel()
				If Merges <> 0 Then
					WriteReport()
				End If
				If Epoch <> 0 Then
					Cycle = 34
					Left = 35
					BuildScatterPlots(wmfNames)
					ChartHelpers.PollForCancel()
					AddPlotSections(wmfNames)
				End If
			Else
				Window = -1
				RunClustering()
				ChartHelpers.PollForCancel()
				If Checkpoint <> 0 Then
					' In clustering mode the percentage table is written only when _randomMode is
					' 1.
					If _randomMode = 1 Then
						FillPercentageTable()
					End If
				End If
				If Limit <> 0 Then
					WriteRankRows()
				End If
				ChartHelpers.PollForCancel()
				If Seed <> 0 Then
					FillMatrixRows()
				End If
				ChartHelpers.PollForCancel()
				If Merges <> 0 Then
					WriteReport()
				End If
				ChartHelpers.PollForCancel()
				If Epoch <> 0 Then
					Cycle = 34
					Left = 35
					Maximum = 0
					BuildScatterPlots(wmfNames)
					ChartHelpers.PollForCancel()
				End If
				If Splits <> 0 Then
					Cycle = 38
					Left = 39
					Maximum = 1
					AddIndexPlotPage(wmfNames)
				End If
				' Unlike the kernel path, plot sections are added here even when Epoch is 0.
				AddPlotSections(wmfNames)
				ChartHelpers.PollForCancel()
			End If
		End If

		SetNotesFootnote()
		ExportPlotMatrix()
		' Export can also set _outputLabel, and then the settings report is skipped.
		If Len(_outputLabel) > 0 Then
			GoTo LoadPanel_Fail
		End If
		_panel.BuildProcSettingsReport(1, _heOutput)

LoadPanel_Exit:
		AutoReportModule.RestoreOutputView(True)
		Windows.Forms.Cursor.Current = Cursors.Default
		Exit Sub

LoadPanel_Error:
		Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume LoadPanel_Exit

LoadPanel_Fail:
		Windows.Forms.Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(_outputLabel)
	End Sub

	Private Sub ComputeDistances()
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, Notes(34))

		_rowCount = _totalCount
		' One slot per unordered pair: 4 factors give 4*3/2 = 6 slots, used from index 1.
		Style = CInt(_rowCount * (_rowCount - 1) / 2)
		ReDim _pairIndex2(_rowCount, _rowCount)
		ReDim _sampleValues(Style)
		ReDim Colors(Style)
		ReDim Steps(Style)

		If PointCount = 1 Then
			' Weights(i) holds row i's value for factor i's own variable, the diagonal used to
			' turn pair values into distances.
			ReDim Weights(_rowCount)
			For _iIndex = 1 To _totalCount
				ProcDataHelpers.LoadRowValuesOrBlank(_iIndex, _totalCount, _valueItems, _rawValues, Phase)
				If _valueItems(_iIndex).IsMissing = False Then
					Weights(_iIndex) = CDbl(_rawValues(_valueItems(_iIndex).VarNo))
				Else
					_outputLabel = Notes(31)
					Exit Sub
				End If
			Next
		End If

		If PointCount = 2 Then
			ComputeCorrelations()
		Else
			_pairIndex = 0
			Radius = 0.0
			Gamma = 0.0
			For _iIndex = 1 To _totalCount - 1
				ProcDataHelpers.LoadRowValuesOrBlank(_iIndex, _totalCount, _valueItems, _rawValues, Phase)
				For _jIndex = _iIndex + 1 To _totalCount
					Bound = CDbl(_rawValues(_valueItems(_jIndex).VarNo))
					' -1.7E+308 marks a missing cell and aborts with Notes(31); negative values
					' are clamped to zero.
					If Bound = -1.7E+308 Then
						_outputLabel = Notes(31)
						Exit Sub
					End If
					If Bound < 0.0 Then
						Bound = 0.0
					End If
					If PointCount = 1 Then
						' Distance is sqrt(w_i + w_j - 2b); e.g. w_i 4, w_j 9 and b 3 give
						' sqrt(7). A negative radicand fails with Notes(30).
						Bound = Weights(_iIndex) + Weights(_jIndex) - 2.0 * Bound
						If Bound >= 0.0 Then
							Bound = Math.Sqrt(Bound)
						Else
							_outputLabel = Notes(30)
							Exit Sub
						End If
					End If
					' Pairs are numbered row by row: with 4 factors, (1,2) is 1, (1,4) is 3 and
					' (2,3) is 4. Both orders map to the same number, and Colors and Steps record
					' i and j.
					_pairIndex = _pairIndex + 1
					_pairIndex2(_iIndex, _jIndex) = _pairIndex
					_pairIndex2(_jIndex, _iIndex) = _pairIndex
					_sampleValues(_pairIndex) = Bound
					Colors(_pairIndex) = _iIndex
					Steps(_pairIndex) = _jIndex
					' Running sum and sum of squares of every pair value, both complete before
					' ComputeDeviation is called.
					Gamma += Bound
					Radius += Bound * Bound
				Next
			Next
			ChartHelpers.PollForCancel()
			ComputeDeviation()
		End If
	End Sub
End Class
End Namespace
