' Writes two per-look report tables for a chosen group into ReportSink. WriteMeanTable lists looks
' 1 through Group with sample counts, means, differences and their standard deviations.
' WriteDetailedTable lists every look up to LookCount with information proportions, expected and
' actual information, and sample counts, and marks looks past Group. Each method writes its title
' and headers once before the first row, fills the shared _rowValues buffer for each row, passes
' it to AutoReportModule.AppendValues, then applies the same keep-together layout. Both reset the
' caller's jj and leave it holding the number of rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI


    ''' <summary>
    ''' Rows run from look 1 to Group, so Group 3 gives three rows and jj ends at 3. With Group
    ''' below 1 no header or row is written and jj stays 0, but the layout call still runs.
    ''' </summary>
    Private Sub WriteMeanTable(ByVal Group As Integer, ByRef jj As Integer)

        Dim ModuleNum As Integer
        Dim n As Integer
        Dim IterNum As Integer

        jj = 0
        IterNum = 1
        For j = IterNum To Group
            ' jj is 0 only before the first row, and ModuleNum becomes 1 here, so the title and
            ' header are written once per call.
            If (jj = 0) Or (ModuleNum = 0) Then
                ModuleNum = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & Group.ToString(), 0, ReportSink)

                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, _
                     StringTable.ReadString(193410), 0, _
                     StringTable.ReadString(207229), 0, _
                     StringTable.ReadString(181898), 0, _
                     StringTable.ReadString(1121064), 0, _
                     StringTable.ReadString(423047), 0, ReportSink)

            End If

            ' _rowValues is reallocated to 11 empty slots for each row. Slot 0 stays unused, and
            ' the columns fill slots from 1 upward as n counts.
            ReDim _rowValues(10)
            n = 0


            n = n + 1
            _rowValues(n) = (j).ToString
            n = n + 1
            ' The count column reads the N1 entry for look j from Looks(Group), while the other
            ' columns read Looks(j) itself.
            _rowValues(n) = ListSamples.FormatNumberValue(Looks(Group).N1(j), 0)

            n = n + 1
            _rowValues(n) = ListSamples.FormatNumberValue(Looks(j).M1.Mean, _numberFormat)

            n = n + 1
            _rowValues(n) = ListSamples.FormatNumberValue(Looks(j).M1.StdDev, _sig1KFormat)

            n = n + 1
            _rowValues(n) = ListSamples.FormatNumberValue(Looks(j).Diff, _numberFormat)

            n = n + 1
            _rowValues(n) = ListSamples.FormatNumberValue(Looks(j).Dif.StdDev, _sig1KFormat)


            jj = jj + 1

            ' Only slots 1 to 6 are sent, which matches the six header columns written above.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, ReportSink, "", 0)

        Next j

        ' The layout arguments are the same values as in the call that ends WriteDetailedTable
        ' (1/4 = 0.25, 1/2 = 0.5), so both tables are laid out alike.
        AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    Private Sub WriteDetailedTable(ByVal Group As Integer, ByRef jj As Integer)

        Dim ModuleNum As Integer
        Dim n As Integer
        Dim IterNum As Integer
        Dim Titles1() As String
        Dim Titles2() As String
        Dim Titles3() As String
        Dim ExpectedInfo As Double
        Dim Mark As String

        jj = 0
        IterNum = 1

        ' Unlike WriteMeanTable, rows cover every look up to LookCount whatever Group is. Looks
        ' after Group are flagged through Mark.
        For j = IterNum To LookCount
            If (jj = 0) Or (ModuleNum = 0) Then
                ModuleNum = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & Group.ToString(), 0, ReportSink)
                ' The header block carries the maximum information for Group, then design values
                ' from Looks(0), then RunningTotal.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(Group).InfoMaxVal(Group), _numberFormat2), 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, ReportSink, 3)

                Titles1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), _
                     StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), _
                     StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Titles2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), _
                     StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), _
                     StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Titles3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), _
                     StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), _
                     StringTable.ReadString(1127260)}

                ' Each of the three header rows passes entries 0 to 6, giving seven columns to
                ' match the seven values in each row.
                AutoReportModule.Invoke(Titles1(0), 0, Titles1(1), 0, Titles1(2), 0, Titles1(3), 0, Titles1(4), 0, Titles1(5), 0, Titles1(6), 0, ReportSink)
                AutoReportModule.Invoke(Titles2(0), 0, Titles2(1), 0, Titles2(2), 0, Titles2(3), 0, Titles2(4), 0, Titles2(5), 0, Titles2(6), 0, ReportSink)
                AutoReportModule.Invoke(Titles3(0), 0, Titles3(1), 0, Titles3(2), 0, Titles3(3), 0, Titles3(4), 0, Titles3(5), 0, Titles3(6), 0, ReportSink)

            End If

            ReDim _rowValues(10)
            n = 0
            With Looks(Group)
                ' Mark is the same table string used as the prefix of the final-look ratio below.
                ' It stays empty for looks 1 through Group.
                If j > Group Then
                    Mark = StringTable.ReadString(195739)
                Else
                    Mark = ""
                End If

                n = n + 1
                _rowValues(n) = j.ToString
                n = n + 1
                _rowValues(n) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(j), _propsFormat)
                ' When Group is the last look and LookCount equals _completedStages, the last
                ' row's third column shows the prefixed ratio of Looks(LookCount).InfoVal to
                ' Looks(0).InfoVal at that look. For example, 42 over 40 prints 1.05 in the props
                ' format.
                If Group = LookCount And j = LookCount And LookCount = _completedStages Then
                    n = n + 1
                    _rowValues(n) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(Looks(LookCount).InfoVal(LookCount) / Looks(0).InfoVal(LookCount), _propsFormat)
                Else
                    n = n + 1
                    _rowValues(n) = Mark & ListSamples.FormatNumberValue(.InfoPropsAct(j), _propsFormat)
                End If

                ' -1.7E+308 is printed when the condition below fails. Otherwise the value is the
                ' look's proportion times the Group maximum, for example 0.5 × 40 = 20. The test
                ' reads InfoMaxVal at j, but the product uses InfoMaxVal at Group.
                ExpectedInfo = -1.7E+308
                If Looks(0).InfoMaxVal(j) > 0 And Looks(0).InfoPropsAct(j) >= 0 Then
                    ExpectedInfo = Looks(0).InfoPropsAct(j) * Looks(0).InfoMaxVal(Group)
                End If
                n = n + 1
                _rowValues(n) = ListSamples.FormatNumberValue(ExpectedInfo, _numberFormat2)
                n = n + 1
                _rowValues(n) = Mark & ListSamples.FormatNumberValue(.InfoVal(j), _numberFormat2)
                n = n + 1
                _rowValues(n) = Mark & ListSamples.FormatNumberValue(.N1(j), _n1Format)
                n = n + 1
                ' Every row shows the same Looks(0).Sig1K(0) value, prefixed by Mark.
                _rowValues(n) = Mark & ListSamples.FormatNumberValue(Looks(0).Sig1K(0), _sig1KFormat)
            End With

            jj = jj + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, ReportSink, "", 0)
        Next j

        ' At most one footer is added. One text applies when looks remain after Group, and another
        ' when Group is the final look and all LookCount stages are completed. If Group is the
        ' final look with stages still incomplete, or Group exceeds LookCount, no footer is added.
        If Group < LookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, ReportSink, 0)
        ElseIf Group = LookCount And LookCount = _completedStages Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, ReportSink, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 1 / 4, 1 / 2, 1, 1 / 2, 1 / 2, 1 / 2, 1 / 2, 1 / 4, 1 / 4, 1 / 4, 1 / 2, 1 / 2)

    End Sub


End Class
End Namespace
