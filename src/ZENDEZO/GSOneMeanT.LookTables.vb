' Writes two report tables for one analysis index IAlg into the shared Report, reading per-stage
' values from the _looks array. WriteSummaryRows writes a single header block, then one six-column
' row for each stage from 1 to IAlg. WriteSection writes a header with four label/value lines and
' three heading rows, then an eight-column row for each of ItemCount stages, then a footer chosen
' by comparing IAlg with ItemCount and MaxStages. Both methods reuse the shared RowBuffer, finish
' with the same keep-together layout call, and return in IER the number of rows they wrote.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT
	' Declare data members for module functions

	Private Sub WriteSummaryRows(ByVal IAlg As Integer, _
			ByRef IER As Integer)

		Dim Count As Integer
		Dim ICnt As Integer
		Dim I As Integer
		' IER counts rows and also gates the header. On return it equals IAlg, or stays zero with
		' no header written when IAlg is below 1.
		IER = 0
		Count = 0

		For I = 1 To IAlg
			' Both tests are true only on the first pass, so the title and column headings appear
			' once, above the rows.
			If (IER = 0) Or (Count = 0) Then
				Count = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & IAlg.ToString, 0, Report)

				AutoReportModule.Invoke( _
					StringTable.ReadString(193426), _
					0, _
					StringTable.ReadString(193410), _
					0, _
					StringTable.ReadString(207229), _
					0, _
					StringTable.ReadString(181898), _
					0, _
					StringTable.ReadString(1121064), _
					0, _
					StringTable.ReadString(423047), _
					0, _
					Report)
			End If
			' ReDim without Preserve gives each row a fresh array, so no cell carries over from
			' the previous row. Slots 1 to 6 are filled and slot 0 is unused.
			ReDim RowBuffer(10)

			ICnt = 0

			With _looks(IAlg)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = I.ToString
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(.N1(I), 0)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(_looks(I).M1.Mean, _diffFormat)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(_looks(I).M1.StdDev, Sig1Format)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(_looks(I).Diff, _diffFormat)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(_looks(I).Dif.StdDev, Sig1Format)
			End With

			IER = IER + 1
			AutoReportModule.AppendValues( _
				RowBuffer(1), _
				0, _
				RowBuffer(2), _
				0, _
				RowBuffer(3), _
				0, _
				RowBuffer(4), _
				0, _
				RowBuffer(5), _
				0, _
				RowBuffer(6), _
				0, _
				Report, _
				"", _
				0)

		Next I
		' Runs once, after the loop, over everything appended to Report.
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

	Private Sub WriteSection(ByVal IAlg As Integer, _
			ByRef IER As Integer)

		Dim Count As Integer
		Dim BeFr As String
		Dim WrkVal As Double
		Dim ICnt As Integer
		Dim I As Integer
		' As in WriteSummaryRows, IER counts rows and gates the header block. On return it equals
		' ItemCount.
		IER = 0
		Count = 0
		For I = 1 To ItemCount
			If (IER = 0) Or (Count = 0) Then
				Count = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & IAlg.ToString, 0, Report)

				' This value comes from the IAlg entry at index IAlg, while the next two lines
				' read from entry 0.
				AutoReportModule.AppendFormattedNumber( _
					StringTable.ReadString(1119230), _
					0, _
					ListSamples.FormatNumberValue(_looks(IAlg).InfoMaxVal(IAlg), MaxValFormat), _
					0, _
					Report, _
					3)

				AutoReportModule.AppendFormattedNumber( _
					StringTable.ReadString(1118624), _
					0, _
					_looks(0).AltHypoStr, _
					0, _
					Report, _
					3)

				AutoReportModule.AppendFormattedNumber( _
					StringTable.ReadString(814458), _
					0, _
					_looks(0).Mean2Design.ToString, _
					0, _
					Report, _
					3)

				AutoReportModule.AppendFormattedNumber( _
					StringTable.ReadString(13457), _
					0, _
					ListSamples.FormatNumberValue(CumulativeValue, CumulativeFormat), _
					0, _
					Report, _
					3)

				AutoReportModule.Invoke( _
					"", _
					0, _
					StringTable.ReadString(1121140), _
					0, _
					"", _
					0, _
					"", _
					0, _
					Report)

				AutoReportModule.Invoke( _
					"", _
					0, _
					StringTable.ReadString(1121193), _
					0, _
					"", _
					0, _
					StringTable.ReadString(1121230), _
					0, _
					Report)

				AutoReportModule.Invoke( _
					StringTable.ReadString(193426), _
					0, _
					StringTable.ReadString(911476), _
					0, _
					StringTable.ReadString(1121269), _
					0, _
					StringTable.ReadString(911476), _
					0, _
					StringTable.ReadString(1121269), _
					0, _
					StringTable.ReadString(193410), _
					0, _
					StringTable.ReadString(181898), _
					0, _
					StringTable.ReadString(847122), _
					0, _
					Report)

			End If
			ReDim RowBuffer(10)

			ICnt = 0

			With _looks(IAlg)
				' Stages after IAlg get the prefix string before their values. For example, with
				' IAlg 2 and five stages, rows 3 to 5 are prefixed and rows 1 and 2 are not.
				If I > IAlg Then
					BeFr = StringTable.ReadString(195739)
				Else
					BeFr = ""
				End If

				ICnt = ICnt + 1
				RowBuffer(ICnt) = I.ToString
				ICnt = ICnt + 1
				' Always read from entry 0, so this column never gets the prefix.
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(I), PropsActFormat)

				' Only the final row of the final analysis, and only when ItemCount has reached
				' MaxStages, replaces column three. The replacement is the prefixed ratio of that
				' entry's InfoVal to entry 0's InfoVal at the last stage; for example, 9 / 12
				' gives 0.75.
				If IAlg = ItemCount And I = ItemCount And ItemCount = MaxStages Then
					ICnt = ICnt + 1
					RowBuffer(ICnt) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(ItemCount).InfoVal(ItemCount) / _looks(0).InfoVal(ItemCount), PropsActFormat)
				Else
					ICnt = ICnt + 1
					RowBuffer(ICnt) = BeFr & ListSamples.FormatNumberValue(.InfoPropsAct(I), PropsActFormat)
				End If

				WrkVal = -1.7E+308
				If _looks(0).InfoMaxVal(I) > 0.0 And _looks(0).InfoPropsAct(I) >= 0.0 Then WrkVal = _looks(0).InfoPropsAct(I) * _looks(0).InfoMaxVal(IAlg)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = ListSamples.FormatNumberValue(WrkVal, MaxValFormat)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = BeFr & ListSamples.FormatNumberValue(.InfoVal(I), MaxValFormat)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = BeFr & ListSamples.FormatNumberValue(.N1(I), N1Format)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = BeFr & ListSamples.FormatNumberValue(.Sig1Stg(I), Sig1Format)
				ICnt = ICnt + 1
				RowBuffer(ICnt) = BeFr & ListSamples.FormatNumberValue(.df(I), DfFormat)
			End With

			IER = IER + 1
			AutoReportModule.AppendValues( _
				RowBuffer(1), _
				0, _
				RowBuffer(2), _
				0, _
				RowBuffer(3), _
				0, _
				RowBuffer(4), _
				0, _
				RowBuffer(5), _
				0, _
				RowBuffer(6), _
				0, _
				RowBuffer(7), _
				0, _
				RowBuffer(8), _
				0, _
				Report, _
				"", _
				0)
		Next I

		' One footer text is used when analyses remain after IAlg, and another when IAlg is the
		' last one and ItemCount equals MaxStages. Any other case gets no footer.
		If IAlg < ItemCount Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Report, 0)
		ElseIf IAlg = ItemCount And ItemCount = MaxStages Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Report, 0)
		End If
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

	End Sub

End Class
End Namespace
