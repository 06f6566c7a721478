' Builds two tables in _outputBuffer from the per-look statistics in _looks, each for one look
' index passed as Format_N. WriteSummaryRows writes one row per look up to that index, with counts
' and means. WriteRowReport writes one row per look up to _lookCount, with information values, and
' puts labeled figures above the table. Both methods fill _rowValues row by row, write their
' header once, return the row count through the ByRef argument and end with the same keep-together
' layout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM


#Region "   VariablesAsStructure"
#End Region
#Region "   QuickStringsCommon"

	''' <summary>
	''' Reallocated for every row. Slots 1 to 7 hold the formatted cells and slot 0 stays empty, so
	''' the cell index can start at zero and be incremented before each write.
	''' </summary>
	Private _rowValues As Object()
#End Region

	''' <summary>
	''' With Format_N below 1 no header or row is written, but the layout is still applied.
	''' </summary>
	Private Sub WriteSummaryRows(Format_N As Integer, ByRef Col_Index_Base1As1 As Integer)
		Dim ColNum0 As Integer = 0
		Dim Col1 As Integer
		Col_Index_Base1As1 = 0
		For Ro1 As Integer = 1 To Format_N
			' The counter is reset above and grows by one per row, so this branch runs only on the
			' first row.
			If Col_Index_Base1As1 = 0 Or ColNum0 = 0 Then
				ColNum0 = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & Format_N.ToString, 0, _outputBuffer)
				AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(306732), 0, StringTable.ReadString(200787), 0, StringTable.ReadString(1129259), 0, StringTable.ReadString(1129264), 0, StringTable.ReadString(423047), 0, _outputBuffer)
			End If

			ReDim _rowValues(10)
			Col1 = 0
			With _looks(Format_N)
				Col1 = Col1 + 1
				_rowValues(Col1) = Ro1.ToString
				Col1 = Col1 + 1
				' The count comes from look Format_N, while the means and deviation below come
				' from look Ro1; with Format_N = 3, row 2 pairs _looks(3).N1(2) with
				' _looks(2).M1.Mean.
				_rowValues(Col1) = ListSamples.FormatNumberValue(.N1(Ro1), 0)
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(.N1(Ro1) * _looks(Ro1).M1.Mean, 0)
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(Ro1).M1.Mean, _numberFormat)
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(Ro1).M2.Mean, _numberFormat)
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(Ro1).Diff, _numberFormat)
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(Ro1).Dif.StdDev, _numberFormat)
			End With
			Col_Index_Base1As1 = Col_Index_Base1As1 + 1
			' Only slots 1 to 7 are sent, matching the seven header cells.
			AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
		Next

		AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	''' <summary>
	''' With Format_N = 2 and _lookCount = 4, rows 3 and 4 carry the prefix, and the first footer is
	''' added because 2 is below 4.
	''' </summary>
	Private Sub WriteRowReport(Format_N As Integer, ByRef Col_Index_Base1As1 As Integer)
		Dim ColNum0 As Integer = 0
		Dim Col1 As Integer
		Dim HeadRow3 As String(), HeadRow2 As String(), HeadRow1 As String()
		Dim Mult2 As Double
		Dim Percent2 As String
		Col_Index_Base1As1 = 0
		For Ro1 As Integer = 1 To _lookCount
			If Col_Index_Base1As1 = 0 Or ColNum0 = 0 Then
				ColNum0 = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & Format_N.ToString, 0, _outputBuffer)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Format_N).InfoMaxVal(Format_N), _infoFormat), 0, _outputBuffer, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _outputBuffer, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_runningTotal, _displayFormat), 0, _outputBuffer, 3)
				HeadRow1 = {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				HeadRow2 = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				HeadRow3 = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1129259)}
				' Each header array is passed only through its first seven entries, one per cell.
				AutoReportModule.Invoke(HeadRow1(0), 0, HeadRow1(1), 0, HeadRow1(2), 0, HeadRow1(3), 0, HeadRow1(4), 0, HeadRow1(5), 0, HeadRow1(6), 0, _outputBuffer)
				AutoReportModule.Invoke(HeadRow2(0), 0, HeadRow2(1), 0, HeadRow2(2), 0, HeadRow2(3), 0, HeadRow2(4), 0, HeadRow2(5), 0, HeadRow2(6), 0, _outputBuffer)
				AutoReportModule.Invoke(HeadRow3(0), 0, HeadRow3(1), 0, HeadRow3(2), 0, HeadRow3(3), 0, HeadRow3(4), 0, HeadRow3(5), 0, HeadRow3(6), 0, _outputBuffer)
			End If
			ReDim _rowValues(10)
			Col1 = 0
			With _looks(Format_N)
				If Ro1 > Format_N Then
					Percent2 = StringTable.ReadString(195739)
				Else
					Percent2 = ""
				End If
				Col1 = Col1 + 1
				_rowValues(Col1) = Ro1.ToString
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(Ro1), _propsActFormat)
				' On the last row of the last look, when the look count equals InterimLook, this
				' cell becomes the last look's information value divided by look 0's value at that
				' index.
				If Format_N = _lookCount And Ro1 = _lookCount And _lookCount = InterimLook Then
					Col1 = Col1 + 1
					_rowValues(Col1) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat)
				Else
					Col1 = Col1 + 1
					_rowValues(Col1) = Percent2 & ListSamples.FormatNumberValue(.InfoPropsAct(Ro1), _propsActFormat)
				End If
				' Stays at this sentinel unless look 0 has a positive maximum at row Ro1 and a
				' non-negative proportion there. The product then scales that proportion by the
				' maximum at Format_N.
				Mult2 = -1.7E+308
				If _looks(0).InfoMaxVal(Ro1) > 0.0 And _looks(0).InfoPropsAct(Ro1) >= 0.0 Then
					Mult2 = _looks(0).InfoPropsAct(Ro1) * _looks(0).InfoMaxVal(Format_N)
				End If
				Col1 = Col1 + 1
				_rowValues(Col1) = ListSamples.FormatNumberValue(Mult2, _infoFormat)
				Col1 = Col1 + 1
				_rowValues(Col1) = Percent2 & ListSamples.FormatNumberValue(.InfoVal(Ro1), _infoFormat)
				Col1 = Col1 + 1
				_rowValues(Col1) = Percent2 & ListSamples.FormatNumberValue(.N1(Ro1), _n1Format)
				Col1 = Col1 + 1
				' Repeats look 0's first Sig2K entry on every row.
				_rowValues(Col1) = ListSamples.FormatNumberValue(_looks(0).Sig2K(0), _numberFormat)
			End With
			Col_Index_Base1As1 = Col_Index_Base1As1 + 1
			AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
		Next

		' No footer is added when Format_N exceeds _lookCount, or when it equals it without
		' matching InterimLook.
		If Format_N < _lookCount Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _outputBuffer, 0)
		ElseIf Format_N = _lookCount And _lookCount = InterimLook Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _outputBuffer, 0)
		End If
		AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
