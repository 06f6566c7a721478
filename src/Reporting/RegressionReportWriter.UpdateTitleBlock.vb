' Sets the report's title block and header lines from the model result, then writes each optional
' report section in a fixed order. Each section runs only when its panel object's flag, the model
' result or both allow it. The title text depends on whether robust estimation (Rob) is active.
' Several sections share one writer, so _matrixKind or _columnIndex is set just before each call.
' The eigen decomposition is computed once, before any of the four tables that follow it.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

	Private Sub UpdateTitleBlock()
		_headerState.Ptt.Title = _labels(1)
		If _modelResult.Rob.Active = 0 Then
			_headerState.Ptt.Title = StringTable.ReadString(890503)
		Else
			_headerState.Ptt.Title = StringTable.ReadString(1265322)
			' Only bx values 0, 1 and 2 add a suffix; any other value adds nothing, so C follows
			' the base text directly. For example, bx = 1 and C = 5 give the base text, then
			' string 1269547, then "5", then string 37224.
			Select Case _modelResult.Rob.bx
				Case 0
					_headerState.Ptt.Title = _headerState.Ptt.Title + StringTable.ReadString(1269512)
				Case 1
					_headerState.Ptt.Title = _headerState.Ptt.Title + StringTable.ReadString(1269547)
				Case 2
					_headerState.Ptt.Title = _headerState.Ptt.Title + StringTable.ReadString(1269586)
				Case Else
			End Select
			_headerState.Ptt.Title = _headerState.Ptt.Title + CStr(_modelResult.Rob.C) + StringTable.ReadString(37224)
		End If
		_headerState.Ptt.Line1a = StringTable.ReadString(838095)
		_headerState.Ptt.Line1b = _modelResult.Mdl.VLab(_modelResult.YPos)
		If _modelResult.FreqColumn > 0 Then
			_headerState.Ptt.Line2a = StringTable.ReadString(835205)
			_headerState.Ptt.Line2b = _modelResult.Mdl.VLab(_modelResult.FreqPos)
		Else
			_headerState.Ptt.Line2a = ""
			_headerState.Ptt.Line2b = ""
		End If
		_headerState.Ptt.Line3a = ""
		_headerState.Ptt.Line3b = ""
		If _modelResult.ZWarn <> 0 Then _headerState.Ptt.Line3a = AutoReportModule.BuildPageLabel()
		If Len(_modelResult.Warning) > 0 Then _headerState.Ptt.Line4a = _modelResult.Warning
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		If _panelObjects(257).V(0) <> 0 Then
			BuildDataSection()
		End If
		If _panelObjects(212).V(0) <> 0 Then
			AppendMeanStatistics()
		End If
		If _panelObjects(213).V(0) <> 0 Then
			WriteCorrelationHeader()
		End If
		' Both operands of And are always evaluated here. The table is written only when the flag
		' is exactly 1 and SSType is nonzero.
		If _panelObjects(198).V(0) = 1 And (_modelResult.SSType <> 0) Then
			WritePoissonTable()
		End If
		If _panelObjects(199).V(0) = 1 And (_modelResult.SSType <> 0) Then
			BuildPdTable()
		End If
		If _panelObjects(214).V(0) <> 0 Or _panelObjects(242).V(0) <> 0 Then
			WriteBetaSection()
		End If
		If _panelObjects(215).V(0) <> 0 Then
			AppendCoefficientTable()
		End If
		' These two robust sections run only when robust estimation is active, whatever their
		' flags say.
		If _modelResult.Rob.Active <> 0 Then
			If _panelObjects(116).V(0) <> 0 Then
				AppendRobustnessTable()
			End If
			If _panelObjects(119).V(0) <> 0 Then
				FillRobustRows()
			End If
		End If
		If _panelObjects(216).V(0) <> 0 Then
			BuildModelSection()
		End If
		If _modelResult.ShowAOVD <> 0 Then
			WriteAnovaReport()
		End If
		WriteActiveSeries()
		' BT.N is copied from the model's N before RunBootstrap runs, and the summary is written
		' only after the bootstrap returns.
		If _modelResult.BT.Active <> 0 Then
			_modelResult.BT.N = _modelResult.N
			RegressionCalculations.RunBootstrap(_modelResult, _panel)
			WriteModelSummary()
		End If
		If _panelObjects(258).V(0) <> 0 Then
			FillPressSection()
		End If
		If _panelObjects(255).V(0) <> 0 Then
			FillNormalityReport()
		End If
		If _panelObjects(256).V(0) <> 0 Then
			FillSerialAndDurbinWatson()
		End If
		If _panelObjects(217).V(0) <> 0 Then
			WriteIncrementalSsTable()
		End If
		' This section is skipped when the model has no intercept (NoInt nonzero), even if its
		' flag is set.
		If _panelObjects(218).V(0) <> 0 And (_modelResult.Mdl.NoInt = 0) Then
			WriteModelFitSection()
		End If
		If _panelObjects(219).V(0) <> 0 Then
			WriteMeanSquareTable()
		End If
		If _panelObjects(220).V(0) <> 0 Then
			FillRegressionNotes()
		End If
		If _panelObjects(225).V(0) <> 0 Then
			RunDiagnostics()
		End If
		' The decomposition runs once if any of the four flags is set. It must come before the
		' builders below, which use it.
		If _panelObjects(226).V(0) <> 0 Or _panelObjects(227).V(0) <> 0 Or _panelObjects(228).V(0) <> 0 Or _panelObjects(229).V(0) <> 0 Then
			RegressionEngine.ComputeEigenDecomposition(_modelResult)
		End If
		If _panelObjects(226).V(0) <> 0 Then
			' BuildEvidenceTable and BuildPrintTable read _matrixKind, so it is set to 1 or 2 just
			' before each call.
			_matrixKind = 1
			BuildEvidenceTable()
		End If
		If _panelObjects(227).V(0) <> 0 Then
			_matrixKind = 1
			BuildPrintTable()
		End If
		If _panelObjects(228).V(0) <> 0 Then
			_matrixKind = 2
			BuildEvidenceTable()
		End If
		If _panelObjects(229).V(0) <> 0 Then
			_matrixKind = 2
			BuildPrintTable()
		End If
		If _modelResult.Rob.Active <> 0 Then
			If _panelObjects(113).V(0) <> 0 Then
				' WriteRegressionReport reads _columnIndex. It is called once per set flag, in the
				' order 5, 1, 2, 3, 4.
				_columnIndex = 5
				WriteRegressionReport()
			End If
		End If
		If _panelObjects(221).V(0) <> 0 Then
			_columnIndex = 1
			WriteRegressionReport()
		End If
		If _panelObjects(222).V(0) <> 0 Then
			_columnIndex = 2
			WriteRegressionReport()
		End If
		If _panelObjects(223).V(0) <> 0 Then
			_columnIndex = 3
			WriteRegressionReport()
		End If
		If _panelObjects(224).V(0) <> 0 Then
			_columnIndex = 4
			WriteRegressionReport()
		End If
		If _panelObjects(230).V(0) <> 0 Then
			AppendSummaryTable()
		End If
		' The section index is written only when _chartFileCount is positive.
		If _chartFileCount > 0 Then
			' FirstSectionTitle is set to 1 before the index state is synchronised.
			_headerState.FirstSectionTitle = 1
			AutoReportModule.SyncState(_chartFileCount, _labels(138), 138, 139, 21, _groupNames, _lineCount, _labels, _rulers, _sections, _headerState)
		End If
	End Sub

End Class
End Namespace
