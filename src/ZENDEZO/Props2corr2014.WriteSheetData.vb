' Builds one report block that compares two proportions, with one row per interval method whose
' ShowMethod flag is set. If any of the four flags is on, it writes a title, tab rulers and three
' header rows into _header. It then appends rows in the fixed order 1 to 4, adds a footer text
' when method 1 is shown, and applies a keep-together layout to the whole block. Each row is
' staged in the shared _rowValues field before it is appended. All captions come from StringTable
' by numeric id.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class Props2corr2014

        ''' <summary>
        ''' The flags are combined with Or rather than OrElse, so all four are read every time. With
        ''' every flag off, nothing is written at all: no title, no rows and no layout call.
        ''' </summary>
        Private Sub WriteSheetData()
            If _detailItem.ShowMethod1 Or _detailItem.ShowMethod2 Or _detailItem.ShowMethod3 Or _detailItem.ShowMethod4 Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(733042), 0, _header)
                ' Ten widths are set as a tab preset on _rulers(13). That same ruler is then used
                ' to justify the columns of _header, so the header rows and the data rows share
                ' one column layout.
                Dim Ruls() As Double = {0, 0.5, 2.2, 0.9, 0.9, 0.9, 0.9, 0.9, 0.5, 0.6}
                Call AutoReportModule.ApplyTabPreset(0, Ruls, _rulers(13))
                Call AutoReportModule.ApplyRulerJustifications(_rulers(13), _header)
                ' Each of the three header rows passes seven text and 0 pairs, matching the seven
                ' cells of a data row. On this first row, two captions have ConfidenceLevelText
                ' appended, so those column titles show the current level.
                Call AutoReportModule.Invoke(StringTable.ReadString(865795), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(85551) & _detailItem.ConfidenceLevelText, 0, StringTable.ReadString(85614) & _detailItem.ConfidenceLevelText, 0, StringTable.ReadString(865795), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(1303859), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1158594), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(1303895), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1303838), 0, StringTable.ReadString(1137321), 0, StringTable.ReadString(1137321), 0, StringTable.ReadString(106493), 0, _header)
            End If

            If _detailItem.ShowMethod1 Then
                ' ReDim without Preserve gives fresh slots 0 to 7, all Nothing. Slot 0 is never
                ' filled; slots 1 to 7 hold the label and six numbers. Because the array is
                ' cleared, a width from an earlier method's row cannot carry over when cell 7 is
                ' skipped below.
                ReDim _rowValues(7)
                _rowValues(1) = StringTable.ReadString(1305322)
                _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.Proportion1.Value, _detailItem.NumberFormat)
                _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.Proportion2.Value, _detailItem.NumberFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.Method1Interval.Value, _detailItem.NumberFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.Method1Interval.Lower, _detailItem.NumberFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.Method1Interval.Upper, _detailItem.NumberFormat)
                ' A bound equal to -1.7E+308 is treated as absent, and the width is only computed
                ' when both bounds are present. For example, Lower 0.12 and Upper 0.34 give a
                ' width of 0.22. If either bound is absent, cell 7 stays Nothing. The bounds in
                ' cells 5 and 6 are formatted whether or not they are absent.
                If Not (_detailItem.Method1Interval.Lower = -1.7E+308) And Not (_detailItem.Method1Interval.Upper = -1.7E+308) Then
                    _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.Method1Interval.Upper - _detailItem.Method1Interval.Lower, _detailItem.NumberFormat)
                End If
                ' Seven value and 0 pairs go in the same column order as the header rows. After
                ' them come the target _header and the trailing "" and 0 arguments.
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
            End If

            ' This block follows the same pattern as method 1 and differs only in its label id and
            ' in reading Method2Interval.
            If _detailItem.ShowMethod2 Then
                ReDim _rowValues(7)
                _rowValues(1) = StringTable.ReadString(617101)
                _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.Proportion1.Value, _detailItem.NumberFormat)
                _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.Proportion2.Value, _detailItem.NumberFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.Method2Interval.Value, _detailItem.NumberFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.Method2Interval.Lower, _detailItem.NumberFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.Method2Interval.Upper, _detailItem.NumberFormat)
                If Not (_detailItem.Method2Interval.Lower = -1.7E+308) And Not (_detailItem.Method2Interval.Upper = -1.7E+308) Then
                    _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.Method2Interval.Upper - _detailItem.Method2Interval.Lower, _detailItem.NumberFormat)
                End If
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
            End If

            ' This block has the same structure again, with a different label and Method3Interval.
            If _detailItem.ShowMethod3 Then
                ReDim _rowValues(7)
                _rowValues(1) = StringTable.ReadString(733164)
                _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.Proportion1.Value, _detailItem.NumberFormat)
                _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.Proportion2.Value, _detailItem.NumberFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.Method3Interval.Value, _detailItem.NumberFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.Method3Interval.Lower, _detailItem.NumberFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.Method3Interval.Upper, _detailItem.NumberFormat)
                If Not (_detailItem.Method3Interval.Lower = -1.7E+308) And Not (_detailItem.Method3Interval.Upper = -1.7E+308) Then
                    _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.Method3Interval.Upper - _detailItem.Method3Interval.Lower, _detailItem.NumberFormat)
                End If
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
            End If

            ' This is the last row, using Method4Interval. It is always appended after any rows
            ' for methods 1 to 3.
            If _detailItem.ShowMethod4 Then
                ReDim _rowValues(7)
                _rowValues(1) = StringTable.ReadString(1305353)
                _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.Proportion1.Value, _detailItem.NumberFormat)
                _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.Proportion2.Value, _detailItem.NumberFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.Method4Interval.Value, _detailItem.NumberFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.Method4Interval.Lower, _detailItem.NumberFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.Method4Interval.Upper, _detailItem.NumberFormat)
                If Not (_detailItem.Method4Interval.Lower = -1.7E+308) And Not (_detailItem.Method4Interval.Upper = -1.7E+308) Then
                    _rowValues(7) = ListSamples.FormatNumberValue(_detailItem.Method4Interval.Upper - _detailItem.Method4Interval.Lower, _detailItem.NumberFormat)
                End If
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
            End If

            ' The footer text depends only on method 1. It is added after every row has been
            ' appended, so it sits below the table even when methods 2 to 4 are also shown.
            If _detailItem.ShowMethod1 Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1305376), 0, _header, 0)
            End If

            ' This uses the same any-flag test as the header step. The layout call is therefore
            ' made exactly when a title and header were written, and it is skipped when _header
            ' received nothing from this method.
            If _detailItem.ShowMethod1 Or _detailItem.ShowMethod2 Or _detailItem.ShowMethod3 Or _detailItem.ShowMethod4 Then
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End Sub

    End Class
End Namespace
