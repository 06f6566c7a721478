' Builds a results table into the shared _header report object when the detail item asks for a
' hypothesis row, a confidence row, or both. The steps run in a fixed order: title, tab stops and
' ruler justifications, three header rows, one data row per enabled option, an optional footer,
' and finally the keep-together layout call. Both data rows reuse the class field _rowValues.
' Every cell's text comes either from a StringTable lookup or from a value on _detailItem
' formatted through ListSamples.FormatNumberValue. Nothing is written when neither flag is set.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014
#Region "    Corr Test Results Reports"

    Private Sub BuildTables()

        ' The title, column layout and header rows are shared by both data rows, so they are
        ' emitted once whenever either flag is set.
        If _detailItem.Hypothesis Or _detailItem.Confidence Then

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(734968), 0, _header)


            ' These are ten tab positions for ruler slot 13. The same ruler is then used for
            ' justification, so changing a width here affects every row of this table.
            Dim newarray5() As Double = {0.0#, 0.5, 2.2, 0.9, 0.9, 0.9, _
                                                     0.9, 0.9, 0.5, 0.6}

            AutoReportModule.ApplyTabPreset(0, newarray5, _rulers(13))

            AutoReportModule.ApplyRulerJustifications(_rulers(13), _header)


            ' Each Invoke call writes one header row of seven cells, each paired with a 0. In this
            ' first row, HePValue is appended to the text of the fifth and sixth cells.
            AutoReportModule.Invoke(StringTable.ReadString(865795), 0, _
                                    StringTable.ReadString(121311), 0, _
                                    StringTable.ReadString(121311), 0, _
                                    StringTable.ReadString(525666), 0, _
                                    StringTable.ReadString(85551) & _detailItem.HePValue, 0, _
                                    StringTable.ReadString(85614) & _detailItem.HePValue, 0, _
                                    StringTable.ReadString(865795), 0, _
                                    _header)

            AutoReportModule.Invoke(StringTable.ReadString(1303859), 0, _
                                    StringTable.ReadString(121311), 0, _
                                    StringTable.ReadString(121311), 0, _
                                    StringTable.ReadString(850397), 0, _
                                    StringTable.ReadString(1303880), 0, _
                                    StringTable.ReadString(1303880), 0, _
                                    StringTable.ReadString(1158594), 0, _
                                    _header)

            AutoReportModule.Invoke(StringTable.ReadString(1303895), 0, _
                                    StringTable.ReadString(1302433), 0, _
                                    StringTable.ReadString(1302438), 0, _
                                    StringTable.ReadString(1303916), 0, _
                                    StringTable.ReadString(1303927), 0, _
                                    StringTable.ReadString(1303927), 0, _
                                    StringTable.ReadString(106493), 0, _
                                    _header)



        End If

        If _detailItem.Hypothesis Then

            ' ReDim without Preserve gives a fresh array of eight Nothing entries; index 0 stays
            ' unused and the cells go in 1 to 7. Starting fresh keeps a width from an earlier row
            ' from leaking into this one when the check below fails.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1303938)
            ' Columns 2 and 3 use NumberFormat2, while the estimate and its two bounds in columns
            ' 4 to 6 use NumberFormatUnit.
            _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
            _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
            _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Value, _detailItem.NumberFormatUnit)
            _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Lower, _detailItem.NumberFormatUnit)
            _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Upper, _detailItem.NumberFormatUnit)
            ' The width column is filled only when neither bound equals -1.7E+308; otherwise cell
            ' 7 stays Nothing. For example, Lower 1.2 and Upper 3.5 give 2.3, formatted with
            ' NumberFormatUnit.
            If _detailItem.MomentRatio.Lower <> -1.7E+308 And _
               _detailItem.MomentRatio.Upper <> -1.7E+308 Then
                _rowValues(7) = ListSamples.FormatNumberValue( _
                                    _detailItem.MomentRatio.Upper - _detailItem.MomentRatio.Lower, _detailItem.NumberFormatUnit)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _
                                          _rowValues(2), 0, _
                                          _rowValues(3), 0, _
                                          _rowValues(4), 0, _
                                          _rowValues(5), 0, _
                                          _rowValues(6), 0, _
                                          _rowValues(7), 0, _
                                          _header, "", 0)

        End If

        If _detailItem.Confidence Then

            ' This row has the same layout as the hypothesis row, but columns 4 to 7 come from
            ' CiEst instead of MomentRatio. The ReDim again clears any width left by the row
            ' above.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(733164)
            _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
            _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
            _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.CiEst.Value, _detailItem.NumberFormatUnit)
            _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.CiEst.Lower, _detailItem.NumberFormatUnit)
            _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.CiEst.Upper, _detailItem.NumberFormatUnit)
            If _detailItem.CiEst.Lower <> -1.7E+308 And _
               _detailItem.CiEst.Upper <> -1.7E+308 Then
                _rowValues(7) = ListSamples.FormatNumberValue( _
                                    _detailItem.CiEst.Upper - _detailItem.CiEst.Lower, _detailItem.NumberFormatUnit)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _
                                          _rowValues(2), 0, _
                                          _rowValues(3), 0, _
                                          _rowValues(4), 0, _
                                          _rowValues(5), 0, _
                                          _rowValues(6), 0, _
                                          _rowValues(7), 0, _
                                          _header, "", 0)

        End If

        ' The footer line is added only when the hypothesis row is shown. Because it comes after
        ' both data rows, it follows the confidence row when both are present.
        If _detailItem.Hypothesis Then

            AutoReportModule.AddFooterText(StringTable.ReadString(1303971), 0, _header, 0)

        End If

        If _detailItem.Hypothesis Or _detailItem.Confidence Then

            ' This runs last, after all header, data and footer rows are in _header. It uses the
            ' same guard as the header block, so it is never applied to a table without header
            ' rows.
            AutoReportModule.ApplyKeepTogetherLayout(_header, _
                                               MatrixPrintHelpers.Defaults.Left, _
                                               True, "", "", _
                                               AutoReportModule.BlockKind.Default2, _
                                               Enums._Precision.Double, _
                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

    End Sub

#End Region

End Class
End Namespace
