Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer

	''' <summary>
	''' Writes the table of variable pairs under the headings of WriteFooter (title Notes(40)), the
	''' pairs in the order RankValues left in Pivots: the two variables, the pair's input value and
	''' the distance fitted for it in Residuals; mode 0 adds the rank of each of the two values, as
	''' its six headings ask. A pair without a fitted distance leaves that column blank.
	''' </summary>
	Private Sub WriteReport()
		Dim fittedOrder() As Integer = Nothing
		Dim fittedRank() As Integer = Nothing
		Dim hasFitted As Boolean = Residuals IsNot Nothing AndAlso Residuals.GetUpperBound(0) >= Style
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, Notes(40))
		If hasFitted And _outputMode = 0 Then
			fittedOrder = New Integer(Style) {}
			ArraySorter.ArgSortDoubles(Style, Residuals, fittedOrder)
			fittedRank = New Integer(Style) {}
			For _jIndex = 1 To Style
				fittedRank(fittedOrder(_jIndex)) = _jIndex
			Next _jIndex
		End If
		Depth = 0
		For _jIndex = 1 To Style
			If Depth = 0 Then WriteFooter()
			Depth = Depth + 1
			_pairIndex = Pivots(_jIndex)
			Dim fitted As String = ""
			If hasFitted Then fitted = ListSamples.FormatNumberValue(Residuals(_pairIndex), StringTable.ReadString(917582))
			If _outputMode = 0 Then
				Dim rankText As String = ""
				If fittedRank IsNot Nothing Then rankText = CStr(fittedRank(_pairIndex))
				AutoReportModule.AppendValues(Aliases(Colors(_pairIndex)), 0, Aliases(Steps(_pairIndex)), 0, ListSamples.FormatNumberValue(_sampleValues(_pairIndex), StringTable.ReadString(917582)), ValuePrecision, fitted, ValuePrecision, CStr(_jIndex), 0, rankText, 0, _heOutput, "", 0)
			Else
				AutoReportModule.AppendValues(Aliases(Colors(_pairIndex)), 0, Aliases(Steps(_pairIndex)), 0, ListSamples.FormatNumberValue(_sampleValues(_pairIndex), StringTable.ReadString(917582)), ValuePrecision, fitted, ValuePrecision, _heOutput, "", 0)
			End If
		Next _jIndex
		AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	Private Sub WriteRankRows()
		' Stand-in: the first commit holds no part of this clustering-mode table and nothing beside its caller says what it lists.
		Throw New NotSupportedException("CorrelationAnalyzer.WriteRankRows")
	End Sub

	Private Sub ComputeCorrelations()
		' Stand-in: the first commit does not say how the correlation input (mode 2) is turned into pair values.
		Throw New NotSupportedException("CorrelationAnalyzer.ComputeCorrelations")
	End Sub

End Class
End Namespace
