' Writes two report tables for one group of looks into the shared report _heReport, taking its
' figures from the _lookTypes entries. WriteStatsTable writes one row for each look from 1 to
' GroupN. WriteReport writes one row for each look from 1 to LookCount, and rows for looks past
' GroupN get a prefix. Both methods reset LRIdx and write the title and column headers before the
' first row. Each row is built in the shared _rowBuffer and appended, and both methods then end
' with the same keep-together layout call.
Option Strict Off
Option Explicit On

Imports Reporting
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' LRIdx comes back equal to GroupN, the number of rows appended. N1 is read from
    ''' _lookTypes(GroupN), while the means and differences come from each row's own _lookTypes(i).
    ''' </summary>
    Private Sub WriteStatsTable(ByVal GroupN As Integer, ByRef LRIdx As Integer)
        Dim StartTables As Integer
        LRIdx = 0
        Dim i As Integer, j As Integer
        StartTables = 0
        For i = 1 To GroupN
            ' Both counters are zero only before the first row, so the title and header are
            ' written once; Or evaluates both sides, but the result is the same.
            If LRIdx = 0 Or StartTables = 0 Then
                StartTables = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) + GroupN.ToString, 0, _heReport)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(1128357), 0, StringTable.ReadString(1128374), 0, StringTable.ReadString(1128379), 0, StringTable.ReadString(423047), 0, _heReport)
            End If
            ' Reallocating clears the previous row. Slot 0 stays empty because j is incremented
            ' before each store, so values land in slots 1 to 6.
            ReDim _rowBuffer(10)
            j = 0
            With _lookTypes(GroupN)
                j = j + 1 : _rowBuffer(j) = i.ToString
                ' Format 0 is used for the count, while the other numeric columns use
                ' _numberFormat.
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(.N1(i), 0)
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(i).M1.Mean, _numberFormat)
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(i).M2.Mean, _numberFormat)
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(i).Diff, _numberFormat)
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(i).Dif.StdDev, _numberFormat)
            End With
            LRIdx += 1
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _heReport, "", 0)
        Next i
        ' Runs after the loop so the layout covers the title, the header and every row just
        ' appended.
        AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

    ''' <summary>
    ''' LRIdx comes back equal to LookCount. The header's maximum comes from _lookTypes(GroupN), and
    ''' the hypothesis text, NIM and shared proportions come from _lookTypes(0).
    ''' </summary>
    Private Sub WriteReport(ByVal GroupN As Integer, ByRef LRIdx As Integer)
        Dim StartTables As Integer
        Dim i As Integer, j As Integer
        Dim LongCtr As String
        Dim Head1(), Head2(), Head3() As String
        LRIdx = 0
        StartTables = 0
        For i = 1 To LookCount
            If LRIdx = 0 Or StartTables = 0 Then
                StartTables = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) + GroupN.ToString, 0, _heReport)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_lookTypes(GroupN).InfoMaxVal(GroupN), _deltaFormat), 0, _heReport, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_cumulativeValue, _powerFormat), 0, _heReport, 3)
                ' Head1 and Head2 hold nine entries, but only the first seven of each are passed
                ' below, matching the seven values in each row.
                Head1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Head2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Head3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1128374)}
                AutoReportModule.Invoke(Head1(0), 0, Head1(1), 0, Head1(2), 0, Head1(3), 0, Head1(4), 0, Head1(5), 0, Head1(6), 0, _heReport)
                AutoReportModule.Invoke(Head2(0), 0, Head2(1), 0, Head2(2), 0, Head2(3), 0, Head2(4), 0, Head2(5), 0, Head2(6), 0, _heReport)
                AutoReportModule.Invoke(Head3(0), 0, Head3(1), 0, Head3(2), 0, Head3(3), 0, Head3(4), 0, Head3(5), 0, Head3(6), 0, _heReport)
            End If
            ReDim _rowBuffer(10)
            j = 0
            With _lookTypes(GroupN)
                ' Looks beyond GroupN get the prefix on the group-specific columns. For example,
                ' with GroupN 2 and LookCount 4, rows 3 and 4 are prefixed.
                If i > GroupN Then LongCtr = StringTable.ReadString(195739) Else LongCtr = ""
                j = j + 1 : _rowBuffer(j) = i.ToString
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(0).InfoPropsAct(i), _propsActText)
                ' On the last row of the last group, when it is the current stage, this column
                ' holds that group's InfoVal divided by _lookTypes(0)'s InfoVal at that look,
                ' always prefixed. For example, 90 / 100 gives 0.9.
                If GroupN = LookCount And i = LookCount And LookCount = _currentStage Then
                    j = j + 1 : _rowBuffer(j) = StringTable.ReadString(195739) + ListSamples.FormatNumberValue(_lookTypes(LookCount).InfoVal(LookCount) / _lookTypes(0).InfoVal(LookCount), _propsActText)
                Else
                    j = j + 1 : _rowBuffer(j) = LongCtr + ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsActText)
                End If
                ' The initializer inside the loop resets Dtp on every row, and -1.7E+308 is
                ' formatted unchanged when the test fails. Otherwise a proportion of 0.5 times an
                ' InfoMaxVal(GroupN) of 120 gives 60.
                Dim Dtp As Double = -1.7E+308
                If _lookTypes(0).InfoMaxVal(i) > 0 And _lookTypes(0).InfoPropsAct(i) >= 0 Then Dtp = _lookTypes(0).InfoPropsAct(i) * _lookTypes(0).InfoMaxVal(GroupN)
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(Dtp, _deltaFormat)
                j = j + 1 : _rowBuffer(j) = LongCtr + ListSamples.FormatNumberValue(.InfoVal(i), _deltaFormat)
                j = j + 1 : _rowBuffer(j) = LongCtr + ListSamples.FormatNumberValue(.N1(i), _n1Text)
                ' The same _lookTypes(0).Sig2K(0) value is written on every row.
                j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_lookTypes(0).Sig2K(0), _numberFormat)
            End With
            LRIdx += 1
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)
        Next i
        ' Earlier groups get one footer and the last group at the current stage gets another; a
        ' last group not at the current stage gets none.
        If GroupN < LookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _heReport, 0)
        ElseIf GroupN = LookCount And LookCount = _currentStage Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _heReport, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
