' Two private routines of the partial class write nine-column tables into the shared Report
' through AutoReportModule, each for a given look number LC_K1. Each writes its title and column
' headers once, before the first row. For every row it refills the class-level _rowValues buffer
' with formatted cells, appends them, and finally applies a fixed keep-together layout to the
' block. The summary table has one row per look up to LC_K1; the info table has one row per group
' across all _groupCount groups and adds a footer chosen by comparing LC_K1 with _groupCount and
' _lastIndex. Both report the number of rows written through the ByRef Wise_Run_Satus, and both
' read statistics from _looks, whose record 0 supplies values shared by every row.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' Wise_Run_Satus is reset here and ends holding the rows appended: LC_K1 when LC_K1 is
    ''' positive, and 0 when LC_K1 is below 1, in which case only the layout call after the loop
    ''' runs.
    ''' </summary>
    Private Sub BuildSummaryRows(ByVal LC_K1 As Integer, ByRef Wise_Run_Satus As Integer)
        Dim Int_Data_Useful As Integer = 0
        Dim LC_Index As Integer

        Wise_Run_Satus = 0

        For LC_Counter As Integer = 1 To LC_K1

            ' Both flags are zero only on the first pass, so the title and headers are written
            ' once; after one row, Int_Data_Useful is 1 and Wise_Run_Satus is at least 1. VB Or
            ' evaluates both sides.
            If (Wise_Run_Satus = 0) Or (Int_Data_Useful = 0) Then
                Int_Data_Useful = 1
                ' The title is a string-table text with the look number appended, so LC_K1 = 3
                ' ends the title with "3".
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & LC_K1.ToString, 0, Report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1134574), 0, _
                                        "", 0, StringTable.ReadString(1134613), 0, "", 0, StringTable.ReadString(1134696), 0, Report)
                ' There are nine header cells, matching the nine values appended for each row
                ' below.
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, _
                                                     StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, _
                                                     StringTable.ReadString(1134770), 0, StringTable.ReadString(1134783), 0, _
                                                     StringTable.ReadString(1134788), 0, StringTable.ReadString(834020), 0, _
                                                     StringTable.ReadString(1134793), 0, Report)
            End If
            ' ReDim without Preserve makes a fresh 11-slot array for every row, so no cell carries
            ' over from the previous row; slots 1 to 9 are filled, and slots 0 and 10 stay unused.
            ReDim _rowValues(10)
            LC_Index = 0
            With _looks(LC_K1)
                LC_Index += 1
                _rowValues(LC_Index) = LC_Counter.ToString
                LC_Index += 1
                ' The counts come from the LC_K1 record, indexed by the row, while the means,
                ' standard deviations and differences below come from each row's own
                ' _looks(LC_Counter) record.
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(.N1(LC_Counter), 0)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(.N2(LC_Counter), 0)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).M1.Mean, DiffFormatString)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).M2.Mean, DiffFormatString)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).M1.StdDev, _stdDevFormat)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).M2.StdDev, _stdDevFormat)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).Diff, DiffFormatString)
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(LC_Counter).Dif.StdDev, _stdDevFormat)
            End With
            ' The count rises before the append, so the header test on the next pass sees a
            ' nonzero value.
            Wise_Run_Satus += 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _
                                          _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _
                                          _rowValues(9), 0, Report, "", 0)
        Next
        ' This runs once, after all rows, on the whole block this call wrote.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _
                                                 Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' One row is written per group, 1 to _groupCount, regardless of LC_K1. Wise_Run_Satus ends
    ''' equal to _groupCount, or 0 when _groupCount is below 1.
    ''' </summary>
    Private Sub BuildInfoRows(ByVal LC_K1 As Integer, ByRef Wise_Run_Satus As Integer)
        Dim Int_Data_Useful As Integer = 0
        Dim LC_Index As Integer
        Dim AL_Head3() As String
        Dim AL_Head2() As String
        Dim AL_Head1() As String
        Dim LC_Value As Double
        Dim LC_Satus As String

        Wise_Run_Satus = 0

        For LC_Counter As Integer = 1 To _groupCount
            If (Wise_Run_Satus = 0) Or (Int_Data_Useful = 0) Then
                Int_Data_Useful = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & LC_K1.ToString, 0, Report)
                ' The preamble shows InfoMaxVal(LC_K1) of the LC_K1 record, AltHypoStr of record
                ' 0, and _accumulator.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(LC_K1).InfoMaxVal(LC_K1), _decimalFormatA), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Report, 3)
                ' Each column's header reads down through AL_Head1, AL_Head2 and AL_Head3 at the
                ' same index; all three hold nine entries to match the nine row values.
                AL_Head1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), _
                                         StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), _
                                         StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                AL_Head2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), _
                                         StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), _
                                         StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                AL_Head3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), _
                                         StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747), _
                                         StringTable.ReadString(1134752), StringTable.ReadString(1134810), StringTable.ReadString(1134815)}
                AutoReportModule.InvokeWithArguments(AL_Head1(0), 0, AL_Head1(1), 0, AL_Head1(2), 0, AL_Head1(3), 0, AL_Head1(4), 0, _
                                                     AL_Head1(5), 0, AL_Head1(6), 0, AL_Head1(7), 0, AL_Head1(8), 0, Report)
                AutoReportModule.InvokeWithArguments(AL_Head2(0), 0, AL_Head2(1), 0, AL_Head2(2), 0, AL_Head2(3), 0, AL_Head2(4), 0, _
                                                     AL_Head2(5), 0, AL_Head2(6), 0, AL_Head2(7), 0, AL_Head2(8), 0, Report)
                AutoReportModule.InvokeWithArguments(AL_Head3(0), 0, AL_Head3(1), 0, AL_Head3(2), 0, AL_Head3(3), 0, AL_Head3(4), 0, _
                                                     AL_Head3(5), 0, AL_Head3(6), 0, AL_Head3(7), 0, AL_Head3(8), 0, Report)
            End If
            ReDim _rowValues(10)
            LC_Index = 0
            With _looks(LC_K1)
                ' LC_Satus is a marker prefix for groups after the current look and is empty for
                ' groups up to LC_K1; most later cells in the row are prefixed with it.
                If (LC_Counter > LC_K1) Then
                    LC_Satus = StringTable.ReadString(195739)
                Else
                    LC_Satus = ""
                End If
                LC_Index += 1
                _rowValues(LC_Index) = LC_Counter.ToString
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(LC_Counter), _decimalFormatB)
                ' Only the last row of the final look, and only when _groupCount equals
                ' _lastIndex, shows a ratio, always prefixed with the marker text. For example,
                ' InfoVal 2.5 on record _groupCount over 5.0 on record 0 gives 0.5. Every other
                ' row shows InfoPropsAct from the LC_K1 record.
                If LC_K1 = _groupCount And LC_Counter = _groupCount And _groupCount = _lastIndex Then
                    LC_Index += 1
                    _rowValues(LC_Index) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _decimalFormatB)
                Else
                    LC_Index += 1
                    _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(.InfoPropsAct(LC_Counter), _decimalFormatB)
                End If
                ' The sentinel stays unless record 0 has a positive InfoMaxVal and a non-negative
                ' InfoPropsAct for this group. When both hold, the proportion is scaled by record
                ' 0's InfoMaxVal at LC_K1, so 0.25 × 400 gives 100. The test reads index
                ' LC_Counter, but the scale reads index LC_K1.
                LC_Value = -1.7E+308
                If _looks(0).InfoMaxVal(LC_Counter) > 0 And _looks(0).InfoPropsAct(LC_Counter) >= 0 Then
                    LC_Value = _looks(0).InfoPropsAct(LC_Counter) * _looks(0).InfoMaxVal(LC_K1)
                End If
                LC_Index += 1
                _rowValues(LC_Index) = ListSamples.FormatNumberValue(LC_Value, _decimalFormatA)
                LC_Index += 1
                _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(.InfoVal(LC_Counter), _decimalFormatA)
                LC_Index += 1
                _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(.N1(LC_Counter), _nFormat)
                LC_Index += 1
                _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(.N2(LC_Counter), _nFormat)
                LC_Index += 1
                ' Sig1K(0) and Sig2K(0) of record 0 give the same two cells on every row.
                _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(_looks(0).Sig1K(0), _stdDevFormat)
                LC_Index += 1
                _rowValues(LC_Index) = LC_Satus & ListSamples.FormatNumberValue(_looks(0).Sig2K(0), _stdDevFormat)
            End With
            Wise_Run_Satus += 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _
                                          _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _
                                          _rowValues(9), 0, Report, "", 0)
        Next
        ' One footer text is used while groups remain after LC_K1, and another when LC_K1 is the
        ' last group and _groupCount equals _lastIndex. In every other case no footer is added.
        If LC_K1 < _groupCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Report, 0)
        ElseIf LC_K1 = _groupCount And _groupCount = _lastIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Report, 0)
        End If
        ' The layout arguments are identical to those used for the summary table.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _
                                                 Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
