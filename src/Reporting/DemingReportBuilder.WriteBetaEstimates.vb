' Writes one group's Deming regression coefficient table into the HTML report held in
' _htmlReportState. The steps run in a fixed order: title, four header rows, two data rows for
' Beta(0) and Beta(1), a footer with the t value and degrees of freedom, bottom lines with the
' fitted equation, and finally the keep-together layout. The rows are built in the shared
' _cellValues buffer, which each row overwrites before it is appended.
Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

	''' <summary>
	''' groupIndex indexes both GroupingLabels and Group, so it must be valid for both.
	''' </summary>
	Private Sub WriteBetaEstimates(ByVal groupIndex As Integer) '0-based group
		Dim Temp As String
		Dim GroupLabel As String
		Temp=StringTable.ReadString(716423)
		' A group label is added only when there is more than one grouping level; otherwise the
		' title is Temp alone.
		If _regressionSettings.NumGroupingLevels>1 Then GroupLabel=StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupIndex)), False) Else GroupLabel=""
		AutoReportModule.SetReportTitleOnly(Temp & GroupLabel, 0, _htmlReportState)
		AutoReportModule.Invoke(StringTable.ReadString(939687),0, StringTable.ReadString(294841),0, StringTable.ReadString(716345),0, StringTable.ReadString(121311),0, "", 0, "", 0, _htmlReportState)
		' The interval percentage is 100*(1-Alpha_CI), so an Alpha_CI of 0.05 gives about 95. It
		' is concatenated without a number format.
		AutoReportModule.Invoke(StringTable.ReadString(939687),0, StringTable.ReadString(980165),0, StringTable.ReadString(919226),0, StringTable.ReadString(121311),0, StringTable.ReadString(370220) & 100*(1-_regressionSettings.Alpha_CI) & StringTable.ReadString(29421),0, StringTable.ReadString(370291) & 100*(1-_regressionSettings.Alpha_CI) & StringTable.ReadString(29421),0, _htmlReportState)
		AutoReportModule.Invoke(StringTable.ReadString(939687),0, StringTable.ReadString(847827),0, StringTable.ReadString(1030770),0, StringTable.ReadString(121311),0, StringTable.ReadString(872413),0, StringTable.ReadString(872413),0, _htmlReportState)
		AutoReportModule.Invoke(StringTable.ReadString(822346),0, StringTable.ReadString(980292),0, StringTable.ReadString(1030789),0, StringTable.ReadString(818300),0, StringTable.ReadString(1030808),0, StringTable.ReadString(1030808),0, _htmlReportState)
		
		' ReDim clears earlier contents and gives indices 0 to 6; only indices 1 to 6 are filled.
		ReDim _cellValues(6)
		_cellValues(1)= StringTable.ReadString(341265)
		
		_cellValues(2)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).Beta(0), _numberFormat.Beta)
		_cellValues(3)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaSE(0), _numberFormat.SD)
		' Degrees of freedom are stored unformatted and converted to text implicitly.
		_cellValues(4)= _regressionSettings.Group(groupIndex).DegreesOfFreedom
		_cellValues(5)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaLCL(0), _numberFormat.Beta)
		_cellValues(6)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaUCL(0), _numberFormat.Beta)
		' Only column 3 gets _cellAlignment; the other columns pass 0.
		AutoReportModule.AppendValues(_cellValues(1),0,_cellValues(2),0,_cellValues(3),_cellAlignment,_cellValues(4),0,_cellValues(5),0,_cellValues(6),0, _htmlReportState, "", 0)
		
		' The second row uses coefficient index 1, and its label wraps _xVarNames between two
		' table strings.
		_cellValues(1)= StringTable.ReadString(1030831) & _xVarNames & StringTable.ReadString(37224)
		_cellValues(2)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).Beta(1), _numberFormat.Beta)
		_cellValues(3)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaSE(1), _numberFormat.SD)
		_cellValues(4)= _regressionSettings.Group(groupIndex).DegreesOfFreedom
		_cellValues(5)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaLCL(1), _numberFormat.Beta)
		_cellValues(6)= ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).BetaUCL(1), _numberFormat.Beta)
		AutoReportModule.AppendValues(_cellValues(1),0,_cellValues(2),0,_cellValues(3),_cellAlignment,_cellValues(4),0,_cellValues(5),0,_cellValues(6),0, _htmlReportState, "", 0)

		' The footer text depends on Deming_DF_Type: Standard picks one string and any other kind
		' picks the other.
		AutoReportModule.AddFooterText(StringTable.ReadString(1030846) & ListSamples.FormatNumberValue(_regressionSettings.Group(groupIndex).TValue_CI, _numberFormat.TS) & StringTable.ReadString(1030959) & If(_regressionSettings.Deming_DF_Type = RegressionTypes.DegreesOfFreedomKind.Standard, StringTable.ReadString(1030301), StringTable.ReadString(1030290)) & StringTable.ReadString(566560) & _regressionSettings.Group(groupIndex).DegreesOfFreedom & StringTable.ReadString(1030974), 0, _htmlReportState, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(956354), 0, _htmlReportState, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _htmlReportState, 0)
		' The equation uses raw, unformatted coefficients. The sign text depends on Beta(1)>0, and
		' the magnitude is printed with Math.Abs. For example, Beta(1)=-0.5 prints as the second
		' string followed by 0.5. Beta(1)=0 also takes the second string.
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(566546) & _regressionSettings.Group(groupIndex).Beta(0) & If(_regressionSettings.Group(groupIndex).Beta(1)>0, StringTable.ReadString(293499), StringTable.ReadString(1753)) & Math.Abs(_regressionSettings.Group(groupIndex).Beta(1)) & StringTable.ReadString(1031015), 0, _htmlReportState, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _htmlReportState, 0)
		' The layout is applied last so that it covers every block appended above.
		AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                                               1.0!,0.25!,0.5!,1,0.5!,0.5!, _
                                               0.5!,0.5!, 0.25!, 0.25!, 0.25!, _
                                               0.5!, 0.5!)
	End Sub
End Class
End Namespace
