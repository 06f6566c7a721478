Imports RENLEVO.Design
Imports RENLEVO.DLL
Imports RENLEVO.Help
Imports RENLEVO.Menu
Imports RENLEVO.Tables
Imports RENLEVO.Statistics.Random
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI
	Inherits System.Windows.Forms.Form

	Private Sub FillMeanRows(ByVal nSubRows As Integer, ByRef I As Integer)
		Dim FirstRow As Integer
		Dim Row As Integer
		I = 0
		For Row = 1 To nSubRows
			If (I = 0) Or (FirstRow = 0) Then
				FirstRow = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & nSubRows.ToString, 0, _report)

				AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1134574), 0, "", 0, StringTable.ReadString(1134613), 0, "", 0, StringTable.ReadString(1134696), 0, _report)
				AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, StringTable.ReadString(1134770), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _report)
			End If

			' The array has indices 0 to 10, but only slots 1 to 9 are filled, one for each of the
			' nine columns passed to AppendValues. A fresh array each row stops values left over
			' from the previous row from carrying into it.
			ReDim _outputRow(10)
			Dim j As Integer = 0
			With _looks(nSubRows)
				j += 1 : _outputRow(j) = Row.ToString
				' The sample sizes come from the record for nSubRows, indexed by Row. The means,
				' standard deviations and difference below come from each row's own record,
				' _looks(Row).
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(.N1(Row), 0)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(.N2(Row), 0)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).M1.Mean, _meanFormat)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).M2.Mean, _meanFormat)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).M1.StdDev, _stdDevFormat)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).M2.StdDev, _stdDevFormat)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).Diff, _meanFormat)
				j += 1 : _outputRow(j) = ListSamples.FormatNumberValue(_looks(Row).Dif.StdDev, _stdDevFormat)
			End With

			I = I + 1
			AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _outputRow(9), 0, _report, "", 0)
		Next Row
		' The layout is applied only after all rows are appended, so it covers the whole table.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	Private Sub FillInfoRows(ByVal nSubRows As Integer, ByRef I As Integer)
		Dim FirstRow As Integer
		Dim Row, J As Integer
		Dim ULimit(), LLimit(), UWidth() As String
		Dim L As Double
		Dim Tabs As String
		I = 0
		' The loop runs over every group up to _groupCount, not only up to nSubRows. Later groups
		' are still listed, and their look-specific columns carry a prefix.
		For Row = 1 To _groupCount
			If (I = 0) Or (FirstRow = 0) Then
				FirstRow = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & nSubRows.ToString, 0, _report)
				' The maximum information shown in the summary block comes from the nSubRows
				' record. The hypothesis text and NIM come from record 0.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(nSubRows).InfoMaxVal(nSubRows), _maxFormat), 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_cumulativeSpent, _formatResult), 0, _report, 3)
				' The three arrays are the three heading lines, nine entries each, one per column.
				' They print top to bottom in the order UWidth, LLimit, ULimit.
				UWidth = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				LLimit = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				ULimit = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747), StringTable.ReadString(1134752), StringTable.ReadString(1134810), StringTable.ReadString(1134815)}
				AutoReportModule.InvokeWithArguments(UWidth(0), 0, UWidth(1), 0, UWidth(2), 0, UWidth(3), 0, UWidth(4), 0, UWidth(5), 0, UWidth(6), 0, UWidth(7), 0, UWidth(8), 0, _report)
				AutoReportModule.InvokeWithArguments(LLimit(0), 0, LLimit(1), 0, LLimit(2), 0, LLimit(3), 0, LLimit(4), 0, LLimit(5), 0, LLimit(6), 0, LLimit(7), 0, LLimit(8), 0, _report)
				AutoReportModule.InvokeWithArguments(ULimit(0), 0, ULimit(1), 0, ULimit(2), 0, ULimit(3), 0, ULimit(4), 0, ULimit(5), 0, ULimit(6), 0, ULimit(7), 0, ULimit(8), 0, _report)
			End If

			ReDim _outputRow(10)
			J = 0
			With _looks(nSubRows)
				' For rows past the current look, this prefix goes before columns 3 and 5 to 9.
				' Columns 1, 2 and 4 stay unprefixed.
				If Row > nSubRows Then Tabs = StringTable.ReadString(195739) Else Tabs = ""

				J += 1 : _outputRow(J) = Row.ToString
				J += 1 : _outputRow(J) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(Row), _propsFormat)
				' VB's And evaluates all three tests. This branch applies only on the last look
				' when _referenceGroup equals _groupCount. Column 3 then shows achieved over
				' planned information, for example 190 / 200 = 0.95.
				If nSubRows = _groupCount And Row = _groupCount And _groupCount = _referenceGroup Then
					J += 1 : _outputRow(J) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _propsFormat)
				Else
					J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(.InfoPropsAct(Row), _propsFormat)
				End If
				' This very large negative value stays in place whenever the check below fails.
				L = -1.7E+308
				' The limit is the planned proportion times the nSubRows maximum, for example 0.25
				' × 400 = 100.
				If (_looks(0).InfoMaxVal(Row) > 0) And (_looks(0).InfoPropsAct(Row) >= 0) Then L = _looks(0).InfoPropsAct(Row) * _looks(0).InfoMaxVal(nSubRows)
				J += 1 : _outputRow(J) = ListSamples.FormatNumberValue(L, _maxFormat)
				J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(.InfoVal(Row), _maxFormat)
				J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(.N1(Row), _nFormat)
				J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(.N2(Row), _nFormat)
				' Both standard deviation columns read index 0 of record 0, so they repeat the
				' same values on every row.
				J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(_looks(0).Sig1K(0), _stdDevFormat)
				J += 1 : _outputRow(J) = Tabs & ListSamples.FormatNumberValue(_looks(0).Sig2K(0), _stdDevFormat)
			End With

			I = I + 1
			AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _outputRow(9), 0, _report, "", 0)
		Next Row
		' A footer is added only in these two cases. When nSubRows is past _groupCount, or on the
		' last look when the reference group is a different group, no footer text is written.
		If nSubRows < _groupCount Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _report, 0)
		ElseIf nSubRows = _groupCount And _groupCount = _referenceGroup Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _report, 0)
		End If
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
End Class
End Namespace
