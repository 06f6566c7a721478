' Writes two report tables for look d of a two-group sequential analysis into the shared Output
' report. Both routines read per-look figures from the _looks array and take their formats and
' limits from the class fields, which must be set before either is called. Each writes a title and
' header rows before its first row, then one nine-cell row per look staged through RowBuffer, then
' applies the same keep-together layout. Stg is reset on entry and comes back holding the number
' of rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
	Private Threshold As Double
	Private SigFormat As String
	Private NormFormat As String
	Private _numberFormat As String
	Private PropsActFormat As String
	Private ThresholdFormat As String
	Private Output As Reporting2.HeType
	Private Pivot As Integer
	Private Size As Integer
	Private _looks As GroupSequentialModule.LookType()
	''' <summary>
	''' Scratch row shared by both routines and reallocated for every row; only indices 1 to 9 are
	''' filled and sent.
	''' </summary>
	Private RowBuffer As Object()

#If Not DEMOVER Then
	''' <summary>
	''' Writes one row per look from 1 to d, so for d = 3 it writes 3 rows and Stg ends at 3. For d
	''' below 1 no title, header or row is written, but the layout call still runs.
	''' </summary>
	Private Sub WriteSummary(d As Integer, ByRef Stg As Integer)
		Dim StgCntr As Integer = 0
		Dim j As Integer

		Stg = 0
		For i As Integer = 1 To d
			' Stg is 0 only on the first pass and StgCntr becomes 1 there, so the title and header
			' rows are written once per table.
			If Stg = 0 Or StgCntr = 0 Then
				StgCntr = 1

				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) + d.ToString(), 0, Output) ' Initialize Report Text
				AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1137152), 0, "", 0, "", 0, "", 0, "", 0, Output)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1137199), 0, "", 0, StringTable.ReadString(1137238), 0, "", 0, StringTable.ReadString(1134696), 0, Output)
				AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(671654), 0, StringTable.ReadString(671681), 0, StringTable.ReadString(686114), 0, StringTable.ReadString(686119), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, Output)
			End If
			' ReDim gives indices 0 to 10; j is incremented before each store, so cells land in 1
			' to 9.
			ReDim RowBuffer(10)
			j = 0
			With _looks(d)
				j += 1
				RowBuffer(j) = i.ToString()
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(.N1(i), 0)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(.N2(i), 0)
				j += 1
				' Counts come from look d, while means come from look i. With N1(i) = 40 and a
				' mean of 0.25, the cell shows 10.
				RowBuffer(j) = ListSamples.FormatNumberValue(.N1(i) * _looks(i).M1.Mean, 0)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(.N2(i) * _looks(i).M2.Mean, 0)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, SigFormat)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, SigFormat)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Diff, SigFormat)
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, SigFormat)
			End With
			Stg += 1
			AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Output, "", 0)
		Next i

		AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
#End If

	''' <summary>
	''' Lists every look from 1 to Size, not just up to d. Under DEMOVER the whole body is compiled
	''' out and the call does nothing.
	''' </summary>
	Private Sub WriteDetails(d As Integer, ByRef Stg As Integer)
#If Not DEMOVER Then
		Dim StgCntr As Integer = 0
		Dim j As Integer
		Dim headerBottom As String(), headerMid As String(), headerTop As String()

		Stg = 0
		For i As Integer = 1 To Size
			If Stg = 0 Or StgCntr = 0 Then
				StgCntr = 1

				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) + d.ToString(), 0, Output) ' Initialize Report Text

				' The maximum information is read at index d of look d, and the
				' alternative-hypothesis text comes from look 0.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), _numberFormat), 0, Output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(Threshold, ThresholdFormat), 0, Output, 3)

				headerTop = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				headerMid = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				headerBottom = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747), StringTable.ReadString(1134752), StringTable.ReadString(686114), StringTable.ReadString(686119)}
				AutoReportModule.InvokeWithArguments(headerTop(0), 0, headerTop(1), 0, headerTop(2), 0, headerTop(3), 0, headerTop(4), 0, headerTop(5), 0, headerTop(6), 0, headerTop(7), 0, headerTop(8), 0, Output)
				AutoReportModule.InvokeWithArguments(headerMid(0), 0, headerMid(1), 0, headerMid(2), 0, headerMid(3), 0, headerMid(4), 0, headerMid(5), 0, headerMid(6), 0, headerMid(7), 0, headerMid(8), 0, Output)
				AutoReportModule.InvokeWithArguments(headerBottom(0), 0, headerBottom(1), 0, headerBottom(2), 0, headerBottom(3), 0, headerBottom(4), 0, headerBottom(5), 0, headerBottom(6), 0, headerBottom(7), 0, headerBottom(8), 0, Output)
			End If
			ReDim RowBuffer(10)
			j = 0
			With _looks(d)
				Dim BNE As String = ""
				' Rows past look d get this prefix on every cell taken from look d. The cell read
				' from look 0 and the tmpMax cell keep no prefix.
				If i > d Then BNE = StringTable.ReadString(195739)
				j += 1
				RowBuffer(j) = i.ToString()
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), PropsActFormat)
				' This applies only on the last row when d, Size and Pivot are all equal. The cell
				' then shows look Size's information at Size divided by look 0's, instead of look
				' d's InfoPropsAct.
				If d = Size And i = Size And Size = Pivot Then
					j += 1
					RowBuffer(j) = StringTable.ReadString(195739) + ListSamples.FormatNumberValue(_looks(Size).InfoVal(Size) / _looks(0).InfoVal(Size), PropsActFormat)
				Else
					j += 1
					RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
				End If
				' This sentinel stays when look 0's maximum at i is not positive or its proportion
				' is negative, so the cell shows the sentinel.
				Dim tmpMax As Double = -1.7E+308
				If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then
					' Scales look 0's proportion at i by the maximum at d. For example, 0.4 × 50
					' gives 20.
					tmpMax = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(d)
				End If
				j += 1
				RowBuffer(j) = ListSamples.FormatNumberValue(tmpMax, _numberFormat)
				j += 1
				RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.InfoVal(i), _numberFormat)
				j += 1
				RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.N1(i), NormFormat)
				j += 1
				RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.N2(i), NormFormat)
				j += 1
				RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.Sig1Stg(i), SigFormat)
				j += 1
				RowBuffer(j) = BNE + ListSamples.FormatNumberValue(.Sig2Stg(i), SigFormat)
			End With
			Stg += 1
			AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Output, "", 0)
		Next i
		' The footer depends on d. Below Size it gets one text, and at d = Size = Pivot it gets
		' another. With d = Size but Pivot different, no footer is added.
		If d < Size Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Output, 0)
		ElseIf d = Size And Size = Pivot Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Output, 0)
		End If

		AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
#End If
	End Sub

End Class
End Namespace
