' Writes two tables into the shared Report, each headed by a title ending in StepIndex and filled
' from the _looks array. Each method writes its title and header rows once, before its first data
' row. It then refills the shared RowBuffer field for each row and passes slots 1 to 9 to
' AppendValues. Both methods end with the same keep-together layout call, and the ByRef Step
' argument comes back holding the number of data rows written.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI
#Region "Variables"

#End Region

	''' <summary>
	''' Writes one row for each index from 1 to StepIndex, so a StepIndex below 1 writes no title or
	''' rows and only applies the layout. Counts come from _looks(StepIndex), while means, Diff and
	''' the Dif deviation come from _looks(i).
	''' </summary>
	Private Sub WriteMeanRows(ByVal StepIndex As Integer, ByRef [Step] As Integer)

		Dim i, Total As Integer

		Total = 0
		[Step] = 0
		For i = 1 To StepIndex

			' Total starts at 0 and Step is 0 only before the first row, so the title and three
			' header rows are written once, above row 1.
			If ([Step] = 0) Or (Total = 0) Then
				Total = 1

				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) + StepIndex.ToString, 0, Report)

				AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1137152), 0, "", 0, "", 0, "", 0, "", 0, Report)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1137199), 0, "", 0, StringTable.ReadString(1137238), 0, "", 0, StringTable.ReadString(1134696), 0, Report)
				AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(671654), 0, StringTable.ReadString(671681), 0, StringTable.ReadString(686114), 0, StringTable.ReadString(686119), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, Report)

			End If

			' j is incremented before each store, so cells fill slots 1 to 9 and slot 0 stays
			' unused.
			RowBuffer = New Object(10) {}
			Dim j As Integer = 0
			With _looks(StepIndex)
				j += 1 : RowBuffer(j) = i.ToString
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(.N1(i), 0)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(.N2(i), 0)
				' For example, an N1(i) of 40 and a mean of 2.5 give 100, formatted with no
				' decimals.
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(.N1(i) * _looks(i).M1.Mean, 0)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(.N2(i) * _looks(i).M2.Mean, 0)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, ValueFormat)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, ValueFormat)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Diff, ValueFormat)
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, ValueFormat)
			End With
			[Step] += 1

			AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0,
				RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Report, "", 0)

		Next i

		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
			1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

	''' <summary>
	''' Rows run over all EntryCount entries, not just up to StepIndex. Rows past StepIndex still
	''' read _looks(StepIndex) but carry a prefix string.
	''' </summary>
	Private Sub WriteInfoRows(ByVal StepIndex As Integer, ByRef [Step] As Integer)

		Dim i, j, Total As Integer
		Dim Row3Titles(), Row2Titles(), Row1Titles() As String
		Dim VReturn As Double
		Dim Prefix As String

		Total = 0
		[Step] = 0
		For i = 1 To EntryCount

			If ([Step] = 0) Or (Total = 0) Then
				Total = 1

				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) + StepIndex.ToString, 0, Report)

				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(StepIndex).InfoMaxVal(StepIndex), InfoFormat), 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CarriedValue, CarriedFormat), 0, Report, 3)

				' Three stacked rows of nine titles label the nine cells of each data row.
				Row1Titles = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237),
					StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311),
					StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				Row2Titles = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437),
					StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311),
					StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				Row3Titles = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249),
					StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747),
					StringTable.ReadString(1134752), StringTable.ReadString(686114), StringTable.ReadString(686119)}

				AutoReportModule.InvokeWithArguments(Row1Titles(0), 0, Row1Titles(1), 0, Row1Titles(2), 0, Row1Titles(3), 0, Row1Titles(4), 0, Row1Titles(5), 0, Row1Titles(6), 0, Row1Titles(7), 0, Row1Titles(8), 0, Report)
				AutoReportModule.InvokeWithArguments(Row2Titles(0), 0, Row2Titles(1), 0, Row2Titles(2), 0, Row2Titles(3), 0, Row2Titles(4), 0, Row2Titles(5), 0, Row2Titles(6), 0, Row2Titles(7), 0, Row2Titles(8), 0, Report)
				AutoReportModule.InvokeWithArguments(Row3Titles(0), 0, Row3Titles(1), 0, Row3Titles(2), 0, Row3Titles(3), 0, Row3Titles(4), 0, Row3Titles(5), 0, Row3Titles(6), 0, Row3Titles(7), 0, Row3Titles(8), 0, Report)

			End If

			RowBuffer = New Object(10) {}
			j = 0
			With _looks(StepIndex)

				' Prefix marks the _looks(StepIndex) cells of rows past StepIndex. Column 2 and
				' column 4 come from _looks(0) and never get it.
				If (i > StepIndex) Then
					Prefix = StringTable.ReadString(195739)
				Else
					Prefix = ""
				End If

				j += 1 : RowBuffer(j) = i.ToString
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), PropsFormat)

				' Only on the last row of the last step, and when EntryCount equals BaseIndex,
				' column 3 shows the prefix string plus a ratio. The ratio is that entry's InfoVal
				' divided by the InfoVal of _looks(0) at the same index.
				If (StepIndex = EntryCount) And (i = EntryCount) And (EntryCount = BaseIndex) Then
					j += 1 : RowBuffer(j) = StringTable.ReadString(195739) + ListSamples.FormatNumberValue(_looks(EntryCount).InfoVal(EntryCount) / _looks(0).InfoVal(EntryCount), PropsFormat)
				Else
					j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
				End If

				' The -1.7E+308 value is passed on when the guard fails, that is when
				' _looks(0).InfoMaxVal(i) is not positive or InfoPropsAct(i) is negative.
				' Otherwise the cell is InfoPropsAct(i) times InfoMaxVal(StepIndex); for example,
				' 0.5 times 12 gives 6.
				VReturn = -1.7E+308
				If (_looks(0).InfoMaxVal(i) > 0) And (_looks(0).InfoPropsAct(i) >= 0) Then
					VReturn = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(StepIndex)
				End If
				j += 1 : RowBuffer(j) = ListSamples.FormatNumberValue(VReturn, InfoFormat)
				j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.InfoVal(i), InfoFormat)
				j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.N1(i), CountFormat)
				j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.N2(i), CountFormat)
				j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.Sig1Stg(i), ValueFormat)
				j += 1 : RowBuffer(j) = Prefix + ListSamples.FormatNumberValue(.Sig2Stg(i), ValueFormat)

			End With
			[Step] += 1

			AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0,
				RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Report, "", 0)

		Next i

		' A footer is added only when StepIndex is below EntryCount, or equals it while EntryCount
		' equals BaseIndex. Any other case adds no footer.
		If (StepIndex < EntryCount) Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Report, 0)
		ElseIf (StepIndex = EntryCount) And (EntryCount = BaseIndex) Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Report, 0)
		End If

		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
			1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
