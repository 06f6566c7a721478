' Builds an ANOVA-style summary table for the fitted model in _model, writing rows through
' AutoReportModule into _reportState and progress notes into the panel's notes box. Header rows
' come first, then an optional mean row and the overall model row. After that come one row per
' term present in the model, then error and total rows, and finally a keep-together layout. Fields
' such as ContributionOmega, PValue and _rowValues are shared class state that this method
' overwrites.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5
	
	Private Sub WriteModelSummary2()
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266890))
		
		Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1269928), 0, _reportState)
		Call AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, "", 0, _reportState)
		Call AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, _reportState)
		Call AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _reportState)
		
		' The mean row is written only when the intercept is in the model (NoInt = 0); its df is
		' then 1, and both sum-of-squares columns show SSMean.
		If (_model.Mdl.NoInt = 0) Then
			Call AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _model.Mdl.NoInt, DefaultInt, "", 0, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), DefaultInt, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
		End If
        
		' -1.7E+308 marks a value as not available; it stays unless the model F ratio exists and
		' the error df is positive.
		ContributionOmega = -1.7E+308
		
		If (_model.FRatio <> -1.7E+308) Then
			SampleCount = _model.NAX
			ErrorDf = _model.DFe
			
            If (ErrorDf > 0) Then
                ' PValue holds the critical F at level 1 - AlphaTests with NAX and DFe degrees of
                ' freedom; ContributionOmega is 1 minus BetaCdf at that point, with SampleCount *
                ' FRatio as the fourth argument.
                PValue = DistributionFunctions.FQuantile(1 - _model.AlphaTests, SampleCount, ErrorDf)
                ContributionOmega = 1 - DistributionFunctions.BetaCdf(PValue, SampleCount, ErrorDf, SampleCount * _model.FRatio)
            End If
		End If
        
		Call AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _model.NAX, DefaultInt, IIf(_model.RSquare >= 0, ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)), ""), DefaultInt, ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6)), DefaultInt, ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6)), DefaultInt, ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12)), DefaultInt, ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8)), DefaultInt, _reportState, "", 0)
		
		HeaderCount = 1
		
		' With an intercept the loop starts at term 2, which skips term 1; without one it starts
		' at term 1.
		For RowIndex = 2 - _model.Mdl.NoInt To _model.Mdl.NumTerms
			StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1269983) & CStr(RowIndex) & StringTable.ReadString(278327) & CStr(_model.Mdl.NumTerms))
			
			TermFound = 0
			' A term gets a row only if some selected index, shifted by 1 - NoInt, points to a df
			' entry that belongs to that term.
			For RowIndex2 = 1 To _model.NAX
				DfIndex = _model.Indices(RowIndex2) + (1 - _model.Mdl.NoInt)
                If (_model.Mdl.df(DfIndex).Term = RowIndex) Then
                    TermFound = 1
                    Exit For
                End If
			Next
			If (TermFound = 1) Then
				' The term's SS is the model SS minus the term's R2 times SST, clamped at zero.
				' For example, SSModel 80, R2 0.5 and SST 100 give 30, and with SSTotal 120 the
				' percent is 0.25.
				TermSumSquares = _model.SSModel - _model.Mdl.Terms(RowIndex).R2 * _model.SST
				If (TermSumSquares < 0) Then
					TermSumSquares = 0
				End If
				If (_model.SSTotal > 0) Then
					TermPercent = TermSumSquares / _model.SSTotal
				Else
					TermPercent = 0
				End If
				TermDf = _model.Mdl.Terms(RowIndex).NumDF
				TermMeanSquare = TermSumSquares / TermDf
				If (_model.MSError > 0) Then
					TermFRatio = TermMeanSquare / _model.MSError
					' Despite its name, AdjustedR2 holds the upper-tail F probability of the
					' term's F ratio, which goes in the probability column.
					AdjustedR2 = 1 - DistributionFunctions.FDistributionCdf(TermFRatio, TermDf, _model.DFe)
					
                    If (_model.DFe > 0) Then
                        PValue = DistributionFunctions.FQuantile(1 - _model.AlphaTests, TermDf, _model.DFe)
                        ContributionOmega = 1 - DistributionFunctions.BetaCdf(PValue, TermDf, _model.DFe, TermDf * TermFRatio)
                    End If
				Else
					TermFRatio = -1.7E+308
					AdjustedR2 = -1.7E+308
					ContributionOmega = -1.7E+308
				End If
				
				' The array is reallocated for each row with slots 1 to 7 filled; slot 0 is not
				' used.
				ReDim _rowValues(7)
				
				_rowValues(1) = _model.Mdl.Terms(RowIndex).NameCase
				_rowValues(2) = TermDf
				_rowValues(3) = ListSamples.FormatNumberValue(TermPercent, _model.Fmt(2))
				_rowValues(4) = ListSamples.FormatNumberValue(TermSumSquares, _model.Fmt(6))
				_rowValues(5) = ListSamples.FormatNumberValue(TermMeanSquare, _model.Fmt(6))
				_rowValues(6) = ListSamples.FormatNumberValue(TermFRatio, _model.Fmt(12))
				_rowValues(7) = ListSamples.FormatNumberValue(AdjustedR2, _model.Fmt(8))
                Call AutoReportModule.AddModelRow(7, _model.SkipChars, _rowValues, DefaultInt, _reportState)
				
				HeaderCount = HeaderCount + 1
			End If
		Next
		
		If (_model.RSquare >= 0) Then
			' Slot 3 is reused as scratch for the error row's share, which is 1 - RSquare.
			_rowValues(3) = ListSamples.FormatNumberValue(1 - _model.RSquare, _model.Fmt(2))
		Else
			' The Case that the R2 could not be calculated.
			_rowValues(3) = ""
		End If
		Call AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _model.DFe, DefaultInt, _rowValues(3), DefaultInt, ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), DefaultInt, ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
		
		If (_model.Mdl.NoInt = 0) Then
			_rowValues(3) = StringTable.ReadString(825473)
		Else
			_rowValues(3) = StringTable.ReadString(525888)
		End If
		
		' Total df is N - 1 with an intercept and N without one; for example, N = 20 gives 19 or
		' 20.
		Call AutoReportModule.AppendValues(_rowValues(3), 0, _model.N + _model.Mdl.NoInt - 1, DefaultInt, "", DefaultInt, ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6)), DefaultInt, ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6)), DefaultInt, _reportState, "", 0)
		
		Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
