' Builds a report table for _detailItem's two intervals, all written through _header. When either
' show flag is nonzero, it sets a title, column widths, justification and three header lines. It
' then appends one formatted row for each enabled interval, reusing _rowValues as scratch, and
' ends with a keep-together layout call. The header step and the closing layout call share one
' condition, so when both flags are zero nothing is written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014
    Inherits System.Object

#Region " Declarations "
#End Region

    Private Sub ComputeProperties()

        ' The flags are combined with Or before the zero test, so the header is written when at
        ' least one interval will produce a row.
        If (_detailItem.ShowFirstInterval Or _detailItem.ShowSecondInterval) <> 0 Then

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(735818), 0, _header)

            ' There are ten widths and slot 0 is zero. The other nine sum to 8.3 (0.5 + 2.2 + 5 ×
            ' 0.9 + 0.5 + 0.6), and _rulers(13) receives them.
            Dim wd(9) As Double
            wd(0) = 0
            wd(1) = 0.5
            wd(2) = 2.2
            wd(3) = 0.9
            wd(4) = 0.9
            wd(5) = 0.9
            wd(6) = 0.9
            wd(7) = 0.9
            wd(8) = 0.5
            wd(9) = 0.6
            Call AutoReportModule.ApplyTabPreset(0, wd, _rulers(13))

            ' Justifications come from the ruler just given its tab preset, so this call must
            ' follow ApplyTabPreset.
            Call AutoReportModule.ApplyRulerJustifications(_rulers(13), _header)

            ' Each header line passes seven text cells, each followed by 0. On this first line,
            ' IntervalSuffix is appended to the fifth and sixth cells, the ones above the bound
            ' columns.
            Call AutoReportModule.Invoke(StringTable.ReadString(865795), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(85551) & _detailItem.IntervalSuffix, 0, StringTable.ReadString(85614) & _detailItem.IntervalSuffix, 0, StringTable.ReadString(865795), 0, _header)
            Call AutoReportModule.Invoke(StringTable.ReadString(1303859), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(247848), 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1158594), 0, _header)
            Call AutoReportModule.Invoke(StringTable.ReadString(1303895), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1305119), 0, StringTable.ReadString(1305130), 0, StringTable.ReadString(1305130), 0, StringTable.ReadString(106493), 0, _header)
        End If

        If _detailItem.ShowFirstInterval <> 0 Then
            ' ReDim creates eight fresh slots and clears any earlier values. Slot 0 is never
            ' filled, and slot 7 stays Nothing unless the width below is computed.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1305141)
            _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
            _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
            _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.FirstInterval.Value, _detailItem.NumberFormatUnit)
            _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.FirstInterval.Lower, _detailItem.NumberFormatUnit)
            _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.FirstInterval.Upper, _detailItem.NumberFormatUnit)
            ' The width is Upper minus Lower and is formatted only when neither bound equals
            ' -1.7E+308. For example, Lower 2 and Upper 5 give 3, while Lower -1.7E+308 leaves the
            ' cell empty.
            If Not (_detailItem.FirstInterval.Lower = -1.7E+308) And Not (_detailItem.FirstInterval.Upper = -1.7E+308) Then
                _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.FirstInterval.Upper - _detailItem.FirstInterval.Lower, _detailItem.NumberFormatUnit)
            End If
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
        End If

        If _detailItem.ShowSecondInterval <> 0 Then
            ' This ReDim clears the array again, so a width computed for the first interval cannot
            ' appear in this row.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1305174)
            _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
            _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
            _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.SecondInterval.Value, _detailItem.NumberFormatUnit)
            _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.SecondInterval.Lower, _detailItem.NumberFormatUnit)
            _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.SecondInterval.Upper, _detailItem.NumberFormatUnit)
            If Not (_detailItem.SecondInterval.Lower = -1.7E+308) And Not (_detailItem.SecondInterval.Upper = -1.7E+308) Then
                _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.SecondInterval.Upper - _detailItem.SecondInterval.Lower, _detailItem.NumberFormatUnit)
            End If
            ' The row is passed as the seven cells 1 to 7, matching the seven header cells,
            ' followed by an empty string and 0.
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
        End If

        ' This repeats the header's condition, so the layout is applied only to a block whose
        ' header was written.
        If (_detailItem.ShowFirstInterval Or _detailItem.ShowSecondInterval) <> 0 Then
            Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
