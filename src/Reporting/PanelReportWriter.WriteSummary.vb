' Builds a variance-analysis summary table for a fitted model, writing progress notes to the
' panel's notes box and table rows through AutoReportModule. The steps run in a fixed order: title
' and header rows, an optional intercept row, the overall model row, one row per selected term,
' then the error and total rows, a power footer and the final layout call. Each row appends to the
' same HeaderInfo and advances _rowCount. The fields ComputedPower and CriticalF, and the
' _rowValues buffer, are shared between these steps.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

   Private _rowValues As Object()

   Private Sub WriteSummary()

      ' IsVisible selects which note is written, and further down it blanks the power column in
      ' the model and term rows.
      If IsVisible Then
         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(684438))
      Else
         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1266890))
      End If
      ' When IsVisible is False, an extra suffix string is added to the title.
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661362) & If(Not IsVisible, StringTable.ReadString(1266959), ""), 0, HeaderInfo)
      AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, "", 0, HeaderInfo)
      AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, "", 0, HeaderInfo)
      AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, If(_model.ComputePower > 0, StringTable.ReadString(920021), ""), 0, HeaderInfo)

      ' The intercept row is written only when the model has an intercept, so its df of 1 - NoInt
      ' is always 1 here.
      If (_model.Mdl.NoInt = 0) Then _
         AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _model.Mdl.NoInt, _rowCount, "", 0, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

      ' Power is reset first, so the model row shows -1.7E+308 when no F ratio exists, the error
      ' df is not positive, or power is not requested.
      ComputedPower = -1.7E+308
      If (_model.FRatio <> -1.7E+308) Then
         ModelDf = _model.NAX
         ErrorDf = _model.DFe
         If (ErrorDf > 0) Then
            CriticalF = DistributionFunctions.FQuantile(1 - _model.AlphaTests, ModelDf, ErrorDf)
            If (_model.ComputePower > 0) Then _
               ComputedPower = 1 - DistributionFunctions.BetaCdf(CriticalF, ModelDf, ErrorDf, ModelDf * _model.FRatio)
         End If
      End If

      AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _model.NAX, _rowCount, ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)), _rowCount, ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12)), _rowCount, ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8)), _rowCount, If(IsVisible, "", ListSamples.FormatNumberValue(ComputedPower, _model.Fmt(8))), _rowCount, HeaderInfo, "", 0)

      PassCounter = 1
      ' The first term index depends on the intercept. With an intercept (NoInt = 0) the loop
      ' starts at 2 and term 1 is skipped; without one it starts at 1.
      For _currentIndex = 2 - _model.Mdl.NoInt To _model.Mdl.NumTerms
         Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1267010) & CStr(_currentIndex) & StringTable.ReadString(278327) & CStr(_model.Mdl.NumTerms))
         Gap = 0
         ' A term gets a row only if one of the NAX selected indices, shifted by 1 - NoInt, maps
         ' to a df entry for that term.
         For Flags = 1 To _model.NAX
            Sequence = _model.Indices(Flags) + (1 - _model.Mdl.NoInt)
            If (_model.Mdl.df(Sequence).Term = _currentIndex) Then _
               Gap = 1 : Exit For
         Next
         If (Gap = 1) Then
            ' The term's sum of squares is the model SS minus the term's R2 scaled by SST.
            ' Negative results are clamped to 0.
            TermSumSquares = _model.SSModel - _model.Mdl.Terms(_currentIndex).R2 * _model.SST
            If TermSumSquares < 0 Then TermSumSquares = 0
            ' This is the term's share of the total SS, and it is 0 when SSTotal is not positive.
            Mean = If(_model.SSTotal > 0, TermSumSquares / _model.SSTotal, 0)
            TermDf = _model.Mdl.Terms(_currentIndex).NumDF
            TermMeanSquare = TermSumSquares / TermDf
            If (_model.MSError > 0) Then
               TermFRatio = TermMeanSquare / _model.MSError
               TermFProb = 1 - DistributionFunctions.FDistributionCdf(TermFRatio, TermDf, _model.DFe)
               If (_model.DFe > 0) Then
                  CriticalF = DistributionFunctions.FQuantile(1 - _model.AlphaTests, TermDf, _model.DFe)
                  If (_model.ComputePower > 0) Then _
                     ComputedPower = 1 - DistributionFunctions.BetaCdf(CriticalF, TermDf, _model.DFe, TermDf * TermFRatio)
               End If
            Else
               ' When MSError is not positive, no test is possible, so the F ratio, probability
               ' and power all get -1.7E+308.
               TermFRatio = -1.7E+308 : TermFProb = -1.7E+308 : ComputedPower = -1.7E+308
            End If
            ' ReDim(8) creates slots 0 to 8. Slot 0 is left empty and AddModelRow is passed a
            ' count of 8.
            ReDim _rowValues(8)
            _rowValues(1) = _model.Mdl.Terms(_currentIndex).NameCase
            _rowValues(2) = TermDf
            _rowValues(3) = ListSamples.FormatNumberValue(Mean, _model.Fmt(2))
            _rowValues(4) = ListSamples.FormatNumberValue(TermSumSquares, _model.Fmt(6))
            _rowValues(5) = ListSamples.FormatNumberValue(TermMeanSquare, _model.Fmt(6))
            _rowValues(6) = ListSamples.FormatNumberValue(TermFRatio, _model.Fmt(12))
            _rowValues(7) = ListSamples.FormatNumberValue(TermFProb, _model.Fmt(8))
            _rowValues(8) = If(IsVisible, "", ListSamples.FormatNumberValue(ComputedPower, _model.Fmt(8)))
            Call AutoReportModule.AddModelRow(8, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
            PassCounter += 1
         End If
      Next _currentIndex

      ' Slot 3 is reused as scratch space for the error row's share, 1 - R². For example, R² = 0.8
      ' gives 0.2; a negative R² gives an empty cell.
      If (_model.RSquare >= 0) Then _rowValues(3) = ListSamples.FormatNumberValue(1 - _model.RSquare, _model.Fmt(2)) Else _rowValues(3) = ""
      AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _model.DFe, _rowCount, _rowValues(3), _rowCount, ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

      If (_model.Mdl.NoInt = 0) Then _rowValues(3) = StringTable.ReadString(825473) Else _rowValues(3) = StringTable.ReadString(525888)
      ' With an intercept, total df is N - 1 (N = 20 gives 19). Without one it is N.
      AutoReportModule.AppendValues(_rowValues(3), 0, _model.N + _model.Mdl.NoInt - 1, _rowCount, "", _rowCount, ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

      ' The alpha footer only appears when power was computed.
      If (_model.ComputePower > 0) Then AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & _model.AlphaTestsStr & StringTable.ReadString(201514), 0, HeaderInfo, 0)

      ' After all rows are appended, the layout is applied once to the whole HeaderInfo block.
      AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

End Class
End Namespace
