' Writes three sections of a negative binomial regression report into _reportDocument: the fitted
' equation, the parameter estimates table and the likelihood table. Each method reads the summary
' d and the submodel e, sets a section title, writes its rows through AutoReportModule, then calls
' ApplyKeepTogetherLayout with the same margin values, changing only the alignment. The two table
' methods share the class fields _rowCounter, _rowValues, _formatStrings and _defaultAlignment,
' and each resets _rowCounter to 0 before use.
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
	
	Partial Friend NotInheritable Class NegBinomialFitter
		
		Private Sub WriteEquation(ByRef d As NBRegSumType, ByRef e As NBSubModelType)
			Dim f As Integer
			Dim temps As String
			temps = ""
			
			' When Intercept is 1, the first term is the bare coefficient with no label. Otherwise
			' the first term pairs the coefficient with a label. Each later term is appended with
			' its own coefficient and label.
			For f = 1 To e.NumActiveXs
				If f = 1 And d.Mdl.Intercept = 1 Then
					temps = Trim(e.Beta(f))
				ElseIf Len(temps) = 0 Then
					temps = Trim(e.Beta(f)) + StringTable.ReadString(195739) + d.Mdl.df(e.IXD(f)).Label
				Else
					' The string 990534 is added only before non-negative coefficients, because a
					' negative value's text already starts with "-". For example, 1.5, -0.2 and
					' 0.3 with an intercept give "1.5", then "-0.2" with no extra sign, then
					' string 990534 followed by "0.3".
					If e.Beta(f) >= 0.0# Then
						temps = temps + StringTable.ReadString(990534)
					End If
					temps = temps + StringTable.ReadString(50523) + Trim(e.Beta(f)) + StringTable.ReadString(195739) + d.Mdl.df(e.IXD(f)).Label
				End If
			Next f
			
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656202), 0, _reportDocument)
			AutoReportModule.WriteCell(d.Mdl.VLab(d.YPos) + StringTable.ReadString(481406), 0, _reportDocument, 3, False, False, "", StringTable.ReadString(50523), 0)
			' The finished term string is wrapped between two table strings before it is written
			' as one value after the response label cell.
			temps = StringTable.ReadString(990539) + temps + StringTable.ReadString(560032)
			AutoReportModule.AppendValues(temps, 0, _reportDocument, "")
			
			AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, _reportDocument, 0)
			AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, _reportDocument, 0)
			temps = ""
			AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		
		Private Sub WriteParamEstimates(ByRef d As NBRegSumType, ByRef e As NBSubModelType)
			Dim f As Integer
			Dim alpha, pvalue, tvalue, temptop As Double
			_rowCounter = 0
			
			For f = 0 To e.NumActiveXs
				' _rowCounter is incremented on every pass, so the cancel poll and the four header
				' rows run only before the first row.
				If _rowCounter = 0 Then
					'Print Column Labels
					ChartHelpers.PollForCancel()
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, _reportDocument)
					AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114754), 0, _reportDocument)
					AutoReportModule.Invoke("", 0, StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1114803), 0, "", 0, StringTable.ReadString(991094) + d.CcStr + StringTable.ReadString(991125), 0, _reportDocument)
					AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1114844), 0, StringTable.ReadString(1114863), 0, _reportDocument)
					AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportDocument)
				End If
				
				_rowCounter = _rowCounter + 1
				
				' A fresh eight-slot array is built for each row, and only indices 1 to 7 are
				' filled. When Intercept is 0, slots 3 to 7 stay empty.
				_rowValues = New Object(7) {}
				' Row 0 takes a fixed label. Rows 1 to NumActiveXs take their label through
				' e.IXD(f).
				If f = 0 Then
					_rowValues(1) = StringTable.ReadString(579400)
				Else
					_rowValues(1) = d.Mdl.df(e.IXD(f)).Label
				End If
				
				_rowValues(2) = ListSamples.FormatNumberValue(e.Beta(f), _formatStrings(1))
				
				If (d.Mdl.Intercept = 1) Then
					
					' The standard error is the square root of the diagonal entry of HessInv. A
					' negative diagonal gives -1.7E+308 instead, and so does row 0 when
					' AlphaDispFlag is 1.
					alpha = e.HessInv(f, f)
					If (alpha >= 0.0#) Then
						alpha = System.Math.Sqrt(alpha)
					Else
						alpha = (-1.7E+308)
					End If
					
					If ((d.AlphaDispFlag = 1) And (f = 0)) Then
						alpha = (-1.7E+308)
					End If
					_rowValues(3) = ListSamples.FormatNumberValue(alpha, _formatStrings(4))
					
					' Any value that is not positive skips the test. The t, p and bound slots then
					' all receive -1.7E+308.
					If (alpha > 0.0#) Then
						tvalue = e.Beta(f) / alpha
						temptop = tvalue * tvalue
						' The p-value is the upper tail of a one-degree-of-freedom chi-square at z
						' squared. For example, beta 0.8 and SE 0.4 give z = 2 and z² = 4, so p is
						' about 0.0455.
						pvalue = 1.0# - DistributionFunctions.ChiSquareCdf(temptop, 1.0#)
						' The bounds are beta plus or minus ZAlpha times SE. If ZAlpha were 1.96,
						' beta 0.8 with SE 0.4 would give 0.016 and 1.584.
						_rowValues(6) = ListSamples.FormatNumberValue(e.Beta(f) - d.ZAlpha * alpha, _formatStrings(1))
						_rowValues(7) = ListSamples.FormatNumberValue(e.Beta(f) + d.ZAlpha * alpha, _formatStrings(1))
					Else
						tvalue = (-1.7E+308)
						pvalue = (-1.7E+308)
						_rowValues(6) = (-1.7E+308)
						_rowValues(7) = (-1.7E+308)
					End If
					
					_rowValues(4) = ListSamples.FormatNumberValue(tvalue, _formatStrings(3))
					
					_rowValues(5) = ListSamples.FormatNumberValue(pvalue, _formatStrings(5))
				End If
				
				' A label longer than SkipChars is written as its own cell, and the numbers follow
				' with an empty first column. A shorter label shares the row with them.
				If (Len(_rowValues(1)) > d.SkipChars) Then
					AutoReportModule.WriteCell(_rowValues(1), 0, _reportDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
					AutoReportModule.AppendValues("", 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _rowValues(7), _defaultAlignment, _reportDocument, "", 0)
					
				Else
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _rowValues(7), _defaultAlignment, _reportDocument, "", 0)
					
				End If
				
			Next f
			
			' The footer is added only for models without an intercept, which are the models whose
			' statistic columns were left blank.
			If (d.Mdl.Intercept = 0) Then
				AutoReportModule.AddFooterText(StringTable.ReadString(1114931), 0, _reportDocument, 0)
			End If
			
			AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		
		Private Sub WriteLikelihoodTable(ByRef d As NBRegSumType, ByRef e As NBSubModelType)
			_rowCounter = 0
			
			ChartHelpers.PollForCancel()
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(601222), 0, _reportDocument)
			'Print Column Labels
			AutoReportModule.Invoke("", 0, StringTable.ReadString(920339), 0, "", 0, StringTable.ReadString(980044), 0, "", 0, "", 0, StringTable.ReadString(1114726), 0, _reportDocument)
			AutoReportModule.Invoke(StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1114741), 0, StringTable.ReadString(656345), 0, _reportDocument)
			
			Dim chis, chi0, pvr2, pvlr As Double
			Dim pow20 As Double
			Dim llrp As Double
			chis = 2.0# * (d.LogLikeMax - d.LogLike0)
			chi0 = 2.0# * (d.LogLikeMax - d.LogLike)
			pvr2 = 0.0#
			pvlr = 0.0#
			pow20 = 1.0#
			' llrp is the share of the gap between LogLike0 and LogLikeMax that the fitted model
			' covers. For example, LogLike0 = -120, LogLike = -100 and LogLikeMax = -80 give 20/40
			' = 0.5. It is computed only with an intercept and a positive gap.
			If ((e.LogLikeMax - e.LogLike0 > 0.0#) And (d.Mdl.Intercept = 1)) Then
				llrp = (e.LogLike - e.LogLike0) / (e.LogLikeMax - e.LogLike0)
			Else
				llrp = (-1.7E+308)
			End If
			
			_rowValues = New Object(20) {}
			' Intercept 0 fills only slots 1 to 3. Intercept 1 first writes a separate row for the
			' intercept-only model (1 parameter, SumWeights-1 df, LogLike0) and then fills slots 1
			' to 8. Any other value leaves every slot empty.
			Select Case d.Mdl.Intercept
				Case 0
					_rowValues(1) = e.NumActiveXs
					' The degrees of freedom are the weight total minus the active predictors. For
					' example, 50 and 3 give 47.
					_rowValues(2) = d.SumWeights - e.NumActiveXs
					_rowValues(3) = ListSamples.FormatNumberValue(d.LogLike, _formatStrings(6))
					
				Case 1
					AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1, _defaultAlignment, d.SumWeights - 1.0#, 0, ListSamples.FormatNumberValue(e.LogLike0, _formatStrings(6)), _defaultAlignment, _reportDocument, "", 0)
					_rowValues(1) = e.NumActiveXs
					_rowValues(2) = d.SumWeights - e.NumActiveXs
					_rowValues(3) = ListSamples.FormatNumberValue(d.LogLike, _formatStrings(6))
					
					_rowValues(4) = ListSamples.FormatNumberValue(e.Deviance, _formatStrings(10))
					_rowValues(5) = ListSamples.FormatNumberValue(e.AIC1, _formatStrings(11))
					_rowValues(6) = ListSamples.FormatNumberValue(llrp, _formatStrings(13))
					_rowValues(7) = d.SumWeights
					_rowValues(8) = ListSamples.FormatNumberValue(e.LogLikeMax, _formatStrings(6))
					
			End Select
			
			' These two rows are written for every Intercept value. Any slots the Select did not
			' fill are passed as Nothing.
			AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _rowValues(1), _defaultAlignment, _rowValues(2), 0, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _reportDocument, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, _rowValues(7), _defaultAlignment, "", 0, _rowValues(8), _defaultAlignment, "", _defaultAlignment, "", _defaultAlignment, "", _defaultAlignment, _reportDocument, "", 0)
			
			AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		
	End Class
End Namespace
