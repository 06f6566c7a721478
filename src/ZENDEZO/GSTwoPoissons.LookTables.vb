' Writes two tables for a given look onto ReportSheet. One summarises each look reached so far and
' the other lays out every look in the schedule. Both methods emit the title and column headings
' once, then fill the shared RowBuffer one row at a time and pass it to AppendValues, then apply
' the same keep-together layout. Each resets the caller's lineCount and leaves it holding the
' number of data rows written. Element 0 of _looks supplies values shared by all rows, while the
' lookNumber entry supplies most per-row arrays.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

	''' <summary>
	''' Writes one row per look from 1 through lookNumber, so calling it at look 3 yields three
	''' rows.
	''' </summary>
	Private Sub WriteFirstSection(ByVal lookNumber As Integer, ByRef lineCount As Integer)
		'CSSPL2P.OUT ** Within Look Group Report

		Dim HeadGened As Integer = 0
		' lineCount is ByRef, so the caller sees the final row count. Resetting it here also makes
		' the header test below true on the first pass.
		lineCount = 0
		For i As Integer = 1 To lookNumber
			' After the first row both lineCount and HeadGened are non-zero, so the title and the
			' two heading lines appear exactly once per call.
			If (lineCount = 0) Or (HeadGened = 0) Then
				HeadGened = 1
				Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1120993) & lookNumber.ToString, 0, ReportSheet)
				Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1134505), 0, "", 0, Reporting.StringTable.ReadString(1136238), 0, "", 0, Reporting.StringTable.ReadString(1134696), 0, ReportSheet)
				Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1134747), 0, Reporting.StringTable.ReadString(1134752), 0, Reporting.StringTable.ReadString(1134757), 0, Reporting.StringTable.ReadString(1134770), 0, Reporting.StringTable.ReadString(834020), 0, Reporting.StringTable.ReadString(1134793), 0, ReportSheet)
			End If

			' Re-creating the buffer clears values from the previous row. Only slots 1 to 7 are
			' filled; slot 0 stays unused because k is incremented before each write.
			ReDim RowBuffer(10)

			Dim k As Integer = 0
			With _looks(lookNumber)
				k += 1 : RowBuffer(k) = i.ToString
				' Sample sizes come from the current look's arrays at index i, while the means,
				' difference and standard deviation below come from look i's own entry.
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(.N1(i), "0")
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(.N2(i), "0")
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(_looks(i).M1.Mean, DiffFormat)
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(_looks(i).M2.Mean, DiffFormat)
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(_looks(i).Diff, DiffFormat)
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, DiffFormat)

				lineCount += 1

				' Seven values are passed here, matching the seven headings written by the second
				' heading line.
				Reporting.AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)
			End With
		Next

		Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

	''' <summary>
	''' Lists every look up to _lastIndex, including looks not yet reached, so the caller can see
	''' the planned schedule from the viewpoint of lookNumber.
	''' </summary>
	Private Sub WritePoissonRows(ByVal lookNumber As Integer, ByRef lineCount As Integer)
		'CSSPL2P.OUT ** Within Look Group Report

		Dim HeadGened As Integer = 0
		lineCount = 0
		For i As Integer = 1 To _lastIndex
			If (lineCount = 0) Or (HeadGened = 0) Then
				HeadGened = 1
				Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1121083) & lookNumber.ToString, 0, ReportSheet)

				' The header block shows the current look's maximum value, the alternative
				' hypothesis text from element 0, and _runningTotal, each as a labelled line.
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).InfoMaxVal(lookNumber), _maxValFormat), 0, ReportSheet, 3)
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, 3)
				Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(13457), 0, Reporting.ListSamples.FormatNumberValue(_runningTotal, _runningTotalFormat), 0, ReportSheet, 3)

				' S, T and U are three stacked heading rows of nine cells each, one cell per data
				' column written below.
				Dim S() As String = {Reporting.StringTable.ReadString(525666), Reporting.StringTable.ReadString(1127214), Reporting.StringTable.ReadString(1127237), Reporting.StringTable.ReadString(294841), Reporting.StringTable.ReadString(294841), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311)}
				Dim T() As String = {Reporting.StringTable.ReadString(525666), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(1127214), Reporting.StringTable.ReadString(1127237), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311)}
				Dim U() As String = {Reporting.StringTable.ReadString(193426), Reporting.StringTable.ReadString(1122249), Reporting.StringTable.ReadString(1122249), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(1134747), Reporting.StringTable.ReadString(1134752), Reporting.StringTable.ReadString(1136309), Reporting.StringTable.ReadString(1136314)}

				Reporting.AutoReportModule.InvokeWithArguments(S(0), 0, S(1), 0, S(2), 0, S(3), 0, S(4), 0, S(5), 0, S(6), 0, S(7), 0, S(8), 0, ReportSheet)
				Reporting.AutoReportModule.InvokeWithArguments(T(0), 0, T(1), 0, T(2), 0, T(3), 0, T(4), 0, T(5), 0, T(6), 0, T(7), 0, T(8), 0, ReportSheet)
				Reporting.AutoReportModule.InvokeWithArguments(U(0), 0, U(1), 0, U(2), 0, U(3), 0, U(4), 0, U(5), 0, U(6), 0, U(7), 0, U(8), 0, ReportSheet)
			End If

			ReDim RowBuffer(10)

			Dim k As Integer = 0
			With _looks(lookNumber)
				Dim Store2 As String
				' Rows for looks beyond the current one get a marker prefix on each projected
				' column, which separates them from rows already reached.
				If i > lookNumber Then
					Store2 = Reporting.StringTable.ReadString(195739)
				Else
					Store2 = ""
				End If

				k += 1 : RowBuffer(k) = i.ToString
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), _propsActFormat)
				' This applies only when there is a single look and the final row is reached.
				' Column 3 then shows the ratio of the current InfoVal to element 0's InfoVal,
				' prefixed with the same marker, instead of the stored proportion.
				If (lookNumber = _lastIndex And i = _lastIndex And _lastIndex = _firstIndex) Then
					k += 1 : RowBuffer(k) = Reporting.StringTable.ReadString(195739) & Reporting.ListSamples.FormatNumberValue(_looks(_lastIndex).InfoVal(_lastIndex) / _looks(0).InfoVal(_lastIndex), _propsActFormat)
				Else
					k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).InfoPropsAct(i), _propsActFormat)
				End If
				' This sentinel stands for "no value" when element 0's maximum is not positive or
				' its proportion is negative.
				Dim scaledMax As Double = -1.7E+308
				If (_looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0) Then
					' For example, a proportion of 0.5 and a maximum of 40 at lookNumber give 20.
					scaledMax = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(lookNumber)
				End If
				k += 1 : RowBuffer(k) = Reporting.ListSamples.FormatNumberValue(scaledMax, _maxValFormat)
				k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).InfoVal(i), _maxValFormat)
				k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).N1(i), _nFormat)
				k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).N2(i), _nFormat)
				k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).Sig1Stg(i), DiffFormat)
				k += 1 : RowBuffer(k) = Store2 & Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).Sig2Stg(i), DiffFormat)

				lineCount += 1
				' Nine values are passed, one for each of the nine heading cells above.
				Reporting.AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, ReportSheet, "", 0)

			End With
		Next

		' Earlier looks get one footer, and the single-look case gets another. A final look in a
		' multi-look schedule gets no footer.
		If (lookNumber < _lastIndex) Then
			Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1121286), 0, ReportSheet, 0)
		ElseIf (lookNumber = _lastIndex And _lastIndex = _firstIndex) Then
			Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1121321), 0, ReportSheet, 0)

		End If

		Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class

End Namespace
