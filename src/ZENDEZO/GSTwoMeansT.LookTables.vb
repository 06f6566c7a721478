' Writes two tables for one look into the shared _report through AutoReportModule. Each method
' prints a header block on its first row and then fills the shared RowBuffer one column at a time.
' It appends each row and finally applies the keep-together layout to the finished block. The
' summary table covers stages 1 to lookIndex, while the group table covers every stage up to
' MaxStageIndex and marks stages after lookIndex. Both methods reset rowCount and hand back the
' number of rows appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

#Region " Global Variables "

#End Region

#Region " RTF Strings "
#End Region
#Region " Global Objects "
#End Region

#Region " Global Variables "

#End Region
#Region " Global Arrays for Tables "
#End Region

    ''' <summary>
    ''' Appends one row per stage from 1 to lookIndex. If lookIndex is below 1 the loop does not
    ''' run, so no header or rows are written and rowCount stays 0, but the layout call still runs.
    ''' </summary>
    Private Sub WriteSummaryTable(ByVal lookIndex As Integer, ByRef rowCount As Integer)
        Dim stage As Integer
        Dim headerDone As Integer = 0
        rowCount = 0
        For stage = 1 To lookIndex
            ' This is true only on the first pass, because both flags change during that pass, so
            ' the title and the two header lines are written exactly once.
            If rowCount = 0 Or headerDone = 0 Then
                headerDone = 1
                AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1120993) + lookIndex.ToString), 0, _report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1134574), 0, "", 0, StringTable.ReadString(1134613), 0, "", 0, StringTable.ReadString(1134696), 0, _report)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, StringTable.ReadString(1134770), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _report)
            End If

            ' Each row gets a fresh 11-slot array (indexes 0 to 10). Because col is incremented
            ' before each write, slot 0 is never used and the nine values land in slots 1 to 9.
            ReDim RowBuffer(10)

            Dim col As Integer = 0

            col = col + 1
            RowBuffer(col) = stage.ToString
            col = col + 1
            ' Sample sizes come from the requested look's per-stage arrays, while the means and
            ' standard deviations below come from the look object of the row's own stage.
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(lookIndex).N1(stage), 0)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(lookIndex).N2(stage), 0)

            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).M1.Mean, _meanFormat)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).M2.Mean, _meanFormat)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).M1.StdDev, _stdDevFormat)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).M2.StdDev, _stdDevFormat)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).Diff, _meanFormat)
            col = col + 1
            RowBuffer(col) = ListSamples.FormatNumberValue(_looks(stage).Dif.StdDev, _stdDevFormat)

            rowCount = rowCount + 1
            AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, _report, "", 0)
        Next


        ' This must follow the last AppendValues so that the layout covers the whole header and
        ' all the rows.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    Private Sub WriteGroupTable(ByVal lookIndex As Integer, ByRef rowCount As Integer)
        Dim stage As Integer
        Dim headerDone As Integer = 0
        rowCount = 0
        ' Unlike the summary table, this loop always runs to MaxStageIndex, so stages not yet
        ' reached by this look still get a row.
        For stage = 1 To MaxStageIndex
            If rowCount = 0 Or headerDone = 0 Then
                headerDone = 1
                AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1121083) + lookIndex.ToString), 0, _report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), MaxValFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulatedValue, PowerFormat), 0, _report, 3)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121140), 0, "", 0, "", 0, _report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121193), 0, "", 0, StringTable.ReadString(1121230), 0, _report)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(847122), 0, _report)
            End If

            ReDim RowBuffer(10)

            Dim col As Integer = 0

            Dim marker As String
            With _looks
                ' Stages after lookIndex get a prefix string on the columns taken from this look.
                ' The stage number and the _looks(0) columns never get it. For example, with
                ' lookIndex 2 and MaxStageIndex 4, rows 3 and 4 are prefixed.
                If stage > lookIndex Then
                    marker = StringTable.ReadString(195739)
                Else
                    marker = ""
                End If

                col = col + 1
                RowBuffer(col) = stage.ToString

                col = col + 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(stage), ValFormat)

                '>>Special for powers of Diff versus Scaling
                If lookIndex = MaxStageIndex And stage = MaxStageIndex And MaxStageIndex = TopStageCount Then
                    col = col + 1
                    ' This cell divides the final look's InfoVal at the last stage by the
                    ' _looks(0) InfoVal at that stage, and it always carries the prefix, even
                    ' though this stage is not after lookIndex.
                    RowBuffer(col) = StringTable.ReadString(195739) + ListSamples.FormatNumberValue(_looks(MaxStageIndex).InfoVal(MaxStageIndex) / _looks(0).InfoVal(MaxStageIndex), ValFormat)
                Else
                    col = col + 1
                    RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(stage), ValFormat)
                End If


                Dim infoValue As Double
                ' This near-minimum Double is written when the guard below fails, that is, when
                ' InfoMaxVal at this stage is not positive or the proportion is negative.
                infoValue = -1.7E+308
                If _looks(0).InfoMaxVal(stage) > 0# And _looks(0).InfoPropsAct(stage) >= 0# Then
                    ' The test reads InfoMaxVal at the stage index, but the multiplier is the
                    ' lookIndex entry. For example, a proportion of 0.5 and InfoMaxVal(lookIndex)
                    ' of 12 gives 6.
                    infoValue = _looks(0).InfoPropsAct(stage) * _looks(0).InfoMaxVal(lookIndex)
                End If

                col = col + 1
                RowBuffer(col) = ListSamples.FormatNumberValue(infoValue, MaxValFormat)
                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).InfoVal(stage), MaxValFormat)

                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).N1(stage), _nFormat)
                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).N2(stage), _nFormat)

                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).Sig1Stg(stage), _stdDevFormat)
                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).Sig2Stg(stage), _stdDevFormat)
                col = col + 1
                RowBuffer(col) = marker + ListSamples.FormatNumberValue(_looks(lookIndex).df(stage), _dfFormat)
            End With

            rowCount = rowCount + 1
            ' This table fills and appends ten columns, one more than the summary table.
            AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, _report, "", 0)

        Next
        ' Earlier looks get one footer. The final look gets the other footer only when
        ' MaxStageIndex equals TopStageCount, and otherwise no footer is added.
        If lookIndex < MaxStageIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _report, 0)
        ElseIf lookIndex = MaxStageIndex And MaxStageIndex = TopStageCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _report, 0)    'Special output of powers versus scaling factor
        End If

        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class

End Namespace
