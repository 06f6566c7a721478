' Two routines each write a six-column table to _reportWriter, with one row per position from 1 to
' _model.NAX and the rows taken in the order _model.Indices gives. Each routine first adds a note
' line to the panel's notes box and resets TableRowCount. It writes the title and header rows only
' before the first data row, fills slots 1 to 6 of _rowValues2 for each row and hands them to
' AddModelRow. It finishes with the same keep-together layout call. WriteReport2 reports its
' sum-of-squares columns as fractions of _model.SSTotal, while WriteSimpleCorrelationRows reports
' raw sums of squares alongside the simple and partial correlations. Both routines share the class
' fields _blockIndex, _rowIndex, _rowValues2 and TableRowCount.
Imports ZENDEZO

Namespace Reporting
Friend NotInheritable Partial Class RegressionReport6

'===============================================================================
'=                             Variables                                       =
'===============================================================================

#Region " Variables "

#End Region ' Variables

'===============================================================================
'=                           Write Routines                                    =
'===============================================================================

#Region " Write Routines "

   Private Sub WriteReport2()

      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(646408))
      ' Zeroing the counter makes the header block below run once, on the first pass. If NAX is
      ' below 1 the loop never runs, so no title or header rows are written, but the layout call
      ' after the loop still happens.
      TableRowCount = 0
      For _blockIndex = 1 To _model.NAX
         ' Indices maps the loop position to a model row, so every per-row lookup below uses
         ' _rowIndex and not _blockIndex.
         _rowIndex = _model.Indices(_blockIndex)
         If TableRowCount = 0 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(646408), 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(294841), 0, _
                  StringTable.ReadString(1211576), 0, StringTable.ReadString(50523), 0, _
                  "", 0, "", 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211599), 0, _
                  StringTable.ReadString(1211622), 0, StringTable.ReadString(1211649), 0, _
                  StringTable.ReadString(656345), 0, StringTable.ReadString(1211672), 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211693), 0, _
                  StringTable.ReadString(888028), 0, StringTable.ReadString(1211716), 0, _
                  StringTable.ReadString(1211737), 0, StringTable.ReadString(1211758), 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211781), 0, StringTable.ReadString(1211808), 0, _
                  StringTable.ReadString(1211829), 0, StringTable.ReadString(1211848), 0, _
                  StringTable.ReadString(1211861), 0, StringTable.ReadString(1211876), 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(1211918), 0, _
                  StringTable.ReadString(1211941), 0, StringTable.ReadString(856254), 0, _
                  StringTable.ReadString(857382), 0, StringTable.ReadString(1211952), 0, _reportWriter)
         End If
         TableRowCount = TableRowCount + 1

         ' ReDim gives a fresh array with slots 0 to 6, and only slots 1 to 6 are filled. Values
         ' from the previous row therefore never carry over, including slots 3 and 4 when the
         ' SSTotal check fails.
         ReDim _rowValues2(6)
         _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
         _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_rowIndex), _model.Fmt(2))
         ' The check keeps the division from running when SSTotal is zero or negative, and the two
         ' cells are then left unset. For example, IncSeqSS of 12 with an SSTotal of 48 prints
         ' 0.25.
         If _model.SSTotal > 0 Then
            _rowValues2(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(_rowIndex) / _model.SSTotal, _model.Fmt(2))
            _rowValues2(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(_rowIndex) / _model.SSTotal, _model.Fmt(2))
         End If
         _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.SamplePartialR2(_rowIndex), _model.Fmt(2))
         ' The partial correlation is squared here, so a value of -0.5 prints as 0.25.
         ' WriteSimpleCorrelationRows prints the unsquared value.
         _rowValues2(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(_rowIndex) ^ 2, _model.Fmt(2))
         ' The column count of 6 matches the slots 1 to 6 filled above.
         AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
      Next

      ' The layout call runs once, after all rows have been added, and WriteSimpleCorrelationRows
      ' repeats it with identical arguments.
      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", _
          AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, _
          0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, _
          0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

   Private Sub WriteSimpleCorrelationRows()

      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266729))
      TableRowCount = 0
      For _blockIndex = 1 To _model.NAX
         _rowIndex = _model.Indices(_blockIndex)
         If TableRowCount = 0 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887455), 0, _reportWriter)
            ' This call passes all six cells as empty strings, ahead of the two labelled header
            ' calls.
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266806), 0, _
                  "", 0, "", 0, StringTable.ReadString(1266851), 0, "", 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847078), 0, _
                  StringTable.ReadString(847127), 0, StringTable.ReadString(280738), 0, _
                  StringTable.ReadString(736004), 0, StringTable.ReadString(829150), 0, _reportWriter)
         End If
         TableRowCount = TableRowCount + 1
         ReDim _rowValues2(6)
         _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
         ' Multiplying SquaredR2 by SSTotal scales the proportion back to a sum of squares, so
         ' 0.25 with an SSTotal of 48 gives 12. No SSTotal check is needed here because nothing is
         ' divided.
         _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_rowIndex) * _model.SSTotal, _model.Fmt(6))
         _rowValues2(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(_rowIndex), _model.Fmt(6))
         _rowValues2(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(_rowIndex), _model.Fmt(6))
         ' The correlations use format index 2, while the sums of squares above use index 6.
         _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.SimpleCorr(_rowIndex), _model.Fmt(2))
         _rowValues2(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(_rowIndex), _model.Fmt(2))
         AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
      Next

      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", _
          AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, _
          0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, _
          0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

#End Region ' Write Routines

End Class
End Namespace
