' Writes two report tables for a given look into the shared ReportBuffer: a summary with one row
' per stage up to that look, and a detail table covering every stage through LastIndex. Both
' methods follow the same pattern. On the first loop pass they write a title and column headings,
' then fill RowValues slots 1 to 9 for each row and append them. They count the rows into the
' ByRef rowCount and finish by applying a keep-together layout to the buffer. Both read the _looks
' array and the shared format fields, and the detail table takes reference values from _looks(0).
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv
    ''' <summary>
    ''' Writes one row per stage 1 to lookNumber, and rowCount ends equal to lookNumber. If
    ''' lookNumber is below 1, no title, headings or rows are written, rowCount stays 0, and the
    ''' layout call still runs.
    ''' </summary>
    Private Sub WriteSummaryRows(ByVal lookNumber As Integer, ByRef rowCount As Integer)
        Dim headerWritten As Integer = 0
        rowCount = 0
        For i = 1 To lookNumber
            ' Both tests hold only on the first pass, because afterwards rowCount is at least 1
            ' and headerWritten is 1. The title and the three heading rows therefore appear once,
            ' above the first data row.
            If rowCount = 0 Or headerWritten = 0 Then
                headerWritten = 1
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1120993) + lookNumber.ToString, 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, Reporting.StringTable.ReadString(1139032), 0, "", 0, Reporting.StringTable.ReadString(1139073), 0, "", 0, "", 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(1134505), 0, "", 0, Reporting.StringTable.ReadString(1139116), 0, "", 0, Reporting.StringTable.ReadString(1139157), 0, "", 0, Reporting.StringTable.ReadString(1134696), 0, ReportBuffer)
                Reporting.AutoReportModule.InvokeWithArguments(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1134747), 0, Reporting.StringTable.ReadString(1134752), 0, Reporting.StringTable.ReadString(1139212), 0, Reporting.StringTable.ReadString(1139217), 0, Reporting.StringTable.ReadString(955722), 0, Reporting.StringTable.ReadString(955727), 0, Reporting.StringTable.ReadString(834020), 0, Reporting.StringTable.ReadString(1134793), 0, ReportBuffer)
            End If
            ' Slots 0 and 10 stay empty. Only indexes 1 to 9 are filled through the running
            ' counter j and passed to AppendValues.
            RowValues = New Object(10) {}
            Dim j As Integer = 0
            ' The four count columns come from the selected look's per-stage arrays at index i.
            ' The means, Diff and Dif.StdDev below come instead from stage i's own look object,
            ' _looks(i).
            With _looks(lookNumber)
                j += 1 : RowValues(j) = i.ToString
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(.N1(i), 0)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(.N2(i), 0)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(.EventCount1(i), 0)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(.EventCount2(i), 0)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(_looks(i).M1.Mean, ValueFormat)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(_looks(i).M2.Mean, ValueFormat)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(_looks(i).Diff, ValueFormat)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, ValueFormat)
                rowCount += 1
                Reporting.AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, ReportBuffer, "", 0)
            End With
        Next i
        ' The same layout call and numeric arguments close both tables, so they share one block
        ' layout.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "",
                Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
    ''' <summary>
    ''' Unlike the summary, this loops over every stage up to LastIndex, including stages after
    ''' lookNumber. rowCount therefore ends equal to LastIndex.
    ''' </summary>
    Private Sub WriteDetailRows(ByVal lookNumber As Integer, ByRef rowCount As Integer)
        Dim headerWritten As Integer = 0
        rowCount = 0
        For i = 1 To LastIndex
            If rowCount = 0 Or headerWritten = 0 Then
                headerWritten = 1
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1121083) + lookNumber.ToString, 0, ReportBuffer)
                ' The heading line shows the selected look's InfoMaxVal entry at its own index,
                ' formatted with InfoFormat.
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookNumber).InfoMaxVal(lookNumber), InfoFormat), 0, ReportBuffer,
                        3)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportBuffer, 3)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(13457), 0, Reporting.ListSamples.FormatNumberValue(AccumulatedValue, AccumulatedFormat), 0, ReportBuffer, 3)
                Dim titles1() As String = New String() {Reporting.StringTable.ReadString(525666), Reporting.StringTable.ReadString(1127214), Reporting.StringTable.ReadString(1127237),
                                                  Reporting.StringTable.ReadString(294841), Reporting.StringTable.ReadString(294841), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311),
                                                  Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311)}
                Dim titles2() As String = New String() {Reporting.StringTable.ReadString(525666), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(193437),
                                                  Reporting.StringTable.ReadString(1127214), Reporting.StringTable.ReadString(1127237), Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311),
                                                  Reporting.StringTable.ReadString(121311), Reporting.StringTable.ReadString(121311)}
                Dim titles3() As String = New String() {Reporting.StringTable.ReadString(193426), Reporting.StringTable.ReadString(1122249), Reporting.StringTable.ReadString(1122249),
                                                  Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(193437), Reporting.StringTable.ReadString(1134747), Reporting.StringTable.ReadString(1134752),
                                                  Reporting.StringTable.ReadString(955722), Reporting.StringTable.ReadString(955727)}
                Reporting.AutoReportModule.InvokeWithArguments(titles1(0), 0, titles1(1), 0, titles1(2), 0, titles1(3), 0, titles1(4), 0, titles1(5), 0, titles1(6), 0, titles1(7), 0, titles1(8), 0, ReportBuffer)
                Reporting.AutoReportModule.InvokeWithArguments(titles2(0), 0, titles2(1), 0, titles2(2), 0, titles2(3), 0, titles2(4), 0, titles2(5), 0, titles2(6), 0, titles2(7), 0, titles2(8), 0, ReportBuffer)
                Reporting.AutoReportModule.InvokeWithArguments(titles3(0), 0, titles3(1), 0, titles3(2), 0, titles3(3), 0, titles3(4), 0, titles3(5), 0, titles3(6), 0, titles3(7), 0, titles3(8), 0, ReportBuffer)
            End If
            RowValues = New Object(10) {}
            Dim j As Integer = 0
            With _looks(lookNumber)
                Dim prefix As String
                ' Rows for stages beyond the selected look get this marker in front of their
                ' look-specific values. Earlier or current stages get no prefix.
                If i > lookNumber Then prefix = Reporting.StringTable.ReadString(195739) Else prefix = ""
                j += 1 : RowValues(j) = i.ToString
                ' The second column always comes from _looks(0), so the reference proportions
                ' appear unmarked in every row.
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), PropsFormat)
                ' This case applies only to the final row of the final table, when the current
                ' look is also the last one. Its cell is the ratio of the last look's InfoVal to
                ' _looks(0).InfoVal at LastIndex, with the marker prefixed. For example, 180 / 200
                ' gives 0.9.
                If lookNumber = LastIndex And i = LastIndex And LastIndex = CurrentLook Then
                    j += 1 : RowValues(j) = Reporting.StringTable.ReadString(195739) & Reporting.ListSamples.FormatNumberValue(_looks(LastIndex).InfoVal(LastIndex) / _looks(0).InfoVal(LastIndex), PropsFormat)
                Else
                    j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsFormat)
                End If
                ' This large negative value is what gets formatted when the guard below fails.
                ' That happens when the reference InfoMaxVal(i) is not positive or InfoPropsAct(i)
                ' is negative.
                Dim scaledInfo As Double = -1.7E+308
                ' Scales the reference proportion at stage i by the reference maximum of the
                ' selected look. For example, 0.5 × 200 gives 100. The guard checks InfoMaxVal at
                ' index i, while the product uses the entry at lookNumber. VB's And evaluates both
                ' comparisons in every case.
                If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then scaledInfo = _looks(0).InfoPropsAct(i) * Me._looks(0).InfoMaxVal(lookNumber)
                j += 1 : RowValues(j) = Reporting.ListSamples.FormatNumberValue(scaledInfo, InfoFormat)
                j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.InfoVal(i), InfoFormat)
                j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.N1(i), CountFormat)
                j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.N2(i), CountFormat)
                j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.Sig1Stg(i), ValueFormat)
                j += 1 : RowValues(j) = prefix & Reporting.ListSamples.FormatNumberValue(.Sig2Stg(i), ValueFormat)
                rowCount += 1
                Reporting.AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, ReportBuffer, "", 0)
            End With
        Next i
        ' An interim look gets one footer. The last look gets a different footer only when it is
        ' also CurrentLook. In any other case, no footer is added.
        If lookNumber < LastIndex Then
            Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1121286), 0, ReportBuffer, 0)
        Else
            If lookNumber = LastIndex And LastIndex = CurrentLook Then Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1121321), 0, ReportBuffer, 0)
        End If
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "",
                Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
