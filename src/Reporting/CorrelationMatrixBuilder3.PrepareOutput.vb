Namespace Reporting
	Partial Friend NotInheritable Class CorrelationMatrixBuilder3

		''' <summary>
		''' Hands the variable list RunPanelAnalysis built on to ComputeCorrelations under the names
		''' it reads: the factors and their count, the rows of the data window, the state (control)
		''' variable in slot Shifts, the responses from slot Knots on, the grouping covariate in slot
		''' Hops and the frequency (instrument) variable in slot Jumps, 0 when absent.
		''' </summary>
		Private Sub PrepareOutput()
			_plotArea.NumVars = _plotArea.ShowWCorr2
			_plotArea.Vars = _plotArea.Factors
			_plotArea.NumRows = ProcDataHelpers.GetNonEmptyRowCount()
			_plotArea.CensorVarIndex = _plotArea.Shifts
			_plotArea.FirstResponseIndex = _plotArea.Knots
			_plotArea.NumResponses = _plotArea.ShowCov
			_plotArea.GroupVarIndex = _plotArea.Hops
			_plotArea.FreqVarIndex = _plotArea.Jumps
			_plotArea.ResponseVars = _plotArea.Responses
			_plotArea.GroupVars = _plotArea.Covariates
		End Sub

		Private Sub CheckParameters()
			' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it checks.
			Throw New NotSupportedException("CorrelationMatrixBuilder3.CheckParameters")
		End Sub

		Private Sub WriteSummaryReport()
			' Stand-in: the panel entries that hold this procedure's plot input and edit switch are not in the first commit.
			Throw New NotSupportedException("CorrelationMatrixBuilder3.WriteSummaryReport")
		End Sub

		''' <summary>Closes the report with the section list, as the other procedures do before the settings report.</summary>
		Private Sub FinalizeReport()
			AutoReportModule.ReadSectionList(0, _lineWidth, _sectionLists, _labels)
		End Sub

	End Class
End Namespace
