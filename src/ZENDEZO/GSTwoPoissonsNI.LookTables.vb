' Writes two report tables for look CurN into the shared _outputState through AutoReportModule: a
' summary with one row per look from 1 to CurN, and a detail table with one row per stage from 1
' to MaxStage. Both methods follow the same sequence: reset the ByRef NumPages counter, emit the
' title and header rows before the first data row, fill the shared _rowValues buffer from index 1,
' append it as a row, and finally apply a fixed keep-together layout. Row values come from the
' _looks array, where entry 0 is read for InfoPropsAct, InfoMaxVal, AltHypoStr and NIM, and entry
' CurN or i for the rest.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

#Region " Report Generation "

	''' <summary>
	''' NumPages ends equal to the number of rows appended, which is CurN when CurN is at least 1; a
	''' CurN below 1 writes no title, header or rows but still applies the layout.
	''' </summary>
	Private Sub WriteSummaryTable(ByVal CurN As Integer, ByRef NumPages As Integer)

		Dim i, k As Integer
		Dim PageCount As Integer = 0

		NumPages = 0

		For i = 1 To CurN

			' PageCount is set to 1 here and never reset, and NumPages rises after each row, so
			' the title and both header rows are written only before the first row.
			If NumPages = 0 Or PageCount = 0 Then
				PageCount = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & CurN.ToString, 0, _outputState)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, _
										StringTable.ReadString(1136238), 0, "", 0, StringTable.ReadString(1134696), 0, _
										_outputState)
				AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, _
										StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, _
										StringTable.ReadString(1134770), 0, StringTable.ReadString(834020), 0, _
										StringTable.ReadString(1134793), 0, _outputState)
			End If

			' Eleven slots are allocated but k is incremented before each store, so slot 0 stays
			' empty and slots 1 to 7 hold the seven columns passed to AppendValues.
			_rowValues = New Object(10) {}
			k = 0
			With _looks(CurN)
				k += 1 : _rowValues(k) = i.ToString
				' Sample sizes come from look CurN at stage i, while the means, difference and its
				' standard deviation below come from look i itself.
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(.N1(i), 0)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(.N2(i), 0)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, _formatPattern)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, _formatPattern)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(_looks(i).Diff, _formatPattern)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, _formatPattern)
			End With
			NumPages += 1
			AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _
										  _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _
										  _outputState, "", 0)

		Next i

		' Applied once after all rows, with the same fixed arguments as the detail table.
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", _
												 AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
												 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

	''' <summary>
	''' Nine columns per row, preceded by four labelled values and three header rows; NumPages ends
	''' as the row count, and a closing footer depends on how CurN compares with MaxStage and
	''' MaxIterations.
	''' </summary>
	Private Sub WriteDetailTable(ByVal CurN As Integer, ByRef NumPages As Integer)

		Dim i, k As Integer
		Dim PageCount As Integer = 0
		Dim Head1(), Head2(), Head3() As String
		Dim MaxAlpha As Double
		Dim AltHyp1 As String

		NumPages = 0

		For i = 1 To MaxStage

			' As in the summary table, PageCount stays 1 after the first pass, so the header block
			' appears only once.
			If NumPages = 0 Or PageCount = 0 Then
				PageCount = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & CurN.ToString, 0, _outputState)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, _
													   ListSamples.FormatNumberValue(_looks(CurN).InfoMaxVal(CurN), _maxValueFormat), 0, _
													   _outputState, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _outputState, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, _
													   ListSamples.FormatNumberValue(_runningTotal, _formatState), 0, _
													   _outputState, 3)
				Head1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), _
									  StringTable.ReadString(1127237), StringTable.ReadString(294841), _
									  StringTable.ReadString(294841), StringTable.ReadString(121311), _
									  StringTable.ReadString(121311), StringTable.ReadString(121311), _
									  StringTable.ReadString(121311)}
				Head2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), _
									  StringTable.ReadString(193437), StringTable.ReadString(1127214), _
									  StringTable.ReadString(1127237), StringTable.ReadString(121311), _
									  StringTable.ReadString(121311), StringTable.ReadString(121311), _
									  StringTable.ReadString(121311)}
				Head3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), _
									  StringTable.ReadString(1122249), StringTable.ReadString(193437), _
									  StringTable.ReadString(193437), StringTable.ReadString(1134747), _
									  StringTable.ReadString(1134752), StringTable.ReadString(1136309), _
									  StringTable.ReadString(1136314)}
				AutoReportModule.InvokeWithArguments(Head1(0), 0, Head1(1), 0, Head1(2), 0, Head1(3), 0, Head1(4), 0, _
													 Head1(5), 0, Head1(6), 0, Head1(7), 0, Head1(8), 0, _outputState)
				AutoReportModule.InvokeWithArguments(Head2(0), 0, Head2(1), 0, Head2(2), 0, Head2(3), 0, Head2(4), 0, _
													 Head2(5), 0, Head2(6), 0, Head2(7), 0, Head2(8), 0, _outputState)
				AutoReportModule.InvokeWithArguments(Head3(0), 0, Head3(1), 0, Head3(2), 0, Head3(3), 0, Head3(4), 0, _
													 Head3(5), 0, Head3(6), 0, Head3(7), 0, Head3(8), 0, _outputState)
			End If

			_rowValues = New Object(10) {}
			k = 0

			With _looks(CurN)
				' Stages after the current look get a fixed table string as a prefix on most
				' columns; stages up to CurN get none.
				If i > CurN Then AltHyp1 = StringTable.ReadString(195739) Else AltHyp1 = ""

				k += 1 : _rowValues(k) = i.ToString
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), _ratioFormat)
				' Only on the final stage of the final look, when MaxStage equals MaxIterations,
				' column three shows the prefixed ratio of look MaxStage's InfoVal to look 0's
				' InfoVal at that stage, for example 90 over 100 giving 0.9, instead of look
				' CurN's InfoPropsAct.
				If CurN = MaxStage And i = MaxStage And MaxStage = MaxIterations Then
					k += 1 : _rowValues(k) = StringTable.ReadString(195739) & _
						ListSamples.FormatNumberValue(_looks(MaxStage).InfoVal(MaxStage) / _looks(0).InfoVal(MaxStage), _ratioFormat)
				Else
					k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.InfoPropsAct(i), _ratioFormat)
				End If
				' This sentinel, close to the most negative Double, is what gets formatted
				' whenever the test below fails.
				MaxAlpha = -1.7E+308
				' The test reads InfoMaxVal at stage i while the product uses InfoMaxVal at CurN;
				' with InfoPropsAct(i) of 0.5 and InfoMaxVal(CurN) of 0.025 the column shows
				' 0.0125.
				If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then MaxAlpha = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(CurN)
				k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(MaxAlpha, _maxValueFormat)
				k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.InfoVal(i), _maxValueFormat)
				' Sample sizes are formatted with YAxisLabel as the format argument.
				k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.N1(i), YAxisLabel)
				k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.N2(i), YAxisLabel)
				k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.Sig1Stg(i), _formatPattern)
				k += 1 : _rowValues(k) = AltHyp1 & ListSamples.FormatNumberValue(.Sig2Stg(i), _formatPattern)
			End With

			NumPages += 1
			' Slots 1 to 9 are passed; slot 10 of the buffer is left unused.
			AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _
										  _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _
										  _rowValues(9), 0, _outputState, "", 0)

		Next i

		' A footer follows only when CurN precedes the last stage, or equals it while MaxStage
		' equals MaxIterations; any other case writes none.
		If CurN < MaxStage Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _outputState, 0)
		ElseIf CurN = MaxStage And MaxStage = MaxIterations Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _outputState, 0)
		End If

		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", _
												 AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
												 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

#End Region

End Class
End Namespace
