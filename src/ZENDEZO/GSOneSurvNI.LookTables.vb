' Builds two report tables for a given look J1 and sends them to AutoReportModule under the shared
' Header: a per-look summary of counts, means and their difference, and a per-stage table of
' information proportions, information values, sample sizes and stage-wise values. Both methods
' follow one pattern: write the title and header rows before the first data row, refill the shared
' _rowValues buffer for each row, append it, then apply the same keep-together layout to the whole
' block. Header and label text comes from StringTable ids, and cell text from
' ListSamples.FormatNumberValue with the class's format fields. Each method returns the number of
' rows it appended through J2.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

    ''' <summary>
    ''' Writes one row per look from 1 to J1. On return J2 equals J1 when J1 is at least 1;
    ''' otherwise no rows are written and only the layout call runs.
    ''' </summary>
    Private Sub WriteSummaryRows(ByVal J1 As Integer, ByRef J2 As Integer)
        Dim L, I, J As Integer

        L = 0
        J2 = 0
        For I = 1 To J1
            ' L and J2 are both zero only on the first pass, so the title and the three header
            ' rows are written once, before row 1.
            If J2 = 0 Or L = 0 Then
                L = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & J1.ToString, 0, Header)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1132370), 0, "", 0, "", 0, "", 0, "", 0, Header)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(623568), 0, "", 0, "", 0, "", 0, "", 0, Header)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(435369), 0, StringTable.ReadString(1132381), 0, StringTable.ReadString(1132384), 0, StringTable.ReadString(1132389), 0, StringTable.ReadString(423047), 0, Header)
            End If

            ' A fresh buffer is made for each row. The pre-incremented J fills slots 1 to 7, and
            ' slot 0 stays empty.
            ReDim _rowValues(10)
            J = 0
            With Looks(J1)
                J = J + 1
                _rowValues(J) = I.ToString
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(.N1(I), 0)
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(.EventCount1(I), 0)
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(Looks(I).M1.Mean, _formatText)
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(Looks(I).M2.Mean, _formatText)
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(Looks(I).Diff, _formatText)
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(Looks(I).Dif.StdDev, _formatText)
            End With
            J2 = J2 + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)
        Next
        ' This runs after the loop, so the layout covers the titles and all appended rows as one
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Writes one row per stage from 1 to MaxStage, whatever J1 is, so J2 returns MaxStage when it
    ''' is positive.
    ''' </summary>
    Private Sub AppendGroupRows(ByVal J1 As Integer, ByRef J2 As Integer)
        Dim L, I, J As Integer
        Dim J91, J93, J94 As String()
        Dim Str As String

        L = 0
        J2 = 0
        For I = 1 To MaxStage
            If J2 = 0 Or L = 0 Then
                L = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & J1.ToString, 0, Header)
                ' The parameter lines show look J1's InfoMaxVal at index J1, then Looks(0)'s
                ' hypothesis text, its NIM text and _previousStatistic.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(J1).InfoMaxVal(J1), _maxValFormat), 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_previousStatistic, _displayFormat), 0, Header, 3)
                ' J91 and J93 hold nine entries, but only indices 0 to 7 are passed on, which
                ' matches the eight data columns.
                J91 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                J93 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                J94 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1132381), StringTable.ReadString(1132384)}
                AutoReportModule.Invoke(J91(0), 0, J91(1), 0, J91(2), 0, J91(3), 0, J91(4), 0, J91(5), 0, J91(6), 0, J91(7), 0, Header)
                AutoReportModule.Invoke(J93(0), 0, J93(1), 0, J93(2), 0, J93(3), 0, J93(4), 0, J93(5), 0, J93(6), 0, J93(7), 0, Header)
                AutoReportModule.Invoke(J94(0), 0, J94(1), 0, J94(2), 0, J94(3), 0, J94(4), 0, J94(5), 0, J94(6), 0, J94(7), 0, Header)
            End If

            ReDim _rowValues(10)
            J = 0
            With Looks(J1)
                ' Stages after the current look get the StringTable 195739 prefix on columns 3 and
                ' 5 to 8. For example, with J1=2 and MaxStage=4, only rows 3 and 4 are prefixed.
                If I > J1 Then Str = StringTable.ReadString(195739) Else Str = ""
                J = J + 1
                _rowValues(J) = I.ToString
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(I), _propsActFormat)
                ' Only on the last row of the last look, when that look is the final stage, does
                ' column 3 show look MaxStage's information divided by Looks(0)'s at MaxStage,
                ' always with the prefix.
                If J1 = MaxStage And I = MaxStage And MaxStage = FinalStageNumber Then
                    J = J + 1
                    _rowValues(J) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(Looks(MaxStage).InfoVal(MaxStage) / Looks(0).InfoVal(MaxStage), _propsActFormat)
                Else
                    J = J + 1
                    _rowValues(J) = Str & ListSamples.FormatNumberValue(.InfoPropsAct(I), _propsActFormat)
                End If
                ' This very large negative value stays in place when the guard below fails, that
                ' is, when Looks(0).InfoMaxVal(I) is not positive or the proportion is negative.
                Dim J3 As Double = -1.7E+308
                If Looks(0).InfoMaxVal(I) > 0.0# And Looks(0).InfoPropsAct(I) >= 0.0# Then
                    ' Scales the proportion by look J1's maximum. For example, a proportion of 0.5
                    ' and a maximum of 120 give 60. The guard tests index I, while the product
                    ' uses index J1.
                    J3 = Looks(0).InfoPropsAct(I) * Looks(0).InfoMaxVal(J1)
                End If
                J = J + 1
                _rowValues(J) = ListSamples.FormatNumberValue(J3, _maxValFormat)
                J = J + 1
                _rowValues(J) = Str & ListSamples.FormatNumberValue(.InfoVal(I), _maxValFormat)
                J = J + 1
                _rowValues(J) = Str & ListSamples.FormatNumberValue(.N1(I), _n1Format)
                J = J + 1
                _rowValues(J) = Str & ListSamples.FormatNumberValue(.Sig1Stg(I), _formatText)
                J = J + 1
                ' Column 8 repeats Looks(0).Sig2K(0) on every row.
                _rowValues(J) = Str & ListSamples.FormatNumberValue(Looks(0).Sig2K(0), _sig2Format)
            End With
            J2 = J2 + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, Header, "", 0)
        Next

        ' A footer is chosen here: one note while later looks remain, and another at the last look
        ' when it is also the final stage. Any other case gets no footer.
        If J1 < MaxStage Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Header, 0)
        ElseIf J1 = MaxStage And MaxStage = FinalStageNumber Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Header, 0)
        End If

        ' Uses the same layout arguments as the summary table, so both blocks are placed alike.
        AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
