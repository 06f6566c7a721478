' Writes two regression report sections into the panel's notes box and the `_header` report buffer
' through `AutoReportModule`. `WriteReport2` first prints a three-column table of 24 `SerialCorr`
' values with a `2/√n` footnote. It then stops early if `.N` exceeds the configured row limit;
' otherwise it prints two rows that judge `DW.PosProb` and `DW.NegProb` against
' `AlphaAssumptions`. `WriteMeanTable` prints one row per variable with mean, a spread value,
' minimum and maximum. Both methods share the class fields `_currentIndex`, `_rowValues`,
' `_freqLabel` and `_header`, and each block is closed by `ApplyKeepTogetherLayout`.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

   Private Sub WriteReport2()
      Dim MaxLag As Integer
      With _panel
         StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267524))
         AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1164065), 0, _header)
         AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _header)
         AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _header)

         ' Eight rows of three columns cover `SerialCorr` indices 1 to 24, with the columns offset
         ' by 8 and 16. For example, row 3 shows values 3, 11 and 19.
         For _currentIndex = 1 To 8
            With _results
               AutoReportModule.AppendValues(_currentIndex, _sampleCount, ListSamples.FormatNumberValue(.Mat.SerialCorr(_currentIndex), .Fmt(2)), _sampleCount, _currentIndex + 8, _sampleCount, ListSamples.FormatNumberValue(.Mat.SerialCorr(_currentIndex + 8), .Fmt(2)), _sampleCount, _currentIndex + 16, _sampleCount, ListSamples.FormatNumberValue(.Mat.SerialCorr(_currentIndex + 16), .Fmt(2)), _sampleCount, _header, "", 0)
            End With
         Next _currentIndex
         ' The footnote value starts as the global empty value and stays that way when there are
         ' no non-missing residuals, so the division by zero is never reached.
         _criticalValueText = GlobalSettings.EmptyValue
         With _results
            ' The critical value is 2 over the square root of the count. For example, 100
            ' residuals give 2/10 = 0.2, formatted with `Fmt(2)`.
            If .NumNoMissResid > 0 Then _criticalValueText = ListSamples.FormatNumberValue(2 / Sqrt(.NumNoMissResid), .Fmt(2))
         End With
         AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1267601) & _criticalValueText & StringTable.ReadString(201514), 0, _header, 0)

         ' Columns 1, 3 and 5 are left-justified before the whole block is laid out centered.
         AutoReportModule.SetColumnJustifications({1, 3, 5}, MatrixPrintHelpers.Defaults.Left, _header)
         AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
         AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267771), 0, _header)


      End With

      With _results
         ' `DW.MaxN` is reset from the global row limit on every call. When `.N` is larger, a
         ' blank line and a message quoting both numbers are written, and the method exits before
         ' `FillDesignMatrix` and the probability rows run.
         .DW.MaxN = GlobalSettings.MaximumRowHeight
         If .DW.MaxN < .N Then
            AutoReportModule.AppendFormattedNumber("", 0, _header, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & GlobalSettings.MaximumRowHeight & StringTable.ReadString(1160339) & .N & StringTable.ReadString(201514), 0, _header, 3)

            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Exit Sub
         End If
         SolverRoutines.FillDesignMatrix(0, _results)
         MaxLag = .FmtV(12)
         ' `MaxLag` is 0 if either `FmtV(8)` or `FmtV(12)` is 0, otherwise the larger of the two.
         ' For example, 3 and 5 give 5.
         If .FmtV(8) = 0 Then
            MaxLag = 0
         Else
            If .FmtV(12) = 0 Then
               MaxLag = 0
            Else
               MaxLag = .FmtV(12)
               If .FmtV(8) > .FmtV(12) Then MaxLag = .FmtV(8)
            End If
         End If
      End With

      AutoReportModule.Invoke("", 0, StringTable.ReadString(1267854), 0, "", 0, "", 0, _header)
      AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _header)

      AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _results.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _header)

      With _results
         ' A negative probability produces a blank label. A probability below `AlphaAssumptions`
         ' gets one label, and any other value gets the alternative label.
         If .DW.PosProb < 0.0 Then
            _freqLabel = ""
         ElseIf .DW.PosProb < .AlphaAssumptions Then
            _freqLabel = StringTable.ReadString(202321)
         Else
            _freqLabel = StringTable.ReadString(202328)
         End If
         ' Both rows repeat the same `DW.DW` value with `Fmt(12)`. They differ only in the
         ' probability, shown with `Fmt(8)`, and its label.
         AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(.DW.DW, .Fmt(12)), _sampleCount, ListSamples.FormatNumberValue(.DW.PosProb, .Fmt(8)), _sampleCount, _freqLabel, 0, _header, "", 0)

         ' The same three-way labelling is applied to `DW.NegProb`, reusing `_freqLabel` after the
         ' first row has consumed it.
         If .DW.NegProb < 0.0 Then
            _freqLabel = ""
         ElseIf .DW.NegProb < .AlphaAssumptions Then
            _freqLabel = StringTable.ReadString(202321)
         Else
            _freqLabel = StringTable.ReadString(202328)
         End If
         AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(.DW.DW, .Fmt(12)), _sampleCount, ListSamples.FormatNumberValue(.DW.NegProb, .Fmt(8)), _sampleCount, _freqLabel, 0, _header, "", 0)

         AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _header)
         AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

      End With
   End Sub

   Private Sub WriteMeanTable()
      With _panel
         StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(715283))
      End With

      Dim WidthLab As Integer = RegressionEngine.CountLongLabels(_results.MC, 1, _results.Mdl.XLab, _results.SkipChars)
      ' `HeaderCount` is zeroed so that the title and column headings are emitted only before the
      ' first row. When `.MC` is 0, no header or rows are written and only the layout call runs.
      HeaderCount = 0
      With _results

         For _currentIndex = 1 To .MC
            ' A fresh seven-slot array is allocated per row. Slot 0 is left unused, and
            ' `AddModelRow` is told there are 6 values.
            ReDim _rowValues(6)
            If HeaderCount = 0 Then
               AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _header)
               AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, _header)
               AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _header)
            End If
            _rowValues(1) = .Mdl.XLab(_currentIndex)
            _rowValues(2) = .N
            _rowValues(3) = ListSamples.FormatNumberValue(.Mat.Mean(_currentIndex), .Fmt(5))
            ' `IR` and `IC` at the diagonal position give the `ScaledMatrix` cell used for this
            ' variable's spread.
            _groupId = .IR(_currentIndex, _currentIndex)
            _columnCount = .IC(_currentIndex, _currentIndex)
            ' The spread is the square root of the cell divided by `.N − 1`. For example, 18 with
            ' `.N = 10` gives √2 ≈ 1.414. A non-positive cell or `.N` of 1 or less stores
            ' -1.7E+308 instead of a formatted string.
            If .Mat.ScaledMatrix(_groupId, _columnCount) > 0.0 And .N > 1 Then
               _rowValues(4) = ListSamples.FormatNumberValue(Sqrt(Abs(.Mat.ScaledMatrix(_groupId, _columnCount) / (.N - 1))), .Fmt(9))
            Else
               _rowValues(4) = -1.7E+308
            End If
            ' Minimum and maximum both use `Fmt(14)`.
            _rowValues(5) = ListSamples.FormatNumberValue(.Mat.MinHold(_currentIndex), .Fmt(14))
            _rowValues(6) = ListSamples.FormatNumberValue(.Mat.MaxHold(_currentIndex), .Fmt(14))
            AutoReportModule.AddModelRow(6, .SkipChars, _rowValues, _sampleCount, _header)
            HeaderCount = HeaderCount + 1
         Next _currentIndex

      End With
      ' Layout is applied once, after every row has been added.
      AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
   End Sub

End Class
End Namespace
