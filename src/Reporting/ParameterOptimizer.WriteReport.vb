' Writes a parameter optimizer's results into _reportWriter, either as iteration trace lines or as
' the final report. WriteTitle and WriteSummaryRow run only when _verboseFlag is 1. WriteTitle
' emits the trace title and column headings. WriteSummaryRow adds one line per call with the
' counter, sum of squares, tolerance and up to four current parameter values. WriteReport builds
' the estimate table, fit statistics, model description and analysis-of-variance block, storing
' _regressionSS, _lackOfFitSS and _rSquared before it uses them. WriteCoefficientTable prints
' _covarianceMatrix as a parameter-by-parameter grid.
Namespace Reporting

	Partial Friend NotInheritable Class ParameterOptimizer
		''' <summary>
		''' Rebuilt for each parameter in WriteReport; slots 1 and 2 hold the lower and upper
		''' interval bounds, and slot 0 is unused.
		''' </summary>
		Private _rowValues As Object()
		''' <summary>
		''' Rebuilt on each WriteSummaryRow call; slots 1 to 4 hold parameter values, and slot 0 is
		''' unused.
		''' </summary>
		Private _cellValues As Object()


		Private Sub WriteTitle()
			If (_verboseFlag = 1) Then
				ChartHelpers.PollForCancel()
				AutoReportModule.SetReportTitleOnly(_uiLabels(13), 0, _reportWriter)
				' Sized for indices 1 to 4; when there are fewer than four parameters, the
				' remaining slots stay Nothing and print as blank headings.
				Dim parmLabels As String() = New String(4) {}
				For _loopIndex = 1 To 4
					If (_loopIndex <= _plotParams.NumParms) Then
						parmLabels(_loopIndex) = _paramLabels(_loopIndex)
					End If
				Next
				AutoReportModule.Invoke(StringTable.ReadString(834550), 0, _uiLabels(30), 0, "", 0, _reportWriter)
				AutoReportModule.Invoke(StringTable.ReadString(132686), 0, _uiLabels(32), 0, _uiLabels(32), 0, parmLabels(1), 0, parmLabels(2), 0, parmLabels(3), 0, parmLabels(4), 0, _reportWriter)
			End If
		End Sub

		Private Sub WriteSummaryRow()
			If (_verboseFlag = 1) Then
				Me._cellValues = New Object(4) {}
				ChartHelpers.PollForCancel()
				' Only the first four parameters fit the row, so later ones are skipped rather
				' than overflowing the five-slot array.
				For _columnCursor = 1 To _plotParams.NumParms
					If (_columnCursor <= 4) Then
						Me._cellValues(_columnCursor) = Me._solutionVector(_columnCursor)
					End If
				Next
				AutoReportModule.AppendValues(Me._reportCounter, Me._printDecimals, _plotParams.SumSquares, Me._printDecimals, Me._convergenceTol, Me._printDecimals, Me._cellValues(1), Me._printDecimals, Me._cellValues(2), Me._printDecimals, Me._cellValues(3), Me._printDecimals, Me._cellValues(4), Me._printDecimals, _reportWriter, "", 0)
			End If
		End Sub
		Private Sub WriteReport()
			Dim maxlines As Integer
			Dim icol As Integer
			Dim df2 As Double
			AutoReportModule.SetReportTitleOnly(_uiLabels(4), 0, _reportWriter)
			maxlines = 144
			icol = 4
			AutoReportModule.WriteSectionList(maxlines, icol, _sectionCount, _sections)
			AutoReportModule.Invoke(_uiLabels(8), 0, "", 0, _uiLabels(8), 0, _uiLabels(10), 0, _uiLabels(29), 0, _uiLabels(35), 0, _reportWriter)
			AutoReportModule.Invoke(_uiLabels(12), 0, StringTable.ReadString(825464), 0, _uiLabels(9), 0, _uiLabels(11), 0, (Format((100.0R * (1.0R - _plotParams.Alpha)), "") & StringTable.ReadString(938636)), 0, (Format((100.0R * (1.0R - _plotParams.Alpha)), "") & StringTable.ReadString(938636)), 0, _reportWriter)
			' Residual degrees of freedom: 12 observations and 3 parameters give 9. Zero or less
			' means no interval can be formed.
			Me._unmaskedDeficit = (_plotParams.NumNmObs - _plotParams.NumParms)
			If (Me._unmaskedDeficit > 0) Then
				df2 = (_plotParams.Alpha / 2.0R)
				' Math.Abs makes the quantile positive whatever its sign at probability Alpha/2,
				' so it can be used as a half-width multiplier.
				Me._alphaQuantile = Math.Abs(DistributionFunctions.ComputeQuantile(df2, Me._unmaskedDeficit))
			Else
				Me._alphaQuantile = 0
			End If
			For _columnCursor = 1 To _plotParams.NumParms
				' A fresh array per row keeps bounds from the previous parameter from leaking in;
				' when the deficit is not positive, both bounds stay Nothing and print empty.
				Me._rowValues = New Object(2) {}
				If (Me._unmaskedDeficit > 0) Then
					' Interval is the estimate plus or minus the quantile times the
					' _gradientVector entry. For example, estimate 3.0, entry 0.5 and quantile 2.0
					' give 2.0 and 4.0.
					Me._rowValues(1) = (Me._solutionVector(_columnCursor) - (Me._alphaQuantile * Me._gradientVector(_columnCursor)))
					Me._rowValues(2) = (Me._solutionVector(_columnCursor) + (Me._alphaQuantile * Me._gradientVector(_columnCursor)))
				End If
				AutoReportModule.AppendValues(Me._paramLabels(_columnCursor), 0, Me._termCodeStrings(_columnCursor), 0, Me._solutionVector(_columnCursor), Me._printDecimals, Me._gradientVector(_columnCursor), Me._printDecimals, Me._rowValues(1), Me._printDecimals, Me._rowValues(2), Me._printDecimals, _reportWriter, "", 0)
			Next
			' Worked example: with _totalSS 100, CtotalSS 40 and SSError 10, regression gives 60,
			' lack of fit gives 100-10-60=30, and _rSquared becomes 30/40=0.75.
			Me._regressionSS = (Me._totalSS - _plotParams.CtotalSS)
			Me._lackOfFitSS = (Me._totalSS - _plotParams.SSError - Me._regressionSS)
			' Clamped so that rounding cannot yield a negative sum of squares in the statistics or
			' the table below.
			If (Me._lackOfFitSS < 0.0R) Then
				Me._lackOfFitSS = 0
			End If

			' Guards against division by zero when the corrected total is zero; the result then
			' reports as 0.
			If (_plotParams.CtotalSS > 0) Then
				Me._rSquared = (Me._lackOfFitSS / _plotParams.CtotalSS)
			Else
				Me._rSquared = 0
			End If

			If (Me._rSquared < 0.0R) Then
				Me._rSquared = 0
			End If

			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(955025), 0, _reportWriter, 0)
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportWriter, 0)
			AutoReportModule.AddBottomInfo1Parts(_uiLabels(37), 0, ListSamples.FormatNumberValue(_rSquared, StringTable.ReadString(917582)), Me._printDecimals, _reportWriter, 0)
			AutoReportModule.AddBottomInfo1Parts(_uiLabels(7), 0, _reportCounter, 0, _reportWriter, 0)
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportWriter, 0)
			' Each section of this report is closed with the same layout arguments.
			AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(955056), 0, _reportWriter)
			AutoReportModule.AppendValues(StringTable.ReadString(566546) & _plotParams.Model, 0, _reportWriter, "")
			AutoReportModule.AppendValues((Me._formulaPrefix & StringTable.ReadString(566560)) & Me._modelPrefix, 0, _reportWriter, "")
			AutoReportModule.AppendValues((Me._formulaSuffix & StringTable.ReadString(566560)) & Me._titleText, 0, _reportWriter, "")
			AutoReportModule.AppendRow(_reportWriter)
			AutoReportModule.AppendValues(StringTable.ReadString(743488), 0, _reportWriter, "")
			AutoReportModule.AppendValues(StringTable.ReadString(566546) & _plotParams.LabTranY, 0, _reportWriter, "")
			For _loopIndex = 1 To 4
				If (Me._termOrder(_loopIndex) > 0) Then
					' Chr(84 + i) yields the letters U, V, W and X for terms 1 to 4. Only terms
					' with a positive _termOrder get a line.
					AutoReportModule.AppendValues(CStr(Chr((84 + _loopIndex))) & StringTable.ReadString(566560) & _plotParams.LabTranXs(_loopIndex), 0, _reportWriter, "")
				End If
			Next
			AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(955085), 0, _reportWriter)
			AutoReportModule.WriteTextLine(_plotParams.Mdl, 0, _reportWriter, False, "", StringTable.ReadString(244237), 0)
			AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			' The variance table is written only when residual degrees of freedom remain, which is
			' the same test used for the intervals.
			If ((_plotParams.NumNmObs - _plotParams.NumParms) > 0) Then
				AutoReportModule.SetReportTitleOnly(_uiLabels(36), 0, _reportWriter)

				AutoReportModule.Invoke("", 0, "", 0, _uiLabels(38), 0, _uiLabels(39), 0, _reportWriter)
				AutoReportModule.Invoke(_uiLabels(41), 0, StringTable.ReadString(818300), 0, _uiLabels(40), 0, _uiLabels(42), 0, _reportWriter)

				' One degree of freedom, so the mean square printed equals the sum of squares.
				AutoReportModule.AppendValues(_uiLabels(39), 0, 1, Me._printDecimals, Me._regressionSS, Me._printDecimals, Me._regressionSS, Me._printDecimals, _reportWriter, "", 0)
				AutoReportModule.AppendValues(_uiLabels(43), 0, _plotParams.NumParms, Me._printDecimals, (Me._totalSS - _plotParams.SSError), Me._printDecimals, ((Me._totalSS - _plotParams.SSError) / _plotParams.NumParms), Me._printDecimals, _reportWriter, "", 0)
				' Skipped for a single parameter, which would otherwise divide the lack-of-fit sum
				' by zero degrees of freedom.
				If ((_plotParams.NumParms - 1) > 0) Then
					AutoReportModule.AppendValues(_uiLabels(46), 0, (_plotParams.NumParms - 1), Me._printDecimals, Me._lackOfFitSS, Me._printDecimals, (Me._lackOfFitSS / (_plotParams.NumParms - 1)), Me._printDecimals, _reportWriter, "", 0)
				End If
				If ((_plotParams.NumNmObs - _plotParams.NumParms) > 0) Then
					AutoReportModule.AppendValues(_uiLabels(45), 0, (_plotParams.NumNmObs - _plotParams.NumParms), Me._printDecimals, _plotParams.SSError, Me._printDecimals, (_plotParams.SSError / (_plotParams.NumNmObs - _plotParams.NumParms)), Me._printDecimals, _reportWriter, "", 0)
				End If
				AutoReportModule.AppendValues(_uiLabels(47), 0, (_plotParams.NumNmObs - 1), Me._printDecimals, _plotParams.CtotalSS, Me._printDecimals, _reportWriter, "", 0)
				AutoReportModule.AppendValues(_uiLabels(44), 0, _plotParams.NumNmObs, Me._printDecimals, Me._totalSS, Me._printDecimals, _reportWriter, "", 0)
				AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			End If
		End Sub

		Private Sub WriteCoefficientTable()
			Dim icol As Integer
			Dim maxlines As Integer
			' Nothing is printed until at least one iteration has run.
			If (Me._iterCount = 0) Then
				Return
			End If
			maxlines = 156
			icol = 14
			AutoReportModule.WriteSectionList(maxlines, icol, Me._sectionCount, Me._sections)
			' Reserves four rows beyond one per parameter, e.g. 7 rows for 3 parameters.
			GlobalSettings.CurrentSheetFormat.ExtraRows = (4 + _plotParams.NumParms)
			ChartHelpers.PollForCancel()
			MatrixPrintHelpers.ResetPrintOptions(Me._matrixPrintSettings)
			Me._matrixPrintSettings.Page = Me._reportWriter.Ptt
			Me._matrixPrintSettings.SectionTitle = Me._uiLabels(14)
			Me._matrixPrintSettings.Dbl = _printDecimals
			' Formats columns 1 to 6, which matches the MaxColumns limit set below; _loopIndex is
			' a shared field, so its value changes here.
			For _loopIndex = 1 To 6
				Me._matrixPrintSettings.ColFormat(Me._loopIndex) = StringTable.ReadString(917563)
			Next
			Me._matrixPrintSettings.NumHeaders = 1
			Me._matrixPrintSettings.BoldHeaders = -1
			Me._matrixPrintSettings.UnderlineHeaders = -1
			Me._matrixPrintSettings.BoldRowLabels = -1
			Me._matrixPrintSettings.MatFormat = 1
			Me._matrixPrintSettings.NumRows = _plotParams.NumParms
			Me._matrixPrintSettings.NumColumns = _plotParams.NumParms
			Me._matrixPrintSettings.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
			Me._matrixPrintSettings.MaxColumns = 6
			Me._matrixPrintSettings.LabelRuler = Me._rulers(5)
			Me._matrixPrintSettings.DataRuler = Me._rulers(6)

			' Starting column for the matrix fill is reset to zero after WriteSectionList used
			' icol.
			icol = 0
			' Passes the same parameter label array for each label argument, so rows and columns
			' share names.
			AutoReportModule.FillMatrixTable(icol, Me._matrixPrintSettings, Me._covarianceMatrix, Me._paramLabels, Me._paramLabels, Me._paramLabels, _reportWriter, MatrixPrintHelpers.Defaults.Center)

		End Sub
	End Class
End Namespace
