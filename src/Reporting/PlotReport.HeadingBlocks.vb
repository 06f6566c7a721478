' Each routine builds one heading block on the shared _printState. It sets the same title, a
' block-specific subtitle and text lines, then applies an identical keep-together layout that
' differs only in block kind, and finally clears the fields it consumed.
Namespace Reporting
Partial Friend NotInheritable Class PlotReport

#Region " Variables "

#End Region

	Private Sub ConfigurePrimary()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, _printState)
		AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1147921), 0, _printState)
		AutoReportModule.AppendValues(StringTable.ReadString(1147996), 0, _printState, "")
		' The stored legend text is appended after a fixed prefix string, so the legend and prefix
		' print as one line.
		AutoReportModule.AppendValues(StringTable.ReadString(1147894) & _legendText, 0, _printState, "")
		AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Primary, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		' After clearing, a later call without new legend text prints only the prefix.
		_legendText = ""
		_formatText = ""
	End Sub


	Private Sub ConfigureSecondary()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, _printState)
		AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1148057), 0, _printState)
		' Only the secondary block adds footer text.
		AutoReportModule.AddFooterText(StringTable.ReadString(1148146), 0, _printState, 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1147996), 0, _printState, "")
		AutoReportModule.AppendValues(_yAxisLabel, 0, _printState, "")
		AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Secondary, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		_yAxisLabel = ""
		_unitText = ""
	End Sub

End Class
End Namespace
