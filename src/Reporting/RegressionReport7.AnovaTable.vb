' Writes the analysis of variance table for a linear regression into the shared report state,
' drawing every figure from _linReg. The method sets the title, then two header rows, then one row
' per source of variation, then summary lines and footers. It applies the keep-together layout
' last. Rows for the model term, lack of fit, pure error and corrected total appear only when
' their conditions on _linReg hold.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7

	Private Sub WriteReport()
		'Show Analysis of Variance Report
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(872436), 0, _reportState)
		AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0,
		 StringTable.ReadString(825929), 0, StringTable.ReadString(823362), 0, _reportState)
		' The second header row puts _linReg.AlphaStr inside one column heading, so that heading
		' follows the chosen significance level.
		AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0,
		 StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0,
		 StringTable.ReadString(825938), 0,
		 StringTable.ReadString(37525) & _linReg.AlphaStr & StringTable.ReadString(946137), 0, _reportState)

		' This row appears only for models with an intercept. Its degrees of freedom, 1 -
		' NoIntercept, then always come to 1.
		If _linReg.NoIntercept = 0 Then
			AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, CStr(1 - _linReg.NoIntercept), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.ModelSumOfSquaresM, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.ModelSumOfSquaresM, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 _reportState, "", 0)
		End If

		' This sentinel stays in _beta, and is printed in the regression row, whenever the
		' condition below fails.
		_beta = -1.7E+308
		If SpecialFunctions.SignOf(_linReg.FRatio) = 0 AndAlso _linReg.DegreesOfFreedom > 0 Then
			' Gets the critical F value at level Alpha with 1 and DegreesOfFreedom degrees of
			' freedom. For example, Alpha 0.05 asks for the 0.95 quantile.
			_betaTailProb = DistributionFunctions.FQuantile(1 - _linReg.Alpha, 1, _linReg.DegreesOfFreedom)
			' One minus the distribution function at that critical value, with FRatio passed as
			' the fourth argument. The result fills the last probability column of the regression
			' row.
			_beta = 1 - DistributionFunctions.BetaCdf(_betaTailProb, 1, _linReg.DegreesOfFreedom, 1 * _linReg.FRatio)
		End If

		AutoReportModule.AppendValues(StringTable.ReadString(1030345), 0, CStr(1), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.RegressionSumOfSquares, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.RegressionSumOfSquares, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.FRatio, _linReg.FormatTStatistic), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.FProb, _linReg.FormatProbability), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_beta, _linReg.FormatProbability), _linReg.DoubleFlag,
		 _reportState, "", 0)

		AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, CStr(_linReg.DegreesOfFreedom), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.ErrorSumOfSquares, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.MeanSquaredError, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
		 _reportState, "", 0)

		' Lack-of-fit and pure-error rows are added only when PureErrorDF is positive.
		If _linReg.PureErrorDF > 0 Then
			' Lack-of-fit degrees of freedom are what is left of the residual degrees of freedom
			' after pure error. For example, 18 residual and 10 pure error give 8.
			AutoReportModule.AppendValues(StringTable.ReadString(1159944), 0, CStr(_linReg.DegreesOfFreedom - _linReg.PureErrorDF), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.LOFSS, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.LOFMS, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.PureErrorF, _linReg.FormatTStatistic), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.PureErrorPr, _linReg.FormatProbability), _linReg.DoubleFlag,
			 _reportState, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(1159973), 0, CStr(_linReg.PureErrorDF), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.PureErrorSS, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.PureErrorMS, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 _reportState, "", 0)
		End If

		If _linReg.NoIntercept = 0 Then
			' Total degrees of freedom are SampleCount - 1 here, since NoIntercept is 0. For
			' example, 20 samples give 19.
			AutoReportModule.AppendValues(StringTable.ReadString(1160000), 0, _linReg.SampleCount + _linReg.NoIntercept - 1, _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.TotalSumOfSquaresAlt, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 ListSamples.FormatNumberValue(_linReg.MSEtotal, _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
			 _reportState, "", 0)
		End If

		' This row reports SampleCount and element (2, 2) of CrossProductMatrix as its sum of
		' squares, with no mean-square column.
		AutoReportModule.AppendValues(StringTable.ReadString(525888), 0, _linReg.SampleCount, _linReg.DoubleFlag,
		 ListSamples.FormatNumberValue(_linReg.CrossProductMatrix(2, 2), _linReg.FormatSumOfSquares), _linReg.DoubleFlag,
		 _reportState, "", 0)

		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160021), 0, _reportState, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportState, 0)
		' When DoubleFlag is 0, MeanSquaredError and RootMSE are written with CStr. Otherwise they
		' go through the sum-of-squares format.
		If _linReg.DoubleFlag = 0 Then
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160096) & CStr(_linReg.MeanSquaredError) &
			 StringTable.ReadString(1160129) & CStr(_linReg.RootMSE), 0, _reportState, 0)
		Else
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160096) &
			 ListSamples.FormatNumberValue(_linReg.MeanSquaredError, _linReg.FormatSumOfSquares) &
			 StringTable.ReadString(1160129) &
			 ListSamples.FormatNumberValue(_linReg.RootMSE, _linReg.FormatSumOfSquares), 0, _reportState, 0)
		End If
		' The same string as two lines above brackets the mean-square summary line.
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportState, 0)

		If _linReg.Warning <> "" Then
			AutoReportModule.AddFooterText(_linReg.Warning, 0, _reportState, 0)
		End If
		If _extraMessage <> "" Then
			AutoReportModule.AddFooterText(_extraMessage, 0, _reportState, 0)
		End If
		' When Notes is 1, a blank footer line goes ahead of the error details that
		' RegressionReport3 writes for code 14.
		If _linReg.Notes = 1 Then
			AutoReportModule.AddFooterText("", 0, _reportState, 0)
			RegressionReport3.ShowErrorDetails(14, _reportState)
		End If

		' This runs only after every row and footer has been added to _reportState, so the layout
		' covers the whole table.
		AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "",
		 AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
		 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
