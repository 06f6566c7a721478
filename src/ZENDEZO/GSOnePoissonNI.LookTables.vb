' Both routines build report tables from the shared `_looks` array, writing one row per look into
' the shared `_report` through `AutoReportModule`. Each one resets the caller's `row` counter,
' writes a title and column headings once, then fills `_rowBuffer` and appends it as a row. It
' then applies the same keep-together layout to the block. Entry `_looks(0)` supplies values
' common to all looks, and `_looks(basei)` supplies the per-base-look columns.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    ''' <summary>
    ''' Lists looks 1 through `basei`; on return `row` equals `basei` when `basei` is at least 1.
    ''' When `basei` is below 1 the loop is skipped, no title is written, and the layout is still
    ''' applied.
    ''' </summary>
    Private Sub WriteSingleRows(basei As Integer, ByRef row As Integer)
        Dim first As Integer = 0
        row = 0
        For i As Integer = 1 To basei
            ' Both tests are true only on the first pass, so the title and heading row appear once
            ' per call.
            If row = 0 Or first = 0 Then
                first = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & basei.ToString(), 0, _report)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(1128357), 0, StringTable.ReadString(1128374), 0, StringTable.ReadString(1128379), 0, StringTable.ReadString(423047), 0, _report)
            End If

            ' The buffer is rebuilt for every row, and `c` starts at 0, so values occupy indices 1
            ' to 6 and index 0 is never filled.
            ReDim _rowBuffer(10)
            Dim c As Integer = 0
            With _looks(basei)
                c += 1
                _rowBuffer(c) = i.ToString()
                c += 1
                ' The count comes from the base look's `N1` array at index `i`, while the means
                ' and differences below come from look `i`'s own entry.
                _rowBuffer(c) = ListSamples.FormatNumberValue(.N1(i), 0)
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, _numberFormat)
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, _numberFormat)
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(i).Diff, _numberFormat)
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, _numberFormat)
            End With
            row += 1
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6),
                    0, _report, "", 0)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Lists every look from 1 to `_lookCount` against base look `basei` and passes the final row
    ''' count back through `row`. It then adds a footer chosen by how `basei` relates to
    ''' `_lookCount` and `_lastIndex`.
    ''' </summary>
    Private Sub WriteGroupReport(basei As Integer, ByRef row As Integer)
        Dim first As Integer = 0
        row = 0
        For i As Integer = 1 To _lookCount

            Dim titles1(), titles2(), titles3() As String
            If row = 0 Or first = 0 Then
                first = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & basei.ToString(), 0, _report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(basei).InfoMaxVal(basei), NumberFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CumulativeSpent, ValueFormat), 0, _report, 3)

                ' Three heading rows are stacked; only the first seven entries of each array are
                ' passed to `Invoke`.
                titles1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237),
                    StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311),
                    StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                titles2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437),
                    StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311),
                    StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                titles3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249),
                    StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410),
                    StringTable.ReadString(1128374)}
                AutoReportModule.Invoke(titles1(0), 0, titles1(1), 0, titles1(2), 0, titles1(3), 0, titles1(4), 0, titles1(5), 0, titles1(6), 0, _report)
                AutoReportModule.Invoke(titles2(0), 0, titles2(1), 0, titles2(2), 0, titles2(3), 0, titles2(4), 0, titles2(5), 0, titles2(6), 0, _report)
                AutoReportModule.Invoke(titles3(0), 0, titles3(1), 0, titles3(2), 0, titles3(3), 0, titles3(4), 0, titles3(5), 0, titles3(6), 0, _report)
            End If

            ReDim _rowBuffer(10)
            Dim c As Integer = 0
            With _looks(basei)
                Dim prefix As String
                ' Looks after the base look get the marker string in front of their
                ' base-look-derived values, setting them apart from looks up to `basei`.
                If i > basei Then
                    prefix = StringTable.ReadString(195739)
                Else
                    prefix = ""
                End If
                c += 1
                _rowBuffer(c) = i.ToString()
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), _propsActFormat)

                ' VB `And` evaluates every operand. This branch applies only on the last row when
                ' the base is the final look: `InfoVal` from that look is divided by `_looks(0)`'s
                ' value at the same index, and the marker is always prefixed.
                If basei = _lookCount And i = _lookCount And _lookCount = _lastIndex Then
                    c += 1
                    _rowBuffer(c) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat)
                Else
                    c += 1
                    _rowBuffer(c) = prefix & ListSamples.FormatNumberValue(.InfoPropsAct(i), _propsActFormat)
                End If
                ' The near-minimum Double is left in place when the guard fails, which happens
                ' when `InfoMaxVal(i)` is not positive or the proportion is negative.
                Dim info As Double = -1.7E+308
                If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then
                    ' The expected value scales look `i`'s proportion by the base look's maximum,
                    ' for example 0.5 × 200 = 100.
                    info = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(basei)
                End If
                c += 1
                _rowBuffer(c) = ListSamples.FormatNumberValue(info, NumberFormat)
                c += 1
                _rowBuffer(c) = prefix & ListSamples.FormatNumberValue(.InfoVal(i), NumberFormat)
                c += 1
                _rowBuffer(c) = prefix & ListSamples.FormatNumberValue(.N1(i), _n1Format)
                c += 1
                ' The same `Sig2K(0)` value fills column 7 on every row.
                _rowBuffer(c) = ListSamples.FormatNumberValue(_looks(0).Sig2K(0), _numberFormat)
            End With
            row += 1
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6),
                    0,
                    _rowBuffer(7), 0,
                    _report, "", 0)
        Next
        ' When `basei` equals `_lookCount` but not `_lastIndex`, or exceeds `_lookCount`, no
        ' footer is added.
        If basei < _lookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _report, 0)
        ElseIf basei = _lookCount And _lookCount = _lastIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _report, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
