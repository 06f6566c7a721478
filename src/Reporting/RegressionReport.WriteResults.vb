' Builds a regression analysis-of-variance table in a report from the values held in _results. It
' writes a title, two heading rows and column captions, then an optional intercept row, the
' whole-model row, one row per model term, and finally the error and total rows. Each row goes
' through AutoReportModule into the shared _header, and numbers are formatted by
' ListSamples.FormatNumberValue using the format codes in _results.Fmt. Fields such as
' _criticalValue, EstimatedPower and _rowValues carry values from one step to the next. A power
' column and its footer appear only when ComputePower is positive.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

     Private Sub WriteResults()

          Dim S As String

          ' Logs a progress line to the notes box before the table is built.
          Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266890))

          ' The title goes first because every later call adds to this same _header.
          Call AutoReportModule.SetReportTitleOnly( _
               StringTable.ReadString(1269928), 0, _
               _header)

          ' In this and the next heading row, each text is paired with 0, and the trailing empty
          ' strings fill the unused columns.
          Call AutoReportModule.Invoke( _
                 StringTable.ReadString(529474), 0, _
                 StringTable.ReadString(121311), 0, _
                 StringTable.ReadString(1266974), 0, _
                 "", 0, "", 0, "", 0, "", 0, "", 0, _
                 _header)

          Call AutoReportModule.Invoke( _
                 StringTable.ReadString(529474), 0, _
                 StringTable.ReadString(121311), 0, _
                 StringTable.ReadString(1266989), 0, _
                 StringTable.ReadString(825901), 0, _
                 StringTable.ReadString(207229), 0, _
                 "", 0, "", 0, "", 0, _
                 _header)

          ' The eighth caption is left blank when ComputePower is not positive, so the power
          ' column gets no heading.
          Call AutoReportModule.Invoke( _
                 StringTable.ReadString(825203), 0, _
                 StringTable.ReadString(818300), 0, _
                 StringTable.ReadString(856254), 0, _
                 StringTable.ReadString(825914), 0, _
                 StringTable.ReadString(825996), 0, _
                 StringTable.ReadString(825413), 0, _
                 StringTable.ReadString(828110), 0, _
                 If(_results.ComputePower <= 0, "", StringTable.ReadString(920021)), 0, _
                 _header)

          ' The intercept row appears only when the model has an intercept, and its df of 1 -
          ' NoInt is then 1. SSMean fills both the SS and MS columns because the two are equal
          ' with one degree of freedom.
          If (_results.Mdl.NoInt = 0) Then
               Call AutoReportModule.AppendValues( _
                    StringTable.ReadString(341265), 0, _
                    1 - _results.Mdl.NoInt, _sampleCount, _
                    "", 0, _
                    ListSamples.FormatNumberValue(_results.SSMean, _results.Fmt(6)), _sampleCount, _
                    ListSamples.FormatNumberValue(_results.SSMean, _results.Fmt(6)), _sampleCount, _
                    _header, "", 0)
          End If

          ' Make sure that the F can be computed.
          EstimatedPower = -1.7E+308
          ' EstimatedPower is reset to the marker value first, so the model row shows that value
          ' unless FRatio differs from it, DFe is positive and ComputePower is positive.
          If (_results.FRatio <> -1.7E+308) Then
               _nax = _results.NAX
               _dfError = _results.DFe
               If (_dfError > 0) Then
                    ' This takes the upper-alpha point of F(NAX, DFe). For example, an AlphaTests
                    ' of 0.05 asks for the 0.95 quantile.
                    _criticalValue = DistributionFunctions.FQuantile(1 - _results.AlphaTests, _nax, _dfError)
                    If (_results.ComputePower > 0) Then
                         ' Use this computation of NCP rather that one on top of page 25 of the ANOVA
                         ' Module documentation. It correctly shows that NCP = F-ratio*df1.
                         EstimatedPower = 1 - DistributionFunctions.BetaCdf(_criticalValue, _nax, _dfError, _nax * _results.FRatio)
                    End If
               End If
          End If
          S = StringTable.ReadString(583595)
          ' In the whole-model row, df is NAX and the values follow the caption order: R², SS, MS,
          ' F, p and power.
          Call AutoReportModule.AppendValues( _
                 S, 0, _
                 _results.NAX, _sampleCount, _
                 ListSamples.FormatNumberValue(_results.RSquare, _results.Fmt(2)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.SSModel, _results.Fmt(6)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.MSModel, _results.Fmt(6)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.FRatio, _results.Fmt(12)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.FFProb, _results.Fmt(8)), _sampleCount, _
                 ListSamples.FormatNumberValue(EstimatedPower, _results.Fmt(8)), _sampleCount, _
                 _header, "", 0)

          '--------- Compute Row Sequence Numbers
          HeaderCount = 1

          ' With an intercept (NoInt = 0) the loop starts at term 2, which skips term 1. Without
          ' one it starts at term 1.
          For _currentIndex = 2 - _results.Mdl.NoInt To _results.Mdl.NumTerms

               ' Reports progress as the current term against NumTerms.
               Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, _
                         StringTable.ReadString(1267010) & CStr(_currentIndex) & _
                         StringTable.ReadString(278327) & CStr(_results.Mdl.NumTerms))

               ' _dataTotal works as a found flag: it becomes 1 only if one of the NAX predictors
               ' maps to this term, and otherwise the term gets no row.
               _dataTotal = 0
               For _xIndex = 1 To _results.NAX
                    ' The index is shifted by 1 - NoInt. For example, Indices(x) = 3 with an
                    ' intercept gives model entry 4.
                    _modelIndex = _results.Indices(_xIndex) + (1 - _results.Mdl.NoInt)
                    If (_results.Mdl.df(_modelIndex).Term = _currentIndex) Then
                         _dataTotal = 1
                         Exit For
                    End If
               Next _xIndex

               If (_dataTotal = 1) Then
                    ' The term SS is found by difference. For example, SSModel 50, R2 0.4 and SST
                    ' 100 give 50 - 40 = 10.
                    _minDelta = _results.SSModel - _results.Mdl.[Terms](_currentIndex).R2 * _results.SST
                    If (_minDelta < 0) Then
                         _minDelta = 0 'we computed a negative term SS. Set it to zero.
                    End If

                    If (_results.SSTotal > 0) Then
                         ' This is the term's share of the total SS, and it is set to 0 when
                         ' SSTotal is not positive so that nothing is divided by zero.
                         _frequency = _minDelta / _results.SSTotal
                    Else
                         _frequency = 0
                    End If

                    _termDf = _results.Mdl.[Terms](_currentIndex).NumDF
                    ' The mean square is SS divided by the term's df. For example, an SS of 10
                    ' with 2 df gives 5.
                    _termMeanSquare = _minDelta / _termDf
                    If (_results.MSError > 0) Then
                         ' The term's F is its mean square over MSError, and the p value is the
                         ' upper tail of F(termDf, DFe).
                         _mass = _termMeanSquare / _results.MSError
                         _damping = 1 - DistributionFunctions.FDistributionCdf(_mass, _termDf, _results.DFe)
                         If (_results.DFe > 0) Then
                              ' The critical value is recomputed with the term's df and replaces
                              ' the model's value.
                              _criticalValue = DistributionFunctions.FQuantile(1 - _results.AlphaTests, _termDf, _results.DFe)
                              If (_results.ComputePower > 0) Then
                                   EstimatedPower = 1 - DistributionFunctions.BetaCdf(_criticalValue, _termDf, _results.DFe, _termDf * _mass)
                              End If
                         End If
                    Else
                         ' Without a positive MSError, F, p and power all take the marker value.
                         _mass = -1.7E+308
                         _damping = -1.7E+308
                         EstimatedPower = -1.7E+308
                    End If

                    ' Index 0 is never filled; columns 1 to 8 are.
                    ReDim _rowValues(8) ' The array must be dimensioned with the subscripts that will be used.
                    _rowValues(1) = _results.Mdl.[Terms](_currentIndex).NameCase
                    _rowValues(2) = _termDf
                    _rowValues(3) = ListSamples.FormatNumberValue(_frequency, _results.Fmt(2))
                    _rowValues(4) = ListSamples.FormatNumberValue(_minDelta, _results.Fmt(6))
                    _rowValues(5) = ListSamples.FormatNumberValue(_termMeanSquare, _results.Fmt(6))
                    _rowValues(6) = ListSamples.FormatNumberValue(_mass, _results.Fmt(12))
                    _rowValues(7) = ListSamples.FormatNumberValue(_damping, _results.Fmt(8))
                    _rowValues(8) = ListSamples.FormatNumberValue(EstimatedPower, _results.Fmt(8))

                    ' Passes the 8 filled columns, with SkipChars, to the same _header.
                    Call AutoReportModule.AddModelRow(8, _results.SkipChars, _rowValues, _sampleCount, _header)

                    ' HeaderCount started at 1 for the model row and grows by one for each term
                    ' row written.
                    HeaderCount = HeaderCount + 1
               End If

          Next _currentIndex

          ' Slot 3 is reused as scratch for the error row's share of SS, which is 1 - R², or blank
          ' when RSquare is negative.
          If (_results.RSquare >= 0) Then
               _rowValues(3) = ListSamples.FormatNumberValue(1 - _results.RSquare, _results.Fmt(2))
          Else
               _rowValues(3) = ""
          End If

          Call AutoReportModule.AppendValues( _
                 StringTable.ReadString(294830), 0, _
                 _results.DFe, _sampleCount, _
                 _rowValues(3), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.SSError, _results.Fmt(6)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.MSError, _results.Fmt(6)), _sampleCount, _
                 _header, "", 0)

          ' Chooses the label for the total row by whether the model has an intercept.
          If (_results.Mdl.NoInt = 0) Then
               _rowValues(3) = _
                    StringTable.ReadString(825473)
          Else
               _rowValues(3) = _
                    StringTable.ReadString(525888)
          End If
          ' The total df is N - 1 with an intercept and N without one.
          Call AutoReportModule.AppendValues(_rowValues(3), 0, _
                 _results.N + _results.Mdl.NoInt - 1, _sampleCount, _
                 "", _sampleCount, _
                 ListSamples.FormatNumberValue(_results.SSTotal, _results.Fmt(6)), _sampleCount, _
                 ListSamples.FormatNumberValue(_results.MSTotal, _results.Fmt(6)), _sampleCount, _
                 _header, "", 0)
          If (_results.ComputePower > 0) Then
               ' The footer, which includes the alpha text, is added only when the power column is
               ' shown.
               Call AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & _results.AlphaTestsStr & StringTable.ReadString(201514), 0, _header, 0)
          End If

          ' The keep-together layout is applied to the whole block only after every row has been
          ' added.
          Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                 AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], _
                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

     End Sub

End Class
End Namespace
