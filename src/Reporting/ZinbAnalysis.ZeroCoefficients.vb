' Writes two report sections for a regression summary made of two submodels, held in Dat and SMD.
' One method builds each submodel's fitted equation as text. The other prints a coefficient table
' with standard errors, Wald statistics, p-values and confidence limits. Both read SMD.Beta as one
' array, with the entries of Dat.Models(0) first and those of Dat.Models(1) after them. Both write
' into the class's _outputDocument and finish by applying a keep-together layout.
Option Strict Off
Option Explicit On
Namespace Reporting
	Partial Friend NotInheritable Class ZinbAnalysis

		'##############################################################################
		Private Sub WriteEquations(ByRef Dat As ZENDEZO.ZINBRegSumType, ByRef SMD As ZENDEZO.ZINBSubModelType)
			Dim s1, s2 As String
			Dim xIdx1, fIdx1, nx1 As Integer
			Dim ADx1 As String
			Dim xIdx2, fIdx2, nx2 As Integer
			Dim ADx2 As String

			nx1 = Dat.Models(0).NumXs
			nx2 = Dat.Models(1).NumXs
			s1 = ""
			For xIdx1 = 1 To nx1
				' When the submodel has an intercept, its first coefficient starts the string with
				' no variable label; every later term appends its coefficient and the trimmed
				' label.
				If (xIdx1 = 1 And Dat.Models(0).Intercept = 1) Then
					s1 = Trim(CStr(SMD.Beta(xIdx1)))
				Else
					ADx1 = Dat.Models(0).df(xIdx1).Label
					fIdx1 = ADx1.Count()
					' Drops the first three characters of the label, so a 6-character label keeps
					' only its last 3.
					ADx1 = Right(ADx1, fIdx1 - 3)
					If Len(s1) = 0 Then
						s1 = Trim(CStr(SMD.Beta(xIdx1))) + StringTable.ReadString(195739) + ADx1
					Else
						' Only non-negative coefficients get the extra ReadString(990534) piece; a
						' negative one already begins with the minus sign that CStr gives it.
						If SMD.Beta(xIdx1) >= 0 Then
							s1 = s1 + StringTable.ReadString(990534)
						End If
						s1 = s1 + StringTable.ReadString(50523) + Trim(CStr(SMD.Beta(xIdx1))) + StringTable.ReadString(195739) + ADx1
					End If
				End If
			Next xIdx1

			s2 = ""
			For xIdx2 = 1 To nx2
				If (xIdx2 = 1 And Dat.Models(1).Intercept = 1) Then
					' Second-submodel coefficients follow the first submodel's nx1 entries in
					' Beta, so with nx1 = 3 the term xIdx2 = 1 reads Beta(4).
					s2 = Trim(CStr(SMD.Beta(xIdx2 + nx1)))
				Else
					ADx2 = Dat.Models(1).df(xIdx2).Label
					fIdx2 = ADx2.Count()
					ADx2 = Right(ADx2, fIdx2 - 3)
					If Len(s2) = 0 Then
						s2 = Trim(CStr(SMD.Beta(xIdx2 + nx1))) + StringTable.ReadString(195739) + ADx2
					Else
						If SMD.Beta(xIdx2 + nx1) >= 0 Then
							s2 = s2 + StringTable.ReadString(990534)
						End If
						s2 = s2 + StringTable.ReadString(50523) + Trim(CStr(SMD.Beta(xIdx2 + nx1))) + StringTable.ReadString(195739) + ADx2
					End If
				End If
			Next xIdx2

			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769727), 0, _outputDocument)
			AutoReportModule.WriteCell(StringTable.ReadString(770670), 0, _outputDocument, 3, False, True, "", StringTable.ReadString(50523), 0)
			' Each equation string is wrapped in the same prefix and suffix strings and written
			' under its own heading cell.
			s1 = StringTable.ReadString(990539) + s1 + StringTable.ReadString(560032)
			AutoReportModule.AppendValues(s1, 0, _outputDocument, "")
			AutoReportModule.WriteCell(StringTable.ReadString(1413471), 0, _outputDocument, 3, True, True, "", StringTable.ReadString(50523), 0)
			s2 = StringTable.ReadString(990539) + s2 + StringTable.ReadString(560032)
			AutoReportModule.AppendValues(s2, 0, _outputDocument, "")
			AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, _outputDocument, 0)
			AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, _outputDocument, 0)
			AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

		'###########################################################################################

		Private Sub WriteZeroCoefficients(ByRef Dat As ZENDEZO.ZINBRegSumType, ByRef SMD As ZENDEZO.ZINBSubModelType)
			Dim mIdx, tx As Integer
			Dim zz, ts, pv, tt As Double

			' Reset so the heading block below prints only on the first pass, since the counter is
			' raised on every row.
			_printedRowCount = 0
			tx = 0
			'*** Print Table ***
			For mIdx = 0 To SMD.NumActiveXs
				If _printedRowCount = 0 Then
					ChartHelpers.PollForCancel()
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, _outputDocument)
					AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114754), 0, _outputDocument)
					AutoReportModule.Invoke("", 0, StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1114803), 0, "", 0, StringTable.ReadString(991094) + Dat.CcStr + StringTable.ReadString(991125), 0, _outputDocument)
					AutoReportModule.Invoke("", 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1114844), 0, StringTable.ReadString(1114863), 0, _outputDocument)
					AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _outputDocument)
				End If
				_printedRowCount = _printedRowCount + 1
				ReDim _printBuffer(7)
				' Row 0 gets a fixed label and opens the first submodel's heading cell, which
				' spans NumXs + 2 rows. Rows up to Models(0).NumXs take that submodel's labels,
				' and the rest belong to the second submodel.
				If mIdx = 0 Then
					AutoReportModule.WriteCell(StringTable.ReadString(770670), 0, _outputDocument, Dat.Models(0).NumXs + 2, False, True, "", StringTable.ReadString(50523), 0)
					_printBuffer(1) = StringTable.ReadString(1413547)
				ElseIf mIdx <= Dat.Models(0).NumXs Then
					_printBuffer(1) = Dat.Models(0).df(mIdx).Label
				Else
					' tx makes the second heading appear once. Its span counts the remaining rows:
					' for example, NumActiveXs = 7 entering at mIdx = 5 spans 7 - 5 + 3 = 5.
					If tx = 0 Then
						AutoReportModule.WriteCell(StringTable.ReadString(1413471), 0, _outputDocument, SMD.NumActiveXs - mIdx + 3, True, True, "", StringTable.ReadString(50523), 0)
						tx = 1
					End If
					_printBuffer(1) = Dat.Models(1).df(mIdx - Dat.Models(0).NumXs).Label
				End If
				_printBuffer(2) = ListSamples.FormatNumberValue(SMD.Beta(mIdx), _formatMasks(1))
				' The standard error is the square root of the HessInv diagonal entry. A negative
				' entry, and row 0 when AlphaDispFlag is 1, get the value -1.7E+308 instead.
				zz = SMD.HessInv(mIdx, mIdx)
				If zz >= 0 Then
					zz = System.Math.Sqrt(zz)
				Else
					zz = -1.7E+308
				End If
				If Dat.AlphaDispFlag = 1 And mIdx = 0 Then
					zz = -1.7E+308
				End If

				_printBuffer(3) = ListSamples.FormatNumberValue(zz, _formatMasks(4))
				' Wald test: squaring Beta/se and taking the chi-square upper tail with 1 degree
				' of freedom gives the two-sided p-value. For Beta = 0.8 and se = 0.4, ts = 2, tt
				' = 4 and pv ≈ 0.0455; with ZAlpha = 1.96 the limits are 0.016 and 1.584.
				If zz > 0 Then
					ts = SMD.Beta(mIdx) / zz
					tt = ts * ts
					pv = 1.0# - DistributionFunctions.ChiSquareCdf(tt, 1.0#)
					_printBuffer(6) = ListSamples.FormatNumberValue(SMD.Beta(mIdx) - Dat.ZAlpha * zz, _formatMasks(1))
					_printBuffer(7) = ListSamples.FormatNumberValue(SMD.Beta(mIdx) + Dat.ZAlpha * zz, _formatMasks(1))
				Else
					' Without a positive standard error, the statistic, the p-value and both
					' limits all take -1.7E+308.
					ts = -1.7E+308
					pv = -1.7E+308
					_printBuffer(6) = -1.7E+308
					_printBuffer(7) = -1.7E+308
				End If

				_printBuffer(4) = ListSamples.FormatNumberValue(ts, _formatMasks(3))
				_printBuffer(5) = ListSamples.FormatNumberValue(pv, _formatMasks(5))

				' A label longer than SkipChars gets its own two-column cell, and the values
				' follow with a blank label; shorter labels go inline with the values.
				If Len(_printBuffer(1)) > Dat.SkipChars Then
					AutoReportModule.WriteCell(_printBuffer(1), 0, _outputDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
					AutoReportModule.AppendValues("", 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _printBuffer(6), _displayFlags, _printBuffer(7), _displayFlags, _outputDocument, "", 0)
				Else
					AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _printBuffer(6), _displayFlags, _printBuffer(7), _displayFlags, _outputDocument, "", 0)
				End If
			Next mIdx
			' The table block is laid out centered, while the equation block is laid out with
			' Defaults.Left.
			AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

	End Class
End Namespace
