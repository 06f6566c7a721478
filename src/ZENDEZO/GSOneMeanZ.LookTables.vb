' Writes two report tables for one output option into the shared _report. Each method resets the
' caller's row counter and emits a title and header block only before the first data row. It then
' fills the shared _cells buffer one row at a time, appends each row, and applies the same
' keep-together layout to the block. GetLookUpData1 lists one row per look up to iOut.
' GetLookUpDataOut lists every group, marks rows past iOut, and adds a dotted footer chosen by
' comparing iOut with _groupCount and _finalStep.
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class GSOneMeanZ

		''' <summary>
		''' Rows come from looks 1 through iOut, and CRow returns how many were appended. If iOut is
		''' below 1 the loop never runs, so no title or header is written, but the layout call still
		''' runs.
		''' </summary>
		Private Sub GetLookUpData1(ByVal iOut As Integer, ByRef CRow As Integer)

			Dim CRowPrev As Integer = 0
			CRow = 0
			For J = 1 To iOut

				' CRowPrev starts at 0 and CRow is reset just above, so this block fires only on
				' the first pass.
				If CRow = 0 Or CRowPrev = 0 Then
					CRowPrev = 1
					AutoReportModule.SetReportTitleOnly(("Output Option" & iOut.ToString()), 0, _report)
					AutoReportModule.Invoke("Observations", 0, "Mean", 0, "Standard Deviation", 0, "CI Lower Limit", 0, "CI Upper Limit", 0, "P-Value", 0, _report)
				End If
				' Eleven slots are reallocated for each row. Slot 0 stays empty and cells 1 to 6
				' are filled in order.
				ReDim _cells(10)
				Dim CCol = 0
				CCol += 1
				_cells(CCol) = J.ToString()
				CCol += 1
				' The observation count is read from look iOut at index J, while the remaining
				' columns read look J itself.
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(iOut).N1(J), 0)
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(J).M1.Mean, _diffFormat)
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(J).M1.StdDev, Sig1KFormat)
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(J).Diff, _diffFormat)
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(J).Dif.StdDev, Sig1KFormat)
				CRow += 1
				AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)
			Next
			AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

		''' <summary>
		''' Writes one row per group from 1 to _groupCount whatever iOut is, and CRow returns the
		''' row count.
		''' </summary>
		Private Sub GetLookUpDataOut(ByVal iOut As Integer, ByRef CRow As Integer)

			Dim CRowPrev As Integer = 0
			CRow = 0
			For J = 1 To _groupCount
				Dim TermSymb As String
				If CRow = 0 Or CRowPrev = 0 Then
					CRowPrev = 1
					AutoReportModule.SetReportTitleOnly(("Output Option" & iOut.ToString()), 0, _report)
					Dim LUItems1 As String = "Minimum Bound on Random Error"
					Dim LabelCol As Integer = 0
					AutoReportModule.AppendFormattedNumber(LUItems1, LabelCol, ListSamples.FormatNumberValue(_looks(iOut).InfoMaxVal(iOut), MaxValFormat), 0, _report, 3)
					Dim LUItems2 As String = "Alternative"
					AutoReportModule.AppendFormattedNumber(LUItems2, 0, _looks(0).AltHypoStr, 0, _report, 3)
					Dim LUItems3 As String = "Design Mean"
					AutoReportModule.AppendFormattedNumber(LUItems3, 0, _looks(0).Mean2Design.ToString(), 0, _report, 3)
					Dim LUItems4 As String = "n = "
					LabelCol = 0
					AutoReportModule.AppendFormattedNumber(LUItems4, LabelCol, ListSamples.FormatNumberValue(ReferenceValue, ReferenceFormat), 0, _report, 3)

					Dim LUItems61(8) As String
					LUItems61(0) = "Data"
					LUItems61(1) = "MDE"
					LUItems61(2) = "Proportion of MDE"
					LUItems61(3) = "Hypothesized Difference"
					LUItems61(4) = "Hypothesized Difference"
					LUItems61(5) = "StdDev1"
					LUItems61(6) = "StdDev1"
					LUItems61(7) = "StdDev1"
					LUItems61(8) = "StdDev1"

					Dim LUItems62(8) As String
					LUItems62(0) = "Data"
					LUItems62(1) = "Actual"
					LUItems62(2) = "Actual"
					LUItems62(3) = "MDE"
					LUItems62(4) = "Proportion of MDE"
					LUItems62(5) = "StdDev1"
					LUItems62(6) = "StdDev1"
					LUItems62(7) = "StdDev1"
					LUItems62(8) = "StdDev1"

					Dim LUItems6(6) As String
					LUItems6(0) = "Observations"
					LUItems6(1) = "Actual"
					LUItems6(2) = "Actual"
					LUItems6(3) = "Actual"
					LUItems6(4) = "Actual"
					LUItems6(5) = "Mean"
					LUItems6(6) = "Digits"

					' Three seven-cell header rows follow, and only elements 0 through 6 of each
					' label array are passed.
					AutoReportModule.Invoke(LUItems61(0), 0, LUItems61(1), 0, LUItems61(2), 0, LUItems61(3), 0, LUItems61(4), 0, LUItems61(5), 0, LUItems61(6), 0, _report)
					AutoReportModule.Invoke(LUItems62(0), 0, LUItems62(1), 0, LUItems62(2), 0, LUItems62(3), 0, LUItems62(4), 0, LUItems62(5), 0, LUItems62(6), 0, _report)
					AutoReportModule.Invoke(LUItems6(0), 0, LUItems6(1), 0, LUItems6(2), 0, LUItems6(3), 0, LUItems6(4), 0, LUItems6(5), 0, LUItems6(6), 0, _report)
				End If
				ReDim _cells(10)
				Dim CCol = 0
				' Groups past the current look get the quote marker in front of values taken from
				' look iOut. For example, with _groupCount 4 and iOut 2, rows 3 and 4 are marked.
				If J > iOut Then
					TermSymb = " "" "
				Else
					TermSymb = ""
				End If
				CCol += 1
				_cells(CCol) = J.ToString()
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(J), PropsActFormat)

				' On the last group of a final-step table, the third column shows look iOut's
				' InfoVal divided by look 0's, and it is always marked.
				If (iOut = _groupCount) And (J = _groupCount) And (_groupCount = _finalStep) Then
					CCol += 1
					_cells(CCol) = " "" " + ListSamples.FormatNumberValue(_looks(iOut).InfoVal(J) / _looks(0).InfoVal(J), PropsActFormat)
				Else
					CCol += 1
					_cells(CCol) = TermSymb + ListSamples.FormatNumberValue(_looks(iOut).InfoPropsAct(J), PropsActFormat)
				End If

				' The sentinel is kept when the bound or proportion fails the test. Otherwise the
				' proportion scales the bound of look iOut, e.g. 0.5 times 40 gives 20. VB And
				' evaluates both sides.
				Dim dm0 As Double = -1.7E+308
				If _looks(0).InfoMaxVal(J) > 0.0 And _looks(0).InfoPropsAct(J) >= 0.0 Then
					dm0 = _looks(0).InfoPropsAct(J) * _looks(0).InfoMaxVal(iOut)
				End If
				CCol += 1
				_cells(CCol) = ListSamples.FormatNumberValue(dm0, MaxValFormat)
				CCol += 1
				_cells(CCol) = (TermSymb + ListSamples.FormatNumberValue(_looks(iOut).InfoVal(J), MaxValFormat))
				CCol += 1
				_cells(CCol) = (TermSymb + ListSamples.FormatNumberValue(_looks(iOut).N1(J), N1Format))
				CCol += 1
				' The same Sig1K(0) value from look 0 is printed on every row.
				_cells(CCol) = (TermSymb + ListSamples.FormatNumberValue(_looks(0).Sig1K(0), Sig1KFormat))
				CRow += 1
				AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
			Next
			' No footer is added when iOut equals _groupCount but _finalStep differs, or when iOut
			' exceeds _groupCount.
			If iOut < _groupCount Then
				AutoReportModule.AddFooterText("                    .                    .                    .                    .                     .               .                .              .               .                 ", 0, _report, 0)
			ElseIf (iOut = _groupCount) And (_groupCount = _finalStep) Then
				AutoReportModule.AddFooterText("                  .                  .                   .                   .                   .                    .                   .                   .                   .                    ", 0, _report, 0)
			End If
			' Uses the same layout arguments as the first table, so both blocks are laid out
			' alike.
			AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

	End Class
End Namespace
