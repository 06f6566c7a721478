' Turns the flag fields of _choiceFlags into rows of a hypothesis report, using the shared
' _bootSettings and _exportOptions. ProcessOptions walks the flags in fixed groups and asks
' HypothesisReport.BuildReportRow for one numbered row per nonzero flag. Before each group it
' clears _choiceFlags.Prob, and after the group it checks whether Prob is 1 to decide on a layout
' call. In the first group, a nonzero TotalSuccesses flag also runs BuildReport, which adds a
' footer built from the boot settings. SumArray is a small integer-summing helper.
#Region "Imports"
Imports Reporting
#End Region


Namespace ZENDEZO
    Partial Public NotInheritable Class Prop2Inference2014

#Region "Variable Declarations"
#End Region

#Region "Support Functions"

        ''' <summary>
        ''' Adds up every element of values in index order, for example {2, 3, 5} gives 10. An empty
        ''' array gives 0. Under Visual Basic's default overflow checking, a total outside the
        ''' Integer range raises an OverflowException.
        ''' </summary>
        Private Function SumArray(values As Integer()) As Integer
            Dim n, i, Sum As Integer
            ' Count() here is the LINQ extension on the array, so passing Nothing raises
            ' ArgumentNullException before any summing starts.
            n = values.Count()
            Sum = 0
            ' When n is 0 the range is 0 To -1, so the loop body never runs and the 0 set just
            ' above is returned.
            For i = 0 To n - 1
                Sum += values(i)
            Next
            Return Sum
        End Function

#End Region

#Region "Two Groups - Data Summary"
        ''' <summary>
        ''' Rows are emitted in the order of the If statements, not in numeric order. For example,
        ''' the Total flag's row 76 comes before the Proportion flag's row 70. Each flag is tested
        ''' only for being nonzero, so any nonzero value produces exactly one row.
        ''' </summary>
        Private Sub ProcessOptions()
            ' Prob is cleared before every group so the check after the group reacts only to the
            ' calls made inside that group. Without this, a 1 left over from an earlier group
            ' would trigger layout for a group that produced nothing.
            _choiceFlags.Prob = 0
            If _choiceFlags.Total <> 0 Then HypothesisReport.BuildReportRow(76, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Successes <> 0 Then HypothesisReport.BuildReportRow(77, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Proportion <> 0 Then HypothesisReport.BuildReportRow(70, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.TotalProportion <> 0 Then HypothesisReport.BuildReportRow(71, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.SuccessProportion <> 0 Then HypothesisReport.BuildReportRow(72, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Percent <> 0 Then HypothesisReport.BuildReportRow(73, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.TotalPercent <> 0 Then HypothesisReport.BuildReportRow(74, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.SuccessPercent <> 0 Then HypothesisReport.BuildReportRow(75, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.TotalTotal <> 0 Then HypothesisReport.BuildReportRow(78, _choiceFlags, _bootSettings, _exportOptions)
            ' TotalSuccesses is the only flag here that does more than add a row.
            If _choiceFlags.TotalSuccesses <> 0 Then
                HypothesisReport.BuildReportRow(79, _choiceFlags, _bootSettings, _exportOptions)
                ' BuildReport runs right after row 79 and before this group's Prob check, so its
                ' footer text is added while the first group is still open.
                BuildReport()
            End If
            ' The same layout call, with identical arguments, follows every group except the Comp
            ' group. Any change to these margins or sizes has to be made at each copy to keep the
            ' groups consistent.
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' Reset again so the conditional group below starts from 0 regardless of the first
            ' group's outcome.
            _choiceFlags.Prob = 0
            If _choiceFlags.CondTotal <> 0 Then HypothesisReport.BuildReportRow(82, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CondProportion <> 0 Then HypothesisReport.BuildReportRow(83, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CondPercent <> 0 Then HypothesisReport.BuildReportRow(84, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            If _choiceFlags.ContTotal <> 0 Then HypothesisReport.BuildReportRow(87, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ContProportion <> 0 Then HypothesisReport.BuildReportRow(88, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ContPercent <> 0 Then HypothesisReport.BuildReportRow(89, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            If _choiceFlags.CumTotal <> 0 Then HypothesisReport.BuildReportRow(92, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CumProportion <> 0 Then HypothesisReport.BuildReportRow(93, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CumPercent <> 0 Then HypothesisReport.BuildReportRow(94, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            ' The complementary group has four flags, while the groups before it have three each.
            If _choiceFlags.ComplementaryTotal <> 0 Then HypothesisReport.BuildReportRow(159, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ComplementaryProportion <> 0 Then HypothesisReport.BuildReportRow(160, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ComplementaryPercent <> 0 Then HypothesisReport.BuildReportRow(161, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ComplementarySuccessPercent <> 0 Then HypothesisReport.BuildReportRow(162, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            If _choiceFlags.CompLev <> 0 Then HypothesisReport.BuildReportRow(175, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CompProp <> 0 Then HypothesisReport.BuildReportRow(176, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CompPerc <> 0 Then HypothesisReport.BuildReportRow(177, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CompOppLev <> 0 Then HypothesisReport.BuildReportRow(178, _choiceFlags, _bootSettings, _exportOptions)
            ' This group differs from the others: when Prob is 1, it calls
            ' WriteSectionTitleIfNeeded instead of the keep-together layout.
            If _choiceFlags.Prob = 1 Then AutoReportModule.WriteSectionTitleIfNeeded(_exportOptions)
            ' The reset applies whether or not the section-title call ran, so the level-frequency
            ' group below starts from 0.
            _choiceFlags.Prob = 0
            If _choiceFlags.LevFreq <> 0 Then HypothesisReport.BuildReportRow(127, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.LevPerc <> 0 Then HypothesisReport.BuildReportRow(128, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.OppLevFreq <> 0 Then HypothesisReport.BuildReportRow(129, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.OppLevPerc <> 0 Then HypothesisReport.BuildReportRow(130, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' Each of the remaining groups follows the same pattern: four flags, then the
            ' keep-together layout when Prob is 1.
            _choiceFlags.Prob = 0
            If _choiceFlags.LevFreqCond <> 0 Then HypothesisReport.BuildReportRow(143, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.LevPercCond <> 0 Then HypothesisReport.BuildReportRow(144, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.OppLevFreqCond <> 0 Then HypothesisReport.BuildReportRow(145, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.OppLevPercCond <> 0 Then HypothesisReport.BuildReportRow(146, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            If _choiceFlags.ContLevFreq <> 0 Then HypothesisReport.BuildReportRow(111, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ContLevPerc <> 0 Then HypothesisReport.BuildReportRow(112, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ContOppLevFreq <> 0 Then HypothesisReport.BuildReportRow(113, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.ContOppLevPerc <> 0 Then HypothesisReport.BuildReportRow(114, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            _choiceFlags.Prob = 0
            ' This is the last group. Its layout call is the final step of ProcessOptions, and
            ' nothing clears Prob afterwards, so its value stays as this group left it.
            If _choiceFlags.CumLevFreq <> 0 Then HypothesisReport.BuildReportRow(101, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CumLevPerc <> 0 Then HypothesisReport.BuildReportRow(102, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CumOppLevFreq <> 0 Then HypothesisReport.BuildReportRow(103, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.CumOppLevPerc <> 0 Then HypothesisReport.BuildReportRow(104, _choiceFlags, _bootSettings, _exportOptions)
            If _choiceFlags.Prob = 1 Then AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, _
                                                               "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                               1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

'********************************************************************
'BuildReport()
'********************************************************************
        Private Sub BuildReport()
            ' d collects the whole footer line, and s holds the part that depends on CL_Type.
            Dim d, s As String
            ' Only a CL_Type of 0 selects the first string. Every other value, including
            ' unexpected ones, falls through to the second.
            If _bootSettings.CL_Type = 0 Then
                s = StringTable.ReadString(148695)
            Else
                s = StringTable.ReadString(954008)
            End If
            ' The footer joins, in this order: a table string, s, another table string, the Nb
            ' setting, another table string, and the formatted seed. Reordering the pieces changes
            ' the sentence the reader sees.
            d = StringTable.ReadString(1295328) & s & _
                StringTable.ReadString(954119) & _bootSettings.Nb & StringTable.ReadString(193492) & _
                TextBuilder.FormatSeed(_bootSettings.RandomSeed, _bootSettings.SeedWasGenerated, StringTable.ReadString(566560))
            ' The footer is added to the same _exportOptions that ProcessOptions passes to every
            ' row and layout call, so it joins that output.
            AutoReportModule.AddFooterText(d, 0, _exportOptions, 0)
        End Sub


#End Region

    End Class ' Prop2Inference2014
End Namespace
