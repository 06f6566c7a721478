' Writes two report sections for a regression fit, each shown beside a comparison fit.
' WriteGoodnessOfFit derives the mean and model sums of squares for both fits, then writes a
' side-by-side table of labels, observation counts, iteration counts, R-squared and pooled
' standard deviation. WriteParameterEstimates writes one row per parameter with its estimate,
' standard error, confidence bounds, t statistic and two-sided p-value, then adds footer notes
' chosen by the fit's Id. Both methods write into the shared _document and end by applying a
' keep-together layout to the block they built.
Namespace Reporting
Partial Friend NotInheritable Class FitReport

	''' <summary>
	''' The fits are passed ByRef, so the MeanSS, ModelSS and BetaName(0) values set here stay
	''' changed for the caller after the method returns.
	''' </summary>
	Private Sub WriteGoodnessOfFit(ByVal ReportId As Integer, ByRef f As RegressionModule.CFitType, ByRef Compare As RegressionModule.CFitType)
		Dim R2 As String
		Dim R2_1 As String
		Dim xModel As String
		Dim RS1 As Double
		Dim RS2 As Double
		Dim SPooledDb As String
		Dim SPooledDb_1 As String
		Dim RepWidth As Double
		Dim SPooled0 As Double
		Dim SPooled1 As Double

		If f.ShowSearch = 0 Then Return

		' TotalSS is the uncorrected total and CtotalSS the corrected one, so their difference is
		' the share due to the mean. ModelSS then reduces to CtotalSS minus SSError; for example
		' TotalSS 500, CtotalSS 120 and SSError 30 give MeanSS 380 and ModelSS 90.
		f.MeanSS = f.TotalSS - f.FPT.CtotalSS
		f.ModelSS = f.TotalSS - f.FPT.SSError - f.MeanSS

		Compare.MeanSS = Compare.TotalSS - Compare.FPT.CtotalSS
		Compare.ModelSS = Compare.TotalSS - Compare.FPT.SSError - Compare.MeanSS

		' This exit comes after the sums of squares are stored, so those values are updated even
		' when the table itself is not written.
		If f.ShowRS = 0 Then Return

		Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1107452), 0, _document)

		Call AutoReportModule.WriteSectionList(144, 4, f.SectionCount, f.SectionList)

		' Slot 0 of BetaName holds the trimmed response label rather than a parameter name.
		f.BetaName(0) = f.FPT.LabY
		f.BetaName(0) = Trim(f.BetaName(0))

		Me._fitTitle = ListSamples.ReplaceWithMode(0, f.FuncSym0(f.FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
		_fitTitle = _fitTitle & StringTable.ReadString(241810) & f.FPT.Mdl0
		xModel = StringTable.ReadString(1107318) & Compare.FPT.Mdl0

		' The checks run in ascending order, so the last threshold the title length passes wins; a
		' 20-character title passes 12 and 17 but not 22, giving 2.0.
		RepWidth = 1.5

		If _fitTitle.LongCount() > 12 Then RepWidth = 1.7
		If _fitTitle.LongCount() > 17 Then RepWidth = 2.0
		If _fitTitle.LongCount() > 22 Then RepWidth = 2.5
		If _fitTitle.LongCount() > 27 Then RepWidth = 2.9
		If _fitTitle.LongCount() > 32 Then RepWidth = 3.2
		If _fitTitle.LongCount() > 38 Then RepWidth = 3.5

		Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(864055), 0, _document)
		Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, _document)

		Call AutoReportModule.AppendValues(StringTable.ReadString(715894), 0, f.FPT.LabTranY, 0, StringTable.ReadString(1107335), 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(716074), 0, f.FPT.LabTranX, 0, Compare.FPT.LabTranX, 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(953013), 0, f.FPT.NumObs, 0, Compare.FPT.NumObs, 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(892934), 0, f.FPT.NumNmObs, 0, Compare.FPT.NumNmObs, 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(1107386), 0, _panelObjects(71).V(0), 0, _document, "", 0)

		Call AutoReportModule.AppendValues(StringTable.ReadString(1107507), 0, ReportId.ToString(), 0, StringTable.ReadString(28406), 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(849927), 0, _fitTitle, 0, xModel, 0, _document, "", 0)
		Call AutoReportModule.AppendValues(StringTable.ReadString(835720), 0, f.Iteration.ToString(), 0, Compare.Iteration.ToString(), 0, _document, "", 0)

		' R-squared is the model share of the corrected total, clamped at zero, so 90 / 120 gives
		' 0.75.
		RS1 = f.ModelSS / f.FPT.CtotalSS
		If RS1 < 0 Then RS1 = 0
		RS2 = Compare.ModelSS / Compare.FPT.CtotalSS
		If RS2 < 0 Then RS2 = 0

		R2 = ListSamples.FormatNumberValue(RS1, f.FmtR2)
		R2_1 = ListSamples.FormatNumberValue(RS2, f.FmtR2)

		Call AutoReportModule.AppendValues(StringTable.ReadString(1107532), 0, R2, 0, R2_1, 0, _document, "", 0)

		' The pooled standard deviation is the square root of SSError over the residual degrees of
		' freedom. SSError 30 with 20 observations and 5 parameters gives 30 / 15 = 2, about
		' 1.414. The cell stays blank when there are no residual degrees of freedom.
		SPooledDb = ""
		If f.FPT.NumNmObs - f.FPT.NumParms > 0 Then
			SPooled0 = f.FPT.SSError / (f.FPT.NumNmObs - f.FPT.NumParms)
			If SPooled0 >= 0 Then SPooledDb = ListSamples.FormatNumberValue(Math.Sqrt(SPooled0), f.FmtSS)
		End If

		SPooledDb_1 = ""
		If Compare.FPT.NumNmObs - Compare.FPT.NumParms > 0 Then
			SPooled1 = Compare.FPT.SSError / (Compare.FPT.NumNmObs - Compare.FPT.NumParms)
			If SPooled1 >= 0 Then SPooledDb_1 = ListSamples.FormatNumberValue(Math.Sqrt(SPooled1), Compare.FmtSS)
		End If

		Call AutoReportModule.AppendValues(StringTable.ReadString(1107429), 0, SPooledDb, 0, SPooledDb_1, 0, _document, "", 0)

		' The goodness-of-fit block is laid out left-aligned.
		Call AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
		 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	Private Sub WriteParameterEstimates(ByRef f As RegressionModule.CFitType, ByRef Compare As RegressionModule.CFitType)
		Dim Bounds As Object
		Dim Interval As Double
		Dim WorkStr As String
		Dim Tf As Double
		Dim i As Integer
		Dim PValue As Double
		Dim TValue As Double
		Dim WorkStr2 As String
		Dim Footer As String

		If f.ShowEstimation = 0 Then Return

		WorkStr = ""
		' The residual degrees of freedom drive both the t quantile and the p-values. Tf is the
		' absolute quantile at Alpha/2, so one value gives symmetric bounds. With zero or fewer
		' degrees of freedom Tf is 0 and none of the row statistics are computed.
		Interval = f.FPT.NumNmObs - f.FPT.NumParms
		If Interval > 0 Then
			Tf = Math.Abs(DistributionFunctions.ComputeQuantile(f.FPT.Alpha / 2, Interval))
		Else
			Tf = 0.0
		End If

		' Resetting the flag makes the header, section list and column captions appear once, on
		' the first parameter. With NumParms 0 nothing is written in the loop, but the footer and
		' layout still follow.
		_headerWritten = 0
		For i = 1 To f.FPT.NumParms
			If _headerWritten = 0 Then
				_headerWritten = 1

				Select Case f.Id
					Case 0
						WorkStr = StringTable.ReadString(1107573)
					Case 1
						WorkStr = StringTable.ReadString(1107664)
				End Select
				Call AutoReportModule.SetReportTitleOnly(WorkStr, 0, _document)

				Select Case f.Id
					Case 0
						Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, _modelName & StringTable.ReadString(566560) & f.FPT.Mdl0, 0, _document, 3)
					Case 1
						Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, StringTable.ReadString(1107783) & f.FPT.Mdl0, 0, _document, 3)
				End Select

				Call AutoReportModule.WriteSectionList(144, 4, f.SectionCount, f.SectionList)

				f.BetaName(0) = f.FPT.LabY
				f.BetaName(0) = Trim(f.BetaName(0))

				' The confidence level shown in the column captions is 100·(1−Alpha), so Alpha
				' 0.05 gives 95.
				WorkStr2 = ListSamples.FormatNumberValue(100 * (1 - f.FPT.Alpha), f.FmtCI)
				Call AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) & WorkStr2 & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & WorkStr2 & StringTable.ReadString(29421), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(525666), 0, _document)
				Call AutoReportModule.Invoke(StringTable.ReadString(847827), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(976452), 0, _document)
				Call AutoReportModule.Invoke(StringTable.ReadString(1107794), 0, StringTable.ReadString(1107817), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(1107840), 0, StringTable.ReadString(825938), 0, _document)
			End If

			' Only indices 1 and 2 of Bounds are used. They stay Nothing when there are no
			' residual degrees of freedom. TValue and PValue keep the -1.7E+308 placeholder when
			' either the degrees of freedom or the standard error rules out a test.
			Bounds = New Object(2) {}
			TValue = -1.7E+308
			PValue = -1.7E+308
			If Interval > 0 Then
				Bounds(1) = f.FPT.Beta(i) - Tf * f.StdErr(i)
				Bounds(2) = f.FPT.Beta(i) + Tf * f.StdErr(i)
				If f.StdErr(i) > 0 Then
					TValue = f.FPT.Beta(i) / f.StdErr(i)
					' The two-sided p-value doubles the upper tail at |t|. For example |t| = 2.131
					' with 15 degrees of freedom has CDF 0.975, giving p = 0.05. The value is
					' clamped at zero in case the CDF returns slightly above 1.
					PValue = 2 * (1 - DistributionFunctions.StudentTCdf(Math.Abs(TValue), Interval))
					If PValue < 0 Then PValue = 0
				End If
			End If

			' Slots are filled out of order but passed to AppendValues in column order: name,
			' estimate, standard error, lower bound, upper bound, t, p.
			_rowValues = New Object(7) {}
			' The first parameter is shown by name alone. Later ones append their term name after
			' a separator.
			If i = 1 Then
				_rowValues(1) = f.BetaName(i)
			Else
				_rowValues(1) = f.BetaName(i) & StringTable.ReadString(195739) & f.TermName(i)
			End If
			_rowValues(2) = ListSamples.FormatNumberValue(f.FPT.Beta(i), f.FmtB)
			_rowValues(3) = ListSamples.FormatNumberValue(f.StdErr(i), f.FmtSb)
			_rowValues(6) = ListSamples.FormatNumberValue(TValue, f.FmtTS)
			_rowValues(7) = ListSamples.FormatNumberValue(PValue, f.FmtPr)
			_rowValues(4) = ListSamples.FormatNumberValue(Bounds(1), f.FmtB)
			_rowValues(5) = ListSamples.FormatNumberValue(Bounds(2), f.FmtB)

			Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _document, "", 0)
		Next i

		' Id 0 gets a single footer block. Id 1 adds a second block that names the comparison
		' fit's response label and both model strings.
		Select Case f.Id
			Case 0
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107855) & f.FPT.LabTranY, 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(f.Mdl, 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
			Case 1
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107906) & f.FPT.LabTranY, 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(f.Mdl, 0, _document, 0)
				Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
				Call AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1107969), 0, _document, 0)
				Call AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _document, 0)
				Footer = StringTable.ReadString(1108030) & Compare.FPT.LabTranY & StringTable.ReadString(1753) & Compare.Mdl & StringTable.ReadString(938325) & f.Mdl
				Call AutoReportModule.AddBottomInfo2Parts(Footer, 0, _document, 0)
				Call AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _document, 0)
		End Select

		' Unlike the goodness-of-fit block, the estimates table is laid out centered.
		Call AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
		 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
