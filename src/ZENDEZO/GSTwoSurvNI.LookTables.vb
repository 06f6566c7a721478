' Writes two tables into the shared _report for the look index passed as GN: a lead table of
' counts and means, and a detail table of information, sample sizes and per-stage values. Each
' method emits its title and header rows once, then fills the shared _rowValues field in slots 1
' to 9 and appends it as one row. Entry 0 of _looks supplies values common to all looks, while
' entry GN supplies the current look's arrays. Both methods return their row count through Grow.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>
    ''' Rows run from 1 to GN only. When GN is below 1, no title or row is written, but the layout
    ''' call still runs and Grow stays 0.
    ''' </summary>
    Private Sub WriteLeadRows(ByVal GN As Integer, ByRef Grow As Integer)
        Dim GRw As Integer = 0
        Grow = 0
        Dim J As Integer
        For I As Integer = 1 To GN
            ' Both counters are zero only before the first row, so the title and three header rows
            ' appear once per call.
            If Grow = 0 Or GRw = 0 Then
                GRw = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & GN.ToString, 0, _report)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1139032), 0, "", 0, StringTable.ReadString(1139073), 0, "", 0, "", 0, _report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1139116), 0, "", 0, StringTable.ReadString(1139157), 0, "", 0, StringTable.ReadString(1134696), 0, _report)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1139212), 0, StringTable.ReadString(1139217), 0, StringTable.ReadString(955722), 0, StringTable.ReadString(955727), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _report)
            End If
            ' A fresh 11-slot array is built for each row. Because J is incremented before each
            ' store, slot 0 stays unused and slots 1 to 9 feed AppendValues.
            _rowValues = New Object(10) {}
            J = 0
            With _looks(GN)
                J = J + 1 : _rowValues(J) = I.ToString
                ' The counts come from the GN entry's arrays indexed by I. The four mean and
                ' spread columns below read the separate _looks(I) entry instead.
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(.N1(I), 0)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(.N2(I), 0)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(.EventCount1(I), 0)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(.EventCount2(I), 0)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(_looks(I).M1.Mean, _numberFormat)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(_looks(I).M2.Mean, _numberFormat)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(_looks(I).Diff, _numberFormat)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(_looks(I).Dif.StdDev, _numberFormat)
            End With
            Grow = Grow + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _report, "", 0)
        Next I
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteDetailRows(ByVal GN As Integer, ByRef Grow As Integer)
        Dim GRw As Integer = 0
        Grow = 0
        Dim J As Integer
        Dim CCols(), BCols(), PCols() As String
        Dim R As Double
        Dim DText As String
        ' Unlike the lead table, every look up to LookCount gets a row, including looks after GN.
        For I As Integer = 1 To LookCount
            If Grow = 0 Or GRw = 0 Then
                GRw = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & GN.ToString, 0, _report)
                ' The block above the headings shows the GN entry's maximum at index GN, the
                ' AltHypoStr and NIM text from entry 0, and RunningTotal.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(GN).InfoMaxVal(GN), NumberFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, ValueFormat), 0, _report, 3)

                ' These are three stacked heading rows of nine cells each, one cell per data
                ' column. Some texts repeat across neighbouring columns.
                PCols = {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                BCols = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                CCols = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747), StringTable.ReadString(1134752), StringTable.ReadString(955722), StringTable.ReadString(955727)}
                AutoReportModule.InvokeWithArguments(PCols(0), 0, PCols(1), 0, PCols(2), 0, PCols(3), 0, PCols(4), 0, PCols(5), 0, PCols(6), 0, PCols(7), 0, PCols(8), 0, _report)
                AutoReportModule.InvokeWithArguments(BCols(0), 0, BCols(1), 0, BCols(2), 0, BCols(3), 0, BCols(4), 0, BCols(5), 0, BCols(6), 0, BCols(7), 0, BCols(8), 0, _report)
                AutoReportModule.InvokeWithArguments(CCols(0), 0, CCols(1), 0, CCols(2), 0, CCols(3), 0, CCols(4), 0, CCols(5), 0, CCols(6), 0, CCols(7), 0, CCols(8), 0, _report)
            End If
            _rowValues = New Object(10) {}
            J = 0
            With _looks(GN)
                ' Looks after GN get the string-table prefix on most of their cells, and earlier
                ' looks get none. Column 2 takes no prefix and comes from entry 0, so it does not
                ' depend on GN.
                If I > GN Then
                    DText = StringTable.ReadString(195739)
                Else
                    DText = ""
                End If
                J = J + 1 : _rowValues(J) = I.ToString
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(I), _propsFormat)

                ' This case applies only to the last row, when GN is the final look and LookCount
                ' equals _groupIndex. It shows the final look's information divided by entry 0's
                ' at LookCount, so 90 / 100 gives 0.9. A zero denominator gives Infinity or NaN
                ' under Double division.
                If GN = LookCount And I = LookCount And LookCount = _groupIndex Then
                    J = J + 1 : _rowValues(J) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount), _propsFormat)
                Else
                    J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.InfoPropsAct(I), _propsFormat)
                End If

                R = -1.7E+308
                If _looks(0).InfoMaxVal(I) > 0 And _looks(0).InfoPropsAct(I) >= 0 Then R = _looks(0).InfoPropsAct(I) * _looks(0).InfoMaxVal(GN)
                J = J + 1 : _rowValues(J) = ListSamples.FormatNumberValue(R, NumberFormat)
                J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.InfoVal(I), NumberFormat)
                J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.N1(I), _countFormat)
                J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.N2(I), _countFormat)
                J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.Sig1Stg(I), _numberFormat)
                J = J + 1 : _rowValues(J) = DText & ListSamples.FormatNumberValue(.Sig2Stg(I), _numberFormat)
            End With
            Grow = Grow + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _report, "", 0)
        Next I
        ' The footer text depends on GN: one text appears before the last look, another appears at
        ' the last look when LookCount equals _groupIndex, and otherwise there is no footer.
        If GN < LookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _report, 0)
        ElseIf GN = LookCount And LookCount = _groupIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _report, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
