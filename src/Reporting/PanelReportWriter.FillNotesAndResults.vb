' Writes two six-column report tables, one row per entry of _model.Indices up to _model.NAX, each
' table preceded by a line appended to the notes box. Both methods walk the same shared fields.
' PassCounter limits the title and header rows to the first pass, _currentIndex maps the loop
' position to an entry of _model.Mat, and _rowValues is rebuilt for each row before AddModelRow
' adds it to HeaderInfo. Each table ends with ApplyKeepTogetherLayout, so that call must come
' after all of its rows are added.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

	Private Sub FillNotesAndResults()

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(646408))

        ' Reset so the header block below is written only on the first pass. If _model.NAX is
        ' below 1, no header or rows are written, but the layout call after the loop still runs.
        PassCounter = 0
        For _loopIndex = 1 To _model.NAX
            _currentIndex = _model.Indices(_loopIndex)
            If PassCounter = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(646408), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1211576), 0, StringTable.ReadString(50523), 0, "", 0, "", 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211599), 0, StringTable.ReadString(1211622), 0, StringTable.ReadString(1211649), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(1211672), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211693), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(1211716), 0, StringTable.ReadString(1211737), 0, StringTable.ReadString(1211758), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211781), 0, StringTable.ReadString(1211808), 0, StringTable.ReadString(1211829), 0, StringTable.ReadString(1211848), 0, StringTable.ReadString(1211861), 0, StringTable.ReadString(1211876), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(1211918), 0, StringTable.ReadString(1211941), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(857382), 0, StringTable.ReadString(1211952), 0, HeaderInfo)
            End If
            PassCounter = PassCounter + 1
            ' ReDim without Preserve discards the previous row. Slot 0 stays unused, slots 1 to 6
            ' start at their defaults, and columns 3 and 4 stay blank when the guard below skips
            ' them.
            ReDim _rowValues(6)
            _rowValues(1) = _model.Mdl.XLab(_currentIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_currentIndex), _model.Fmt(2))
            ' Guards both divisions: when SSTotal is zero or negative, the two proportion columns
            ' are left at their defaults instead of being divided. For example, IncSeqSS of 30
            ' with SSTotal of 120 shows 0.25.
            If _model.SSTotal > 0 Then
            _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(_currentIndex) / _model.SSTotal, _model.Fmt(2))
            _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(_currentIndex) / _model.SSTotal, _model.Fmt(2))
			End If
            _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.SamplePartialR2(_currentIndex), _model.Fmt(2))
            ' Squares the partial correlation, so -0.6 is shown as 0.36 and its sign is lost.
            _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(_currentIndex) ^ 2, _model.Fmt(2))
            AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
        Next _loopIndex
        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteSimpleCorrTable()

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1266729))

        ' Restarted at zero so this table gets its own header rows, whatever count
        ' FillNotesAndResults left behind.
        PassCounter = 0
        For _loopIndex = 1 To _model.NAX
            _currentIndex = _model.Indices(_loopIndex)
            If PassCounter = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887455), 0, HeaderInfo)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266806), 0, "", 0, "", 0, StringTable.ReadString(1266851), 0, "", 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847078), 0, StringTable.ReadString(847127), 0, StringTable.ReadString(280738), 0, StringTable.ReadString(736004), 0, StringTable.ReadString(829150), 0, HeaderInfo)
            End If
            PassCounter = PassCounter + 1
            ReDim _rowValues(6)
            _rowValues(1) = _model.Mdl.XLab(_currentIndex)
            ' Scales by SSTotal, so 0.25 with an SSTotal of 80 shows 20. Nothing is divided here,
            ' so no SSTotal guard applies. The three sum-of-squares columns use Fmt(6), and the
            ' correlation columns use Fmt(2).
            _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_currentIndex) * _model.SSTotal, _model.Fmt(6))
            _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(_currentIndex), _model.Fmt(6))
            _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(_currentIndex), _model.Fmt(6))
            _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.SimpleCorr(_currentIndex), _model.Fmt(2))
            ' Unlike the first table, the partial correlation is shown unsquared, so its sign is
            ' kept.
            _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(_currentIndex), _model.Fmt(2))
            AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
        Next _loopIndex
		' Runs once after the loop with the same layout arguments as the first table.
		AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
