' Writes one page of linear regression results into _reportState through a fixed sequence of
' AutoReportModule calls, taking every number and setting from _linReg. A title and two heading
' lines come first. Label rows follow, and each row's two value cells hold element 0 and element 1
' of a _linReg array, formatted by ListSamples.FormatNumberValue with the matching format field.
' Randomization rows and a footer about the trials appear only when NRandTest is above zero. The
' regression equation is then built in _summaryText and written as bottom info, and
' ApplyKeepTogetherLayout runs last.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7

	    Private Sub WriteReport2()

		    ' Initialize the page number
		    PassCount = 0
		    ' PassCount is set to 0 just above, so this test is true on each call and the title
		    ' and heading lines are written every time.
		    If PassCount = 0 Then

			    ' Initialize Time
			    ChartHelpers.PollForCancel()

			    ' Output the report's title
			    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1161548), 0, _reportState)

			    ' Print the Version and Date/Time line
			    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(341265), 0, StringTable.ReadString(1030345), 0, _reportState) ' right, 'Analysis Run Date/Time
			    ' The first heading call leaves its leading cell empty, and this one fills all
			    ' three cells.
			    Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(1161607), 0, StringTable.ReadString(1161616), 0, _reportState) ' right, 'Analysis Run Date/Time

		    End If
		    PassCount += 1

		    ' Body
		    Dim TempStr As String
		    TempStr = StringTable.ReadString(609123) ' 'Dependent Variable: 
		    ' Numeric cells pass _linReg.DoubleFlag after the formatted text, while text cells
		    ' pass 0, and every row below follows the same argument pattern.
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.Beta(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Beta(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    ' The label is joined from three parts so the confidence text AlphaCLStr sits inside
		    ' it, and the upper limit row builds its label the same way.
		    TempStr = StringTable.ReadString(370220) + _linReg.AlphaCLStr + StringTable.ReadString(1161625) 'Lower Limit-Independent Variable(
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.BetaLCL(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.BetaLCL(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(370291) + _linReg.AlphaCLStr + StringTable.ReadString(1161625) 'UpperLimit-Independent Variable(
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.BetaUCL(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.BetaUCL(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(366056) 'Standard Error
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.SeBeta(0), _linReg.FormatStandardError), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.SeBeta(1), _linReg.FormatStandardError), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(1161662) 'Standardized Beta
		    ' The first cell is a formatted literal zero, not StdBeta(0), so that column always
		    ' shows zero.
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(CDbl(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.StdBeta(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)
		    Call AutoReportModule.AppendRow(_reportState)

		    ' t-Probability Line Across Page
		    TempStr = StringTable.ReadString(1107840) 'T Statistic
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.TValue(0), _linReg.FormatTStatistic), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.TValue(1), _linReg.FormatTStatistic), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(1161711) 'Prob of T Assuming Ho is True
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.TProb(0), _linReg.FormatProbability), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.TProb(1), _linReg.FormatProbability), _linReg.DoubleFlag, _reportState, "", 0)

		    ' Append Randomization Test Results
		    If _linReg.NRandTest > 0 Then
			    ' Only the second column gets the randomization probability, and the first cell is
			    ' an empty string with flag 0.
			    TempStr = StringTable.ReadString(1161750) 'Probability
			    Call AutoReportModule.AppendValues(TempStr, 0, "", 0, ListSamples.FormatNumberValue(_linReg.ProbRand, _linReg.FormatProbability), _linReg.DoubleFlag, _reportState, "", 0)
		    End If

		    TempStr = StringTable.ReadString(1161815) ' At Alpha =
		    ' The label embeds Alpha, formatted as a probability, before a suffix string. The
		    ' cells carry the Decision texts unformatted with flag 0.
		    Call AutoReportModule.AppendValues(TempStr + ListSamples.FormatNumberValue(_linReg.Alpha, _linReg.FormatProbability) + StringTable.ReadString(37224), 0, _linReg.Decision(0), 0, _linReg.Decision(1), 0, _reportState, "", 0)

		    TempStr = StringTable.ReadString(1161854) 'Power at Alpha =  
		    Call AutoReportModule.AppendValues(TempStr + ListSamples.FormatNumberValue(_linReg.Alpha, _linReg.FormatProbability) + StringTable.ReadString(37224), 0, ListSamples.FormatNumberValue(_linReg.Power(0), _linReg.FormatProbability), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Power(1), _linReg.FormatProbability), _linReg.DoubleFlag, _reportState, "", 0)

		    Call AutoReportModule.AppendRow(_reportState)

		    TempStr = StringTable.ReadString(1161885) 'Beta
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.Beta(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Beta(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(1161926) ' "B(Y|X)"
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.SlopeXOnY(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.SlopeXOnY(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    TempStr = StringTable.ReadString(1161987) ' "B(X|Y)"
		    Call AutoReportModule.AppendValues(TempStr, 0, ListSamples.FormatNumberValue(_linReg.SlopeYOnX(0), _linReg.FormatSlope), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.SlopeYOnX(1), _linReg.FormatSlope), _linReg.DoubleFlag, _reportState, "", 0)

		    If _linReg.NRandTest > 0 Then
			    ' The footer joins the trial count ProbRandN, converted with CStr, with the seed
			    ' text from TextBuilder.FormatSeed, which also receives SeedWasGenerated. A blank
			    ' footer line follows.
			    Call AutoReportModule.AddFooterText(StringTable.ReadString(1162052) & CStr(_linReg.ProbRandN) & StringTable.ReadString(193492) & TextBuilder.FormatSeed(_linReg.BootstrapType.RandomSeed, _linReg.BootstrapType.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514), 0, _reportState, 0) 'This probability is based on {0} trials.{1}{2}The random seed was {3} ; and the time of analysis was used.{2}
			    Call AutoReportModule.AddFooterText("", 0, _reportState, 0)
		    End If

		    If _linReg.Notes = 1 Then
			    ' When Notes equals 1, error detail 19 is added to the same report state.
			    Call RegressionReport3.ShowErrorDetails(19, _reportState) 'NR
		    End If

		    ' Specify prediction limit 
		    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(956354), 0, _reportState, 0) 'Specific Prediction Limit
		    ' The same string is appended before and after the equation, so the equation sits
		    ' between two identical bottom info parts.
		    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportState, 0)
		    ' With NoIntercept at 0 the equation includes Beta(0). Any other value writes only the
		    ' slope term.
		    If _linReg.NoIntercept = 0 Then
			    ' The & operator converts the Doubles with default text conversion, not
			    ' FormatSlope. For example, Beta(0) = 2.5 and Beta(1) = 0.8 give "2.5", the
			    ' joining text, "0.8", and then the Collab name for XPartition.
			    _summaryText = StringTable.ReadString(37525) & _linReg.Beta(0) & StringTable.ReadString(1162121) & _linReg.Beta(1) & StringTable.ReadString(1162132) & _linReg.Collab(_linReg.XPartition) & StringTable.ReadString(37224) '	%1 + B(1) ' X + %2 with confidence

		    Else
			    _summaryText = _linReg.Beta(1) & StringTable.ReadString(195739) & _linReg.Collab(_linReg.XPartition) ' %1 times '%2 with confidence
		    End If

		    Call AutoReportModule.AddBottomInfo1Parts(_summaryText, 0, _reportState, 0)
		    Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportState, 0)
		    ' This runs after all rows, footers and bottom parts are appended, so the layout
		    ' covers the whole block.
		    Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		    ' The field is cleared once its text has been passed on, so it holds no equation
		    ' between calls.
		    _summaryText = ""

    End Sub

 	    End Class
End Namespace
