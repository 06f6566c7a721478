' Builds rows of a statistics report through AutoReportModule. WriteMainSection walks entries 1 to
' Mode and writes each entry with a positive Indices value as a row: its Names entry, Indices, a
' Heights statistic and that statistic's chi-square upper-tail probability. It splits those rows
' into two tables at Step. WriteHeader emits a ten-column heading, and WriteGroupRow fills the
' matching ten-column row for StepRow. Both row writers fill the shared Records buffer from index
' 1 before passing its cells to AppendValues.
Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver

   ''' <summary>
   ''' Scratch row shared by WriteMainSection and WriteGroupRow. Each method reallocates it, with 7
   ''' or 11 slots, before filling it from index 1, so no cell from an earlier row survives.
   ''' </summary>
   Private Records As Object()

   Private Sub WriteMainSection()
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(32))
      ' Height indexes Names, Indices, Heights and Moments in parallel. For example, with Step = 3
      ' and Mode = 6, entries 1 to 4 form the first table (headers at 1, footer at 4). Entries 5
      ' and 6 form the second table, which is opened at 5 after the first is closed as Continued,
      ' and gets its footer at 6.
      For Height = 1 To Mode
         ' Polls for cancellation on every eighth entry (8, 16, ...) rather than on each one.
         If Height Mod 8 = 0 Then
            ChartHelpers.PollForCancel()
         End If
         ' An entry whose Indices value is zero or less writes nothing, including any headers,
         ' table break or footer tied to its position. If entry Step + 2 is skipped, no second
         ' table is started.
         If Indices(Height) > 0 Then
            If Height = 1 Then
               Order = 1
               ' Order has just been set to 1, so the six-column headers are written, matching
               ' rows that carry the extra Moments pair.
               If Order = 1 Then
                  AutoReportModule.Invoke("", 0, "", 0, _messages(25), 0, _messages(27), 0, _messages(26), 0, _messages(27), 0, ElementKind)
                  AutoReportModule.Invoke(_messages(29), 0, _messages(30), 0, _messages(31), 0, _messages(28), 0, _messages(31), 0, _messages(28), 0, ElementKind)
               Else
                  AutoReportModule.Invoke("", 0, "", 0, _messages(25), 0, _messages(27), 0, ElementKind)
                  AutoReportModule.Invoke(_messages(29), 0, _messages(30), 0, _messages(31), 0, _messages(28), 0, ElementKind)
               End If
            ElseIf Height = [Step] + 2 Then
               ' Closes the first table as a Continued block before the second table's four-column
               ' headers are written.
               AutoReportModule.SetReportTitleOnly(_messages(2), 0, ElementKind)
               AutoReportModule.SetTableSubTitle(StringTable.ReadString(1191764), ElementKind)
               AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Continued, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
               Order = 2
               If Order = 1 Then
                  AutoReportModule.Invoke("", 0, "", 0, _messages(25), 0, _messages(27), 0, _messages(26), 0, _messages(27), 0, ElementKind)
                  AutoReportModule.Invoke(_messages(29), 0, _messages(30), 0, _messages(31), 0, _messages(28), 0, _messages(31), 0, _messages(28), 0, ElementKind)
               Else
                  AutoReportModule.Invoke("", 0, "", 0, _messages(25), 0, _messages(27), 0, ElementKind)
                  AutoReportModule.Invoke(_messages(29), 0, _messages(30), 0, _messages(31), 0, _messages(28), 0, ElementKind)
               End If
            End If
            ' Records(2) also serves as the degrees of freedom for both chi-square probabilities
            ' below.
            Records = New Object(6) {}
            Records(1) = Names(Height)
            Records(2) = Indices(Height)
            Records(3) = ListSamples.FormatNumberValue(Heights(Height), StringTable.ReadString(933700))
            ' Upper-tail probability: one minus the chi-square CDF of the Heights statistic at
            ' Indices degrees of freedom.
            Records(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.ChiSquareCdf(Heights(Height), Indices(Height)), StringTable.ReadString(935199))
            ' Only names containing _messages(75) get the Moments statistic and its probability,
            ' giving six cells instead of four.
            If InStr(Names(Height), _messages(75)) <> 0 Then
               Records(5) = ListSamples.FormatNumberValue(Moments(Height), StringTable.ReadString(933700))
               Records(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.ChiSquareCdf(Moments(Height), Indices(Height)), StringTable.ReadString(935199))
               AutoReportModule.AppendValues(Records(1), 0, Records(2), ValuePrecision, Records(3), ValuePrecision, Records(4), ValuePrecision, Records(5), ValuePrecision, Records(6), ValuePrecision, ElementKind, "", 0)
            Else
               AutoReportModule.AppendValues(Records(1), 0, Records(2), ValuePrecision, Records(3), ValuePrecision, Records(4), ValuePrecision, ElementKind, "", 0)
            End If
            ' Footer placement: _messages(21) ends the first table at entry Step + 1, and the
            ' combined text ends the second table at entry Mode.
            If Height = [Step] + 1 Then
               Order = 1
               If Order = 1 Then
                  AutoReportModule.AddFooterText(_messages(21), 0, ElementKind, 0)
               Else
                  AutoReportModule.AddFooterText(_messages(23) & StringTable.ReadString(50523) & _messages(24), 0, ElementKind, 0)
               End If
            ElseIf Height = Mode Then
               Order = 2
               If Order = 1 Then
                  AutoReportModule.AddFooterText(_messages(21), 0, ElementKind, 0)
               Else
                  AutoReportModule.AddFooterText(_messages(23) & StringTable.ReadString(50523) & _messages(24), 0, ElementKind, 0)
               End If
            End If
         End If
      Next
      ' After the loop, the table still open is closed as the Final block with the same layout
      ' margins.
      AutoReportModule.SetReportTitleOnly(_messages(2), 0, ElementKind)
      AutoReportModule.SetTableSubTitle(StringTable.ReadString(1191857), ElementKind)
      AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Final, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
   End Sub

   Private Sub ResetNotes()
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))
      Code = 0
   End Sub

   ''' <summary>
   ''' Writes the title and two heading rows of ten label/precision pairs each, matching the ten
   ''' cells WriteGroupRow appends per step. Every label passes precision 0.
   ''' </summary>
   Private Sub WriteHeader()
      AutoReportModule.SetReportTitleOnly(_messages(40), 0, ElementKind)
      AutoReportModule.InvokeWithArguments(_messages(41), 0, _messages(43), 0, StringTable.ReadString(934605), 0, _messages(44), 0, _messages(27), 0, _messages(46), 0, StringTable.ReadString(934605), 0, _messages(44), 0, _messages(27), 0, _messages(22), 0, ElementKind)
      AutoReportModule.InvokeWithArguments(_messages(42), 0, _messages(42), 0, _messages(30), 0, _messages(45), 0, _messages(28), 0, _messages(47), 0, _messages(30), 0, _messages(45), 0, _messages(28), 0, _messages(20), 0, ElementKind)
   End Sub

   Private Sub WriteGroupRow()
      ' Slot 0 is unused. StepRow must be a valid index in all nine arrays read below.
      Records = New Object(10) {}
      ' Records(1) holds the step number itself; the other cells are read from the per-step arrays
      ' at that same index.
      Records(1) = StepRow
      Records(2) = BaseSteps(StepRow)
      Records(3) = StepDF(StepRow)
      ' Chi-square values use a different format string than the probabilities in columns 5 and 9.
      Records(4) = ListSamples.FormatNumberValue(StepChiSquares(StepRow), StringTable.ReadString(946159))
      Records(5) = ListSamples.FormatNumberValue(FitProbabilities(StepRow), StringTable.ReadString(935199))
      Records(6) = RemovedTerms(StepRow)
      Records(7) = DFChanges(StepRow)
      Records(8) = ListSamples.FormatNumberValue(ChiSquareChanges(StepRow), StringTable.ReadString(946159))
      Records(9) = ListSamples.FormatNumberValue(ChangeProbabilities(StepRow), StringTable.ReadString(935199))
      Records(10) = StepModels(StepRow)
      ' Columns 1, 6 and 10 (index, header text, code) pass 0 instead of ValuePrecision.
      AutoReportModule.AppendValues(Records(1), 0, Records(2), ValuePrecision, Records(3), ValuePrecision, Records(4), ValuePrecision, Records(5), ValuePrecision, Records(6), 0, Records(7), ValuePrecision, Records(8), ValuePrecision, Records(9), ValuePrecision, Records(10), 0, ElementKind, "", 0)
   End Sub

End Class
End Namespace
