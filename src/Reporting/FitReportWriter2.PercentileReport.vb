' Writes two report sections comparing a pair of fits, d and e, into the block selected by
' _hypothesisType. The percentile section writes a header row of formatted percentiles, then one
' row per time value of d, with values from ComputeRatios. The fit summary first derives mean and
' model sums of squares for both fits, then writes side-by-side rows of labels, counts,
' iterations, the model-to-corrected-total ratio and the residual root mean square. Both sections
' share the _rowCells, _headerWritten and _equationText fields, and each ends with
' ApplyKeepTogetherLayout.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

		''' <summary>
		''' Writes nothing when d.ShowPercentiles is 0; otherwise the column count comes from
		''' CountCombinations(8, d.NumPercentiles), and only _rowCells(1) through _rowCells(9) are
		''' sent per row.
		''' </summary>
		Private Sub WritePercentileReport(ByRef d As RegressionModule.CFitType, ByRef e As RegressionModule.CFitType)
			Dim ch As Integer
			Dim ci As String
			Dim cj As String
			Dim fz As Integer
			Dim gg As Integer
			Dim ga As Double
			Dim gb As Double
			Dim gc As Double
			Dim gf As Double
			Dim gd As Integer = 144
			Dim ge As Integer = 13

			If d.ShowPercentiles = 0 Then
				Exit Sub
			End If

			Call AutoReportModule.WriteSectionList(gd, ge, d.SectionCount, d.SectionList)
			' Reset here so the header block runs on the first pass only; when d.NumTimes is below
			' 1 the loop body never runs and only the layout call follows.
			_headerWritten = 0
			For ch = 1 To d.NumTimes
				If _headerWritten = 0 Then
					_headerWritten = 1
					Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(744238), 0, _hypothesisType)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, _errorText & StringTable.ReadString(566560) & d.FPT.Mdl0 & StringTable.ReadString(1107201) & e.FPT.Mdl0 & StringTable.ReadString(37224), 0, _hypothesisType, 3)
					d.BetaName(0) = d.FPT.LabY
					d.BetaName(0) = Trim(d.BetaName(0))
					cj = d.FPT.LabY
					Call AutoReportModule.Invoke("", 0, StringTable.ReadString(946739) & CStr(SpecialFunctions.MeasureWidth(SpecialFunctions.CountCombinations(8, d.NumPercentiles), 1)) & StringTable.ReadString(1324316) & cj, 0, "", 0, _hypothesisType)
					gg = 0
					gf = 0
					' gd held the section-list width above and is zeroed with gg and gf before
					' being passed to FormatValueLabel.
					gd = 0
					ci = ProcDataHelpers.FormatValueLabel(gg, gf, gd, d.XVar)
					' ReDim without Preserve gives a fresh array of Nothing entries, so cells left
					' over from an earlier row never leak; cell 1 is the row label and cell fz + 1
					' holds percentile fz.
					ReDim _rowCells(17)
					_rowCells(1) = ci
					For fz = 1 To SpecialFunctions.CountCombinations(8, d.NumPercentiles)
						_rowCells(fz + 1) = ListSamples.FormatNumberValue(d.Percentile(fz), d.FmtPct)
					Next fz
					Call AutoReportModule.InvokeWithArguments(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _rowCells(8), 0, _rowCells(9), 0, _hypothesisType)
				End If

				ReDim _rowCells(17)
				_rowCells(1) = ListSamples.FormatNumberValue(d.Time(ch), d.FmtX)
				For fz = 1 To SpecialFunctions.CountCombinations(8, d.NumPercentiles)
					' ComputeRatios fills gb, gc and ga for this time and percentile; only gb is
					' printed, using the FmtY format.
					ComputeRatios(d.Time(ch), d.Percentile(fz), d, gb, gc, ga)
					_rowCells(fz + 1) = ListSamples.FormatNumberValue(gb, d.FmtY)
				Next fz
				Call AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _rowCells(8), 0, _rowCells(9), 0, _hypothesisType, "", 0)
			Next ch

			Call AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

		Private Sub WriteFitSummary(ByRef d As RegressionModule.CFitType, ByRef e As RegressionModule.CFitType)
			' Runs before the ShowRS check, so both fits get these fields even when the section is
			' skipped; ModelSS works out to CtotalSS − SSError, e.g. TotalSS 100, CtotalSS 40,
			' SSError 10 gives MeanSS 60 and ModelSS 30.
			d.MeanSS = d.TotalSS - d.FPT.CtotalSS
			d.ModelSS = d.TotalSS - d.FPT.SSError - d.MeanSS

			e.MeanSS = e.TotalSS - e.FPT.CtotalSS
			e.ModelSS = e.TotalSS - e.FPT.SSError - e.MeanSS

			If d.ShowRS = 0 Then
				Exit Sub
			End If

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1107255), 0, _hypothesisType)
            Dim gd As Integer = 144
            Dim ge As Integer = 4
            Call AutoReportModule.WriteSectionList(gd, ge, d.SectionCount, d.SectionList)
            d.BetaName(0) = d.FPT.LabY
		    d.BetaName(0) = Trim(d.BetaName(0))

		    Dim ci As String
		    Dim cj As String
			' The left column's equation starts from d's function symbol for its YTransNo with a
			' substitution applied, then appends d's model text; cj holds e's model text for the
			' right column.
			_equationText = ListSamples.ReplaceWithMode(0, d.FuncSym0(d.FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
			_equationText = _equationText & StringTable.ReadString(241810) & d.FPT.Mdl0
		    cj = StringTable.ReadString(1107318) & e.FPT.Mdl0

            Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(864055), 0, _hypothesisType)
            Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, _hypothesisType)
            Call AutoReportModule.AppendValues(StringTable.ReadString(715894), 0, d.FPT.LabTranY, 0, StringTable.ReadString(1107335), 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(716074), 0, d.FPT.LabTranX, 0, e.FPT.LabTranX, 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(953013), 0, d.FPT.NumObs, 0, e.FPT.NumObs, 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(892934), 0, d.FPT.NumNmObs, 0, e.FPT.NumNmObs, 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1107386), 0, _panelObjects(71).V(0), 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _equationText, 0, cj, 0, _hypothesisType, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(835720), 0, d.Iteration.ToString(), 0, e.Iteration.ToString(), 0, _hypothesisType, "", 0)

            ' With the numbers above the ratio is 30 / 40 = 0.75; negatives are clamped to 0,
            ' while a zero CtotalSS gives Infinity or NaN rather than an exception, and NaN passes
            ' the clamp unchanged.
            Dim ga As Double = d.ModelSS / d.FPT.CtotalSS
            If ga < 0 Then ga = 0
            Dim gb As Double = e.ModelSS / e.FPT.CtotalSS
            If gb < 0 Then gb = 0

            ci = ListSamples.FormatNumberValue(ga, d.FmtR2)
            cj = ListSamples.FormatNumberValue(gb, d.FmtR2)

            Call AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ci, 0, cj, 0, _hypothesisType, "", 0)

            Dim gc As Double
            Dim gf As Double
            Dim gv As String = ""
            ' Mean squared error over NumNmObs − NumParms degrees of freedom, e.g. SSError 36, 11
            ' observations, 2 parameters gives 4 and prints 2; the cell stays empty when degrees
            ' of freedom are not positive.
            If d.FPT.NumNmObs - d.FPT.NumParms > 0 Then
            	gc = d.FPT.SSError / (d.FPT.NumNmObs - d.FPT.NumParms)
            	If gc >= 0 Then gv = ListSamples.FormatNumberValue(Sqrt(gc), d.FmtSS)
            End If
            Dim gw As String = ""
            If e.FPT.NumNmObs - e.FPT.NumParms > 0 Then
            	gf = e.FPT.SSError / (e.FPT.NumNmObs - e.FPT.NumParms)
            	If gf >= 0 Then gw = ListSamples.FormatNumberValue(Sqrt(gf), e.FmtSS)
            End If

            Call AutoReportModule.AppendValues(StringTable.ReadString(1107429), 0, gv, 0, gw, 0, _hypothesisType, "", 0)

            ' Same layout as the percentile section, but left-aligned instead of centered.
            Call AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

	End Class
End Namespace
