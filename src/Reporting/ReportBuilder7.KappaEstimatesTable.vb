' Writes a table of per-group values into the shared report buffer. On the first group only, it
' writes the title, sets an eight-stop ruler and writes four heading rows. Every group from 1 to
' NumGroups then gets one row of seven formatted values and a blank eighth cell. Footer notes are
' added only when ShowNotes is set, and a keep-together layout pass finishes the run. The loop
' counter, the first-pass flag and the row array are class fields, not locals.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

	Private Sub BuildReport2()
		_firstPass = 1
		For _groupIndex = 1 To _settings.NumGroups
			If _firstPass = 1 Then
				Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(966192) & _settings.HeadingVar, 0, _reportBuffer)
				' Passes a count of 8, eight tab positions rising from 0.5 to 7, then eight more
				' settings, one per stop.
				Call AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.5, 4.3, 5.2, 6, 7, 0, 1, 1, 1, 1, 1, 1, 1)
				Call AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
				' Four heading rows, each filling eight cells; the first cell of the last row
				' holds the group heading.
				Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(966249), 0, "", 0, "", 0, "", 0, "", 0, _reportBuffer)
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(966249), 0, "", 0, "", 0, "", 0, _reportBuffer)
				Call AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(966266), 0, StringTable.ReadString(423334), 0, StringTable.ReadString(423351), 0, "", 0, _reportBuffer)
				Call AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(966287), 0, StringTable.ReadString(966294), 0, StringTable.ReadString(966309), 0, StringTable.ReadString(966316), 0, "", 0, _reportBuffer)
				_firstPass = 0
			End If
			' ReDim with no Preserve empties every slot on each pass, so index 0 stays unused and
			' slot 8 stays empty.
			ReDim _rowValues(8)
			_rowValues(1) = GroupRecords(_groupIndex).Labels(1)
			' Observations uses its own format string; the other values share _valueFormat.
			_rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
			_rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Kappa, _valueFormat)
			' Lambda4 goes through ConvertAngleUnits with mode 1 and the data type before it is
			' formatted.
			_rowValues(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).Lambda4, _settings.DataType), _valueFormat)
			_rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Denominator, _valueFormat)
			_rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Epsilon, _valueFormat)
			_rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Lift, _valueFormat)

			' Each cell is paired with the same _padding value.
			Call AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)
		Next
		' Seven footer lines are written in a fixed order.
		If _settings.ShowNotes Then
			Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(966323), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(966481), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(966611), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(966730), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(966821), 0, _reportBuffer, 0)
			Call AutoReportModule.AddFooterText(StringTable.ReadString(1364526), 0, _reportBuffer, 0)
		End If
		' Finish up this Report Writer Run
		Call AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
End Class
End Namespace
