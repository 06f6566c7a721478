' Writes two per-row tables into _reportDocument and supplies a separate formula helper. Each
' table writer does nothing when r.NumRows.Total exceeds GlobalSettings.DefaultRowHeight.
' Otherwise it resets the shared _rowCounter so its heading rows are written once, before the
' first data row. It then fills the shared _rowValues buffer from _dataRows(i) using the
' _formatStrings slots, appends one report row per data row, and ends the section with the same
' keep-together layout call. WriteRowDiagnostics reports fitted values with standard errors and
' limits, while WriteExpectedCounts reports exposure-scaled means and the negative binomial
' probabilities of up to five counts taken from r.ECnt.
Namespace Reporting

Partial Friend NotInheritable Class NegBinomialFitter

	Private Sub WriteRowDiagnostics(ByRef r As ZENDEZO.NBRegSumType, ByRef n As ZENDEZO.NBSubModelType)

		' When there are too many rows, the whole table is skipped, including the closing layout
		' call.
		If (r.NumRows.Total > GlobalSettings.DefaultRowHeight) Then Exit Sub

		_rowCounter = 0
		For i = 1 To r.NumRows.Total
			' Checks for cancellation every tenth row so long tables can be stopped.
			If i Mod 10 = 0 Then ChartHelpers.PollForCancel()

			' _rowCounter is zeroed before the loop and only ever incremented, so this heading
			' block runs just once, on the first row.
			If _rowCounter = 0 Then
				ChartHelpers.PollForCancel()
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769760), 0, _reportDocument)

				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) + r.CcStr + StringTable.ReadString(991125), 0, _reportDocument)
				AutoReportModule.Invoke("", 0, r.YName, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1113426), 0, "", 0, r.TName, 0, _reportDocument)

				AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1113488), 0, _reportDocument)
			End If
			_rowCounter += 1

			' Reallocating the buffer clears the previous row's values; index 0 is never used.
			ReDim _rowValues(7)
			With _dataRows(i)
				_rowValues(1) = .id
				_rowValues(2) = ListSamples.FormatNumberValue(.Y, _formatStrings(7))
				_rowValues(3) = ListSamples.FormatScaledValue(_zeroValue, .Mu, _formatStrings(9))

				'Finds the Standard Error of the Regression 
				MatrixRoutines.SumIndexedQuadratic(n.NumActiveXs, n.IXD, .Xe, n.HessInv, _standardError)

				Dim StdError As Double
				Dim LLimit As Double
				Dim ULimit As Double
				' The value left in _standardError is scaled by the prediction. For example, Mu =
				' 4 and _standardError = 0.0025 give StdError = 4 × 0.05 = 0.2, and with ZAlpha =
				' 1.96 the limits are 3.608 and 4.392.
				If .Mu > 0 Then
					StdError = .Mu * System.Math.Sqrt(System.Math.Abs(_standardError))   'Standard errors
					LLimit = .Mu - r.ZAlpha * StdError
					ULimit = .Mu + r.ZAlpha * StdError
				Else
					' -1.7E+308 marks an undefined standard error, and undefined limits, when the
					' prediction is not positive.
					StdError = -1.7E+308
					LLimit = -1.7E+308
					ULimit = -1.7E+308
				End If
				' Columns 3 to 6 share the same scaled format slot, 9, while Y and T each use
				' their own slot.
				_rowValues(4) = ListSamples.FormatScaledValue(_zeroValue, StdError, _formatStrings(9))
				_rowValues(5) = ListSamples.FormatScaledValue(_zeroValue, LLimit, _formatStrings(9))
				_rowValues(6) = ListSamples.FormatScaledValue(_zeroValue, ULimit, _formatStrings(9))
				_rowValues(7) = ListSamples.FormatNumberValue(.T, _formatStrings(8))
				AutoReportModule.AppendValues(_rowValues(1), _defaultAlignment, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _rowValues(7), _defaultAlignment, _reportDocument, "", 0)

			End With
		Next


		' End the section
		AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub


	Private Sub WriteExpectedCounts(ByRef r As ZENDEZO.NBRegSumType, ByRef n As ZENDEZO.NBSubModelType)

		If (r.NumRows.Total > GlobalSettings.DefaultRowHeight) Then Exit Sub

		Dim i As Integer
		Dim ECons As Double
		Dim NumShown As Integer

		Dim VC As Double
		Dim NuLogNuX As Double
		Dim NuECnt() As Double
		Dim NuLogX As Double
		Dim Denom As Double

		Dim Mens As String
		Dim Mens2 As String

		Dim MSE As Double
		Dim TVal As Double

		_rowCounter = 0
		VC = System.Math.Exp(1)
		NuLogNuX = n.Beta(0)
		' A zero Beta(0) would make the reciprocal divide by zero, so the shape falls back to 1.
		' Otherwise Denom = 1/Beta(0); for example, Beta(0) = 0.5 gives a shape of 2.
		If (NuLogNuX = 0) Then
			Denom = 1
		Else
			Denom = 1 / NuLogNuX
		End If
		NuLogX = SpecialFunctions.LogGamma(Denom)

		ReDim NuECnt(r.NumECnts)

		Dim x As Double
		Dim y As Double
		Dim tmp As Double

		' NuECnt(i) holds lnΓ(k+ν) − lnΓ(k+1) − lnΓ(ν) for count k = ECnt(i), which is the log of
		' the count's coefficient in the probability, computed once for all rows.
		NuLogNuX = SpecialFunctions.LogGamma(Denom)
		For i = 1 To r.NumECnts
			tmp = r.ECnt(i)
			x = SpecialFunctions.LogGamma(tmp + 1)
			y = SpecialFunctions.LogGamma(tmp + Denom)
			NuECnt(i) = y - x - NuLogNuX
		Next


		For i = 1 To r.NumRows.Total
			If i Mod 10 = 0 Then ChartHelpers.PollForCancel()

			If _rowCounter = 0 Then
				ChartHelpers.PollForCancel()

				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1113495) + ListSamples.FormatNumberValue(r.Exposure, _formatStrings(7)), 0, _reportDocument)

				' At most five counts fit in columns 3 to 7; the heading wording is chosen by how
				' many are shown.
				NumShown = SpecialFunctions.MinInt(r.NumECnts, 5)
				Select Case NumShown
					Case 0
						Mens = ""
						Mens2 = ""
					Case 1
						Mens = StringTable.ReadString(1113548)
						Mens2 = StringTable.ReadString(1113581)
					Case 2
						Mens = StringTable.ReadString(1113598) + CStr(NumShown) + StringTable.ReadString(1113625)
						Mens2 = StringTable.ReadString(946739) + CStr(NumShown) + StringTable.ReadString(1113660)
					Case Else
						Mens = ""
						Mens2 = StringTable.ReadString(946739) + CStr(NumShown) + StringTable.ReadString(1113679)
				End Select
				AutoReportModule.Invoke("", 0, StringTable.ReadString(181901), 0, Mens, 0, _reportDocument)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(659499), 0, Mens2, 0, _reportDocument)


				ReDim _rowValues(5)
				Dim j As Integer
				For j = 1 To 5
					' Header slots past r.NumECnts stay empty after the ReDim.
					If j <= r.NumECnts Then _rowValues(j) = r.ECnt(j)
				Next

				AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(971145), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _reportDocument)
			End If
			_rowCounter += 1

			ReDim _rowValues(7)
			Dim npx As Double
			Dim evsmn As Double
			Dim EVMu As Double
			With _dataRows(i)
				_rowValues(1) = .id
				npx = .T
				' A non-positive T is treated as 1 so the rate division cannot fail. For example,
				' Mu = 6, T = 2 and Exposure = 1 give evsmn = 3.
				If (npx <= 0) Then npx = 1
				evsmn = .Mu / npx * r.Exposure
				_rowValues(2) = ListSamples.FormatScaledValue(_zeroValue, evsmn, _formatStrings(9))
				' A mean of zero or less leaves columns 3 to 7 empty for that row.
				If (evsmn > 0) Then
					MSE = System.Math.Log(evsmn)
					Dim j As Integer
					For j = 1 To 5
						EVMu = -1.7E+308
						If j <= r.NumECnts Then
							ECons = r.ECnt(j)
							TVal = NuECnt(j)
							If (Denom + evsmn > 0) Then
								Dim nudivnupev As Double
								Dim evdivnupev As Double
								nudivnupev = Denom / (Denom + evsmn)
								evdivnupev = evsmn / (Denom + evsmn)
								If (nudivnupev > 0) And (evdivnupev > 0) Then
									Dim EXP1 As Double
									' EXP1 is the log probability ν·ln(ν/(ν+μ)) + k·ln(μ/(ν+μ))
									' plus the precomputed coefficient. With ν = 2 and μ = 2 it
									' gives 0.25 for k = 0, because 2·ln 0.5 = −1.386, and 0.25
									' for k = 1, because 3·ln 0.5 + ln 2 = −1.386.
									EXP1 = Denom * System.Math.Log(nudivnupev) + ECons * System.Math.Log(evdivnupev)
									EXP1 = EXP1 + NuECnt(j)
									' A cell is written only when EXP1 does not exceed e (VC);
									' otherwise it stays empty.
									If (EXP1 <= VC) Then
										EVMu = System.Math.Exp(EXP1)
										_rowValues(j + 2) = ListSamples.FormatNumberValue(EVMu, _formatStrings(5))
									End If
								End If
							End If
						End If
					Next
				End If 'EV>0
				AutoReportModule.AppendValues(_rowValues(1), _defaultAlignment, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _rowValues(7), _defaultAlignment, _reportDocument, "", 0)
			End With
		Next


		' End the section
		AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	''' <summary>
	''' Returns −1.7E+308 when x1 is negative, or when the divisor becomes zero. With xx = 0, NuDiv6
	''' = 8 and x1 = 1, CB = 3·(4 − 1) = 9 and the divisor is 2·1^(1/6) = 2, so the result is 4.5.
	''' </summary>
	Private Function ComputeCorrectedStatistic(ByVal xx As Double, _
								ByVal x1 As Double, _
								ByVal NuDiv6 As Double) As Double

		Dim sxx As Double
		Dim txx As Double
		Dim sx As Double
		Dim tx As Double
		Dim CB As Double

		ComputeCorrectedStatistic = -1.7E+308
		If (x1 < 0) Then Exit Function
		Dim vv As Double
		vv = 2 / 3

		sxx = Math.Abs(1 + xx * NuDiv6) ^ vv

		txx = Math.Abs(1 + xx * x1) ^ vv

		sx = Math.Abs(NuDiv6) ^ vv

		tx = Math.Abs(x1) ^ vv

		' With xx = 0 the first term of CB is dropped entirely, since 3/xx cannot be evaluated.
		If (xx = 0) Then
			CB = 3 * (sx - tx)
			vv = Math.Abs(x1)
			If (vv > 0) Then vv = 2 * vv ^ (1 / 6)
			If (vv > 0) Then ComputeCorrectedStatistic = CB / (vv)
		Else
			CB = 3 / xx * (sxx - txx) + 3 * (sx - tx)
			vv = Math.Abs(xx * x1 * x1 + x1)
			If (vv > 0) Then vv = 2 * vv ^ (1 / 6)
			If (vv > 0) Then ComputeCorrectedStatistic = CB / (vv)
		End If

	End Function

End Class

End Namespace
