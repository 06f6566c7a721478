' Writes one look's block of a group sequential report, and only when look d is below LookCount.
' It emits a title, the information and power figures and two header rows, then a three-column row
' for each enabled block: design, data or custom. It ends with footer text and a keep-together
' layout. The number of blocks counted is returned through e, and it reads shared state from
' _looks, _rowValues and _report.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

	''' <summary>
	''' If d is out of range the sub exits before e is reset, so e keeps whatever value the caller
	''' passed in.
	''' </summary>
	Private Sub WriteRows(ByVal d As Integer, ByRef e As Integer)

		Dim f, j, i As Integer

		Dim n(), s() As String

		Dim m As Object

		'  See if we have data
		If d >= LookCount Then Exit Sub
		j = 0
		e = 0
		_looks(d).BE.LoSpentCum(0) = 0.0
		m = Reporting.SpecialFunctions.CountCombinations(d, LookCount - 1)
		i = 0
		For f = 1 To _looks(0).NumDels
			' Index 1 is the design block, 2 the data block and 3 onward custom blocks; the flags
			' are always read from _looks(0), so all looks share them.
			If f = 1 And _looks(0).DelDesignFlag = 0 Then
				'No Deletion block
			ElseIf f = 2 And _looks(0).DelDataFlag = 0 Then
				'No Data block
			Else
				' The title, figure lines and two header rows are written while no block has been
				' counted or j is still zero; j is then set to 1.
				If e = 0 Or j = 0 Then
					j = 1
					Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) & d.ToString, 0, _report)

					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), NumberFormat), 0, _report, 3)

					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(d).InfoVal(d), NumberFormat), 0, _report, 3)

					' The ratio is written only when the maximum is positive, which avoids
					' dividing by zero; for example 30 / 120 gives 0.25, formatted with
					' _propsFormat.
					If _looks(d).InfoMaxVal(d) > 0.0 Then Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue(_looks(d).InfoVal(d) / _looks(d).InfoMaxVal(d), _propsFormat), 0, _report, 3)

					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(d).PPwr, ValueFormat), 0, _report, 3)

					n = New String() {Reporting.StringTable.ReadString(1123808), Reporting.StringTable.ReadString(943570), Reporting.StringTable.ReadString(1123821)}

					s = New String() {Reporting.StringTable.ReadString(397575), Reporting.StringTable.ReadString(294819), Reporting.StringTable.ReadString(1123844)}

					Reporting.AutoReportModule.Invoke(n(0), 0, n(1), 0, n(2), 0, _report)
					Reporting.AutoReportModule.Invoke(s(0), 0, s(1), 0, s(2), 0, _report)
				End If
				'Fill and label last column
				_rowValues = New Object(10) {}
				i = 0
				' For look 0 no row is written, but each enabled block is still counted in e.
				If d > 0 Then
					Select Case f
						Case 1
							If _looks(0).DelDesignFlag <> 0 Then
								i += 1
								_rowValues(i) = Reporting.StringTable.ReadString(602227)
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).Del(f).Delta, ValueFormat)
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).CPwr(f), ValueFormat)
							End If

						Case 2
							If _looks(0).DelDataFlag <> 0 Then
								i += 1
								_rowValues(i) = Reporting.StringTable.ReadString(201744)
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).Del(f).Delta, ValueFormat)
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).CPwr(f), ValueFormat)
							End If

						Case Else
							If _looks(0).DelCustomFlag <> 0 Then
								i += 1
								' Custom blocks are numbered from 1, so f = 3 is labelled with the
								' suffix "1".
								_rowValues(i) = Reporting.StringTable.ReadString(1123867) & (f - 2).ToString
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).Del(f).Delta, ValueFormat)
								i += 1
								_rowValues(i) = Reporting.ListSamples.FormatNumberValue(_looks(d).CPwr(f), ValueFormat)
							End If
					End Select
					' Cells 1 to 3 are filled only when the block's flag check passed; cell 0
					' stays unused.
					If i > 0 Then
						e += 1

						Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _report, "", 0)
					End If
				Else
					e += 1
				End If
			End If
		Next
		' The footer and layout are applied even when every block was skipped.
		Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, _report, 0)
		Reporting.AutoReportModule.ApplyKeepTogetherLayout(_report, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
