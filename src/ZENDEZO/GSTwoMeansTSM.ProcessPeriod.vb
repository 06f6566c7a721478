Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

	Private Sub ProcessPeriod(ByVal I As Integer, ByRef Ret As Integer)

		If I < _groupCount Then
			Dim D0 As Integer
			Dim Start As Integer
			Dim SpaceTitle As Object
			Dim ColTitles1() As String
			Dim ColTitles2() As String
			D0 = 0
			Ret = 0

		_looks(I).BE.LoSpentCum(0) = 0
		SpaceTitle = SpecialFunctions.CountCombinations(I, _groupCount - 1)
		Start = 0

			' Deltas follow look 0's count and flags: 1 is design, 2 is data, and 3 upward are
			' custom.
			For K As Integer = 1 To _looks(0).NumDels
				If (K = 1 And _looks(0).DelDesignFlag = 0) Then Continue For
				If (K = 2 And _looks(0).DelDataFlag = 0) Then Continue For
				' Because the test is an Or, the header is written again on each later non-skipped
				' delta while Ret is still zero.
				If (Ret = 0 Or D0 = 0) Then

				D0 = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) + I.ToString, 0, _sheet)

				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(I).InfoMaxVal(I), _maxValueFormat), 0, _sheet, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I), _maxValueFormat), 0, _sheet, 3)
				' The ratio line is left out when the maximum is not positive, which also avoids
				' dividing by zero.
				If (_looks(I).InfoMaxVal(I) > 0) Then

					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I) / _looks(I).InfoMaxVal(I), _infoValueFormat), 0, _sheet, 3)

				End If
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(I).PPwr, ValueFormat), 0, _sheet, 3)

				ColTitles1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
				ColTitles2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
				AutoReportModule.Invoke(ColTitles1(0), 0, ColTitles1(1), 0, ColTitles1(2), 0, _sheet)
				AutoReportModule.Invoke(ColTitles2(0), 0, ColTitles2(1), 0, ColTitles2(2), 0, _sheet)

			End If
			' Slot 0 stays empty; a built row fills slots 1 to 3 and leaves N at 3, while N stays
			' 0 when the flag is off.
			ReDim _rowValues(10)
			Dim N As Integer
			N = 0

			If (I > 0) Then
				Select Case (K)
					Case (1)
						If (_looks(0).DelDesignFlag) Then
							N += 1
							_rowValues(N) = StringTable.ReadString(602227)
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).Del(K).Delta, ValueFormat)
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).CPwr(K), ValueFormat)
						End If

					Case (2)
						If (_looks(0).DelDataFlag) Then
							N += 1
							_rowValues(N) = StringTable.ReadString(201744)
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).Del(K).Delta, ValueFormat)
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).CPwr(K), ValueFormat)
						End If
					Case Else
						If (_looks(0).DelCustomFlag) Then
							N += 1
							' Custom deltas are numbered from 1, so K = 3 gives suffix 1.
							_rowValues(N) = StringTable.ReadString(1123867) + (K - 2).ToString
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).Del(K).Delta, ValueFormat)
							N += 1
							_rowValues(N) = ListSamples.FormatNumberValue(_looks(I).CPwr(K), ValueFormat)
						End If
				End Select
				If (N > 0) Then
					Ret += 1
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _sheet, "", 0)

				End If
			Else
				' Look 0 writes no rows but still counts each non-skipped delta in Ret.
				Ret += 1
			End If
			Next K

		' Runs once after the loop, even when no row was appended.
		AutoReportModule.AddFooterText(StringTable.ReadString(1123870), 0, _sheet, 0)

		AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End If

	End Sub


End Class
End Namespace
