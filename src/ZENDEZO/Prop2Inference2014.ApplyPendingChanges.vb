' Writes one section of a hypothesis report as ten groups of rows. It calls
' Reporting.HypothesisReport.BuildReportRow once for each line whose ShowLine flag in _choiceFlags
' is set. Before each group, the shared field _choiceFlags.ColNumSkipped is set back to 0. After
' the group, a spacer is written through Reporting.AutoReportModule.ApplyKeepTogetherLayout only
' if that field equals exactly 1. No result of the row calls is kept: each call gets the same
' _choiceFlags, _bootSettings and _exportOptions objects. BuildReport runs once, inside the first
' group, right after row 69.
Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

    ''' <summary>
    ''' Builds this section group by group. Each group resets the skip counter, adds every selected
    ''' line through BuildReportRow in a fixed order, and then writes at most one spacer row. A line
    ''' counts as selected when its flag holds any nonzero value, not only 1.
    ''' </summary>
    Private Sub ApplyPendingChanges()

        ' LineNumber is a local value. The only state carried from one group to the next is held
        ' in _choiceFlags, and this method touches just its ColNumSkipped field.
        Dim LineNumber As Integer = 8

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '00
        If _choiceFlags.ShowLine61 <> 0 Then
            ' LineNumber is assigned right before every call. Each row is therefore built with the
            ' number set in its own block, never with a value left over from an earlier block or
            ' from the starting value.
            LineNumber = 61
            ' Every row call passes the same three objects. The line number is the only argument
            ' that differs from one call to the next.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '01
        If _choiceFlags.ShowLine62 <> 0 Then
            LineNumber = 62
            ' Flags are tested one by one, so any mix of lines can appear. With only ShowLine61
            ' and ShowLine63 nonzero, rows 61 and 63 are built, and 62 and 64 to 69 are skipped.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '02
        If _choiceFlags.ShowLine63 <> 0 Then
            LineNumber = 63
            ' Each line in this first group has its own test. A zero flag skips just that row, and
            ' the group's spacer check still runs afterward.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '03
        If _choiceFlags.ShowLine64 <> 0 Then
            LineNumber = 64
            ' The order within a group is fixed by the order of these blocks. Row 64 always
            ' follows 63 when both are selected.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '04
        If _choiceFlags.ShowLine65 <> 0 Then
            LineNumber = 65
            ' Within the first group the numbers run 61 to 69 with no gaps, so the block labels 00
            ' to 08 match the line numbers in order.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '05
        If _choiceFlags.ShowLine66 <> 0 Then
            LineNumber = 66
            ' A selected row here goes to the same report state as every other row, through
            ' _exportOptions and the other two shared objects.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '06
        If _choiceFlags.ShowLine67 <> 0 Then
            LineNumber = 67
            ' Row 67 is built only from inside this block. No later group calls BuildReportRow
            ' with 67, so clearing ShowLine67 removes it from the section.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '07
        If _choiceFlags.ShowLine68 <> 0 Then
            LineNumber = 68
            ' This is the last row of the first group that has no extra call after it.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '08
        If _choiceFlags.ShowLine69 <> 0 Then
            LineNumber = 69
            ' Row 69 closes the first group and is the only row in this method followed by a
            ' second call.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
            ' BuildReport runs only when ShowLine69 is nonzero. It runs after row 69 is built and
            ' before the first group's spacer check. If it is moved below that check, it runs
            ' after the spacer decision has already been made.
            BuildReport()
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '09a 
        If _choiceFlags.ShowLine80 <> 0 Then
            ' Rows are written in call order, not line number order. After 61 to 69 come 80-81,
            ' 85-86, 90-91, 153-158, 169-174, 121-126, 137-142, 105-110, and finally 95-100.
            ' Moving a block here moves its rows, and its spacer, to a new place in the report.
            LineNumber = 80
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------
        '09b
        If _choiceFlags.ShowLine81 <> 0 Then
            LineNumber = 81
            ' Worked case: if ShowLine80 and ShowLine81 are both 0, neither call runs.
            ' ColNumSkipped stays at the 0 set just before the group, and no spacer is written.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        ' This spacer call uses the same arguments as the call after every other group, so spacer
        ' rows look the same throughout the section. Changing the arguments in only one place
        ' makes that group's spacer differ from the rest.
        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '10a
        If _choiceFlags.ShowLine85 <> 0 Then
            ' The reset just above must come before the group's first row. Without it, the value
            ' left by group 80-81 would carry into this group's spacer check.
            LineNumber = 85
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------
        '10b
        If _choiceFlags.ShowLine86 <> 0 Then
            LineNumber = 86
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '11a
        If _choiceFlags.ShowLine90 <> 0 Then
            LineNumber = 90
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------
        '11b
        If _choiceFlags.ShowLine91 <> 0 Then
            LineNumber = 91
            ' Row 91 closes the last of the three two-line groups. The six-line groups follow.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '12a
        If _choiceFlags.ShowLine153 <> 0 Then
            ' Groups 12 to 17 each hold six consecutive line numbers, for example 153 to 158 here.
            ' The groups themselves are not in numeric order, so adding a line means editing the
            ' block where its group sits, not the block with the nearest number.
            LineNumber = 153
            ' Row 153 is the first of six blocks tested one after another. Up to six rows can be
            ' written before this group's spacer check.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------
        '12b
        If _choiceFlags.ShowLine154 <> 0 Then
            LineNumber = 154
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------
        '12c
        If _choiceFlags.ShowLine155 <> 0 Then
            LineNumber = 155
            ' Blocks 12a to 12f hold the numbers 153 to 158 in order, so each block's letter
            ' matches its offset from 153.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------
        '12d
        If _choiceFlags.ShowLine156 <> 0 Then
            LineNumber = 156
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-------------------------------------------------------------
        '12e
        If _choiceFlags.ShowLine157 <> 0 Then
            LineNumber = 157
            ' Any subset of 153 to 158 may be selected. The rows that are written keep their
            ' relative order.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------
        '12f
        If _choiceFlags.ShowLine158 <> 0 Then
            LineNumber = 158
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '13a
        If _choiceFlags.ShowLine169 <> 0 Then
            LineNumber = 169
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------
        '13b
        If _choiceFlags.ShowLine170 <> 0 Then
            LineNumber = 170
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------
        '13c
        If _choiceFlags.ShowLine171 <> 0 Then
            LineNumber = 171
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------
        '13d
        If _choiceFlags.ShowLine172 <> 0 Then
            LineNumber = 172
            ' Row 172 is built here only when its flag is nonzero, as with every other row in the
            ' section.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------------------
        '13e
        If _choiceFlags.ShowLine173 <> 0 Then
            LineNumber = 173
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------------------
        '13f
        If _choiceFlags.ShowLine174 <> 0 Then
            LineNumber = 174
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '14a
        If _choiceFlags.ShowLine121 <> 0 Then
            LineNumber = 121
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------------------
        '14b
        If _choiceFlags.ShowLine122 <> 0 Then
            LineNumber = 122
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '------------------------------------------------------
        '14c
        If _choiceFlags.ShowLine123 <> 0 Then
            LineNumber = 123
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-------------------------------------------------------
        '14d
        If _choiceFlags.ShowLine124 <> 0 Then
            LineNumber = 124
            ' Row 124 sits in the middle of group 121 to 126. Removing this block leaves the other
            ' five rows in place and in the same order.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------------------
        '14e
        If _choiceFlags.ShowLine125 <> 0 Then
            LineNumber = 125
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------------------
        '14f
        If _choiceFlags.ShowLine126 <> 0 Then
            LineNumber = 126
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '15a
        If _choiceFlags.ShowLine137 <> 0 Then
            LineNumber = 137
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------------------
        '15b
        If _choiceFlags.ShowLine138 <> 0 Then
            LineNumber = 138
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------------
        '15c
        If _choiceFlags.ShowLine139 <> 0 Then
            LineNumber = 139
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-------------------------------------------------------
        '15d
        If _choiceFlags.ShowLine140 <> 0 Then
            LineNumber = 140
            ' Row 140 is the fourth possible row of its group. A spacer, if one is written, comes
            ' only after row 142's block has been tested.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------------------
        '15e
        If _choiceFlags.ShowLine141 <> 0 Then
            LineNumber = 141
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------------------
        '15f
        If _choiceFlags.ShowLine142 <> 0 Then
            LineNumber = 142
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '16a
        If _choiceFlags.ShowLine105 <> 0 Then
            LineNumber = 105
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '------------------------------------------------------
        '16b
        If _choiceFlags.ShowLine106 <> 0 Then
            LineNumber = 106
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '--------------------------------------------------------
        '16c
        If _choiceFlags.ShowLine107 <> 0 Then
            LineNumber = 107
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-----------------------------------------------------------
        '16d
        If _choiceFlags.ShowLine108 <> 0 Then
            LineNumber = 108
            ' Row 108 is tested on its own flag. Selecting it does not depend on whether 105 to
            ' 107 were selected.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------------------
        '16e
        If _choiceFlags.ShowLine109 <> 0 Then
            LineNumber = 109
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------
        '16f
        If _choiceFlags.ShowLine110 <> 0 Then
            LineNumber = 110
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        '--Initialize the column
        _choiceFlags.ColNumSkipped = 0

        '17a
        If _choiceFlags.ShowLine95 <> 0 Then
            LineNumber = 95
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------------------
        '17b
        If _choiceFlags.ShowLine96 <> 0 Then
            LineNumber = 96
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-------------------------------------------------------
        '17c
        If _choiceFlags.ShowLine97 <> 0 Then
            LineNumber = 97
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '-------------------------------------------------------
        '17d
        If _choiceFlags.ShowLine98 <> 0 Then
            LineNumber = 98
            ' Row 98 is built only if its flag is nonzero. The remaining rows 99 and 100 are then
            ' tested in turn.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '----------------------------------------------------
        '17e
        If _choiceFlags.ShowLine99 <> 0 Then
            LineNumber = 99
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If
        '---------------------------------------------------------
        '17f
        If _choiceFlags.ShowLine100 <> 0 Then
            LineNumber = 100
            ' Row 100 is the last row this method can write.
            Reporting.HypothesisReport.BuildReportRow(LineNumber, _choiceFlags, _bootSettings, _exportOptions)
        End If

        ' This final spacer check is the last statement in the method, and no reset follows it.
        ' ColNumSkipped is therefore left holding whatever value the group for 95 to 100 produced
        ' when the method returns.
        If _choiceFlags.ColNumSkipped = 1 Then Reporting.AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
