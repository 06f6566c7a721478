' Writes three tables of a regression report to the notes panel: robust-fit iterations,
' coefficient estimates with intervals, and per-term model fit. Each method follows the same
' order: append a heading from StringTable, zero _headerWritten, register the section with
' WriteSectionList, set up rulers before the first row only, fill slots 1 to 6 of _rowValues2 for
' each row, append the row, then apply the keep-together layout to _headerState. The loop counters
' and row buffer are class fields shared by all three methods. WriteModelFitSection also stores df
' back into _modelResult.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

   Private Sub AppendRobustnessTable()

      Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1271176))

      ' Resetting the counter makes the ResetRulers call inside the loop run once, before the
      ' first row of this table.
      _headerWritten = 0

      Call AutoReportModule.WriteSectionList(4, 3, _lineCount, _sections)

      With _modelResult

         ' One row per robust iteration. When iter is 0 no rows are added, but the heading and
         ' layout are still written.
         For _termNumber = 0 To .Rob.iter - 1
            If _headerWritten = 0 Then
               Call ModelBuilder2.ResetRulers(20, 0, _headerState, _rulers, _labels, _modelResult)
            End If
            _headerWritten += 1

            '|Iter|Variable|NA|DegF.|Coefficient|Std.Error|t-Value|P{|t|>T}

            ReDim _rowValues2(6)
            _rowValues2(1) = _termNumber
            _rowValues2(2) = ListSamples.FormatNumberValue(.Rob.MaxChange(_termNumber), .FmtT)

            ' The count includes one extra column when an intercept is fitted (NoInt = 0). Only
            ' the first four columns fit into slots 3 to 6, and any later ones are dropped.
            For _columnIndex2 = 1 To .NAX + If(.Mdl.NoInt = 1, 0, 1)
               _mappedIndex = .Indices(_columnIndex2)
               ' With an intercept, mapped index 1 reads Beta column 0. With NoInt = 1, it reads
               ' column 1.
               If _columnIndex2 <= 4 Then _rowValues2(_columnIndex2 + 2) = ListSamples.FormatNumberValue(.Rob.Beta(_termNumber, _mappedIndex - 1 + .Mdl.NoInt), .FmtBeta)
            Next _columnIndex2

            Call AutoReportModule.AppendValues(_rowValues2(1), _doubleFlag, _rowValues2(2), _doubleFlag, _rowValues2(3), _doubleFlag, _rowValues2(4), _doubleFlag, _rowValues2(5), _doubleFlag, _rowValues2(6), _doubleFlag, _headerState, "", 0)

         Next _termNumber

      End With

      ' Applied after the loop so the layout covers every row gathered in _headerState.
      Call AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

   Private Sub AppendCoefficientTable()

      Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1271227))

      _headerWritten = 0

      Call AutoReportModule.WriteSectionList(146, 3, _lineCount, _sections)

      With _modelResult

         ' Starting at NoInt skips slot 0 of Indices when NoInt is 1.
         For _alphaIndex = .Mdl.NoInt To .NAX

            _termNumber = .Indices(_alphaIndex)

            If _headerWritten = 0 Then
               Call ModelBuilder2.ResetRulers(6, 0, _headerState, _rulers, _labels, _modelResult)
            End If
            _headerWritten += 1

            ReDim _rowValues2(6)

            _rowValues2(1) = .Mdl.XLab(_termNumber)
            _rowValues2(2) = ListSamples.FormatNumberValue(.Mat.Beta(_termNumber), .FmtBeta)
            _rowValues2(3) = ListSamples.FormatNumberValue(.Mat.SeBeta(_termNumber), .FmtBeta)
            ' The interval is Beta ± TTValue·SE. For example, Beta 2, SE 0.5 and TTValue 2 give
            ' 1.0 to 3.0. A zero SE leaves both interval cells empty.
            If .Mat.SeBeta(_termNumber) > 0.0 Then
               _rowValues2(4) = ListSamples.FormatNumberValue((.Mat.Beta(_termNumber) - .TTValue * .Mat.SeBeta(_termNumber)), .FmtBeta)
               _rowValues2(5) = ListSamples.FormatNumberValue((.Mat.Beta(_termNumber) + .TTValue * .Mat.SeBeta(_termNumber)), .FmtBeta)
            End If

            _rowValues2(6) = ListSamples.FormatNumberValue(.Mat.StdBeta(_termNumber), .FmtBeta)

            Call AutoReportModule.AddModelRow(6, .SkipChars, _rowValues2, _doubleFlag, _headerState)

            ' The footer naming the TTValue multiplier is added once, after the last row.
            If _alphaIndex = .NAX Then
               Call AutoReportModule.AddFooterText(StringTable.ReadString(924682) & ListSamples.FormatNumberValue(.TTValue, .FmtT) & StringTable.ReadString(201514), _doubleFlag, _headerState, 0)
            End If

         Next _alphaIndex

      End With

      Call AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

   Private Sub WriteModelFitSection()

      Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887587))

      _headerWritten = 0

      With _modelResult
         ' Residual degrees of freedom. For example, N = 50 and NAX = 3 give 46. The value is
         ' saved in _modelResult, so later readers see it.
         .df = .N - .NAX - 1

         Call AutoReportModule.WriteSectionList(147, 72, _lineCount, _sections)

         For _alphaIndex = 0 To .NAX
            _termNumber = .Indices(_alphaIndex)

            If _headerWritten = 0 Then
               Call ModelBuilder2.ResetRulers(7, 0, _headerState, _rulers, _labels, _modelResult)
            End If
            _headerWritten += 1

            '|Variable|NA|DegF.|Sum-of-SquaresR-Squared|MeanSquare|P{F>f}|
            ReDim _rowValues2(6)
            ' Term number 0 produces a summary row that shows the overall R-squared and MSE under
            ' a fixed label.
            If _termNumber = 0 Then
               _rowValues2(2) = ListSamples.FormatNumberValue(.RSquare, .FmtCorr)
               _rowValues2(3) = ListSamples.FormatNumberValue(.MSE, .FmtMS)          ' note that .MSE was computed and set early
               _rowValues2(1) = StringTable.ReadString(887566)
            Else
               _rowValues2(1) = .Mdl.XLab(_termNumber)
               If SpecialFunctions.SignOf(.Mat.LastSS(_termNumber)) = 0 Then
                  _rowValues2(2) = ListSamples.FormatNumberValue((.SSModel - .Mat.LastSS(_termNumber)) / .SSTotal, .FmtCorr)
                  _rowValues2(3) = ListSamples.FormatNumberValue((.SSTotal - .SSModel + .Mat.LastSS(_termNumber)) / (.df + 1.0#), .FmtMS)
                  If .MSE > 0.0 Then _rowValues2(4) = ListSamples.FormatNumberValue((.NAX - 1) + .Mat.TvBeta(_termNumber) * .Mat.TvBeta(_termNumber), .FmtPr)
                  _rowValues2(5) = ListSamples.FormatNumberValue(.Mat.TpBeta(_termNumber), .FmtPr)
                  ' Since VIF = 1/(1−R²), this prints that term's R² against the other predictors.
                  ' For example, VIF 4 gives 0.75. A non-positive VIF leaves the cell empty.
                  If .Mat.VarianceInflation(_termNumber) > 0.0 Then _rowValues2(6) = ListSamples.FormatNumberValue(1.0# - 1.0# / .Mat.VarianceInflation(_termNumber), .FmtPr)
               End If
            End If

            ' Every term gets a row, even when the inner branch left columns 2 to 6 blank.
            Call AutoReportModule.AddModelRow(6, .SkipChars, _rowValues2, _doubleFlag, _headerState)

         Next _alphaIndex
      End With

      Call AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

End Class
End Namespace
