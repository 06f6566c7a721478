' Formats rows of hypothesis-test results for a report. Each row routine derives one comparison
' value from its inputs and turns that value, the test statistic and the p-value into text with
' ListSamples.FormatNumberValue. It picks one of two table strings by comparing the p-value with
' Alpha and passes the pieces to AutoReportModule.AppendValues. The value -1.7E+308 is a shared
' marker: a derived value that cannot be computed is set to it, and a test whose statistic equals
' it, or whose probability is negative, is written as empty cells. The three note routines at the
' end each write one row built from table strings and fields of the analysis options, and do
' nothing when their counter is zero.
Namespace Reporting
Partial Module HypothesisReport


    '''<summary>
    ''' Writes a row with a count, its exposure, the rate and the test result.
    '''</summary>
    Public Sub WriteRatioRow(ByRef C As String, ByRef x1 As Double, ByRef t1 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sD As String, ByRef sL2 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim IR1 As Double
        ' The rate is count over exposure, so exposure must be positive to avoid dividing by zero;
        ' for example x1 = 12 and t1 = 400 give 0.03, while t1 = 0 or a negative count gives the
        ' marker instead.
        If x1 >= 0 And t1 > 0 Then
            IR1 = x1 / t1
        Else
            IR1 = -1.7E+308
        End If
        ' Both outcome strings are read before the test is checked, so they are fetched even when
        ' the row ends up with an empty outcome cell.
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim Parts(3) As Object

        ' The count and exposure use the sD format and the rate uses sL2; a marker rate goes
        ' through the same formatter call.
        Parts(1) = ListSamples.FormatNumberValue(x1, sD)
        Parts(2) = ListSamples.FormatNumberValue(t1, sD)
        Parts(3) = ListSamples.FormatNumberValue(IR1, sL2)
        Dim sT2 As String = ""
        Dim sP2 As String = ""
        Dim sB As String = ""
        ' A negative probability or a marker statistic means the test result is absent; the empty
        ' branch leaves the statistic, p-value and outcome cells as empty strings.
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            ' The comparison is inclusive: Prob = 0.05 with Alpha = 0.05 selects sE, and only a
            ' strictly larger p-value selects sNE.
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        ' The six cells go in the order count, exposure, rate, statistic, p-value, outcome, each
        ' preceded by a 0 argument.
        AutoReportModule.AppendValues(C, 0, Parts(1), 0, Parts(2), 0, Parts(3), 0, sT2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)

    End Sub

    '''<summary>
    ''' Writes a row with two proportions, their odds ratio and the test result.
    '''</summary>
    Public Sub WriteLogOddsRow(ByRef C As String, ByRef x1 As Integer, ByRef t1 As Integer, ByRef p1 As Double, ByRef p2 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sD As String, ByRef sL2 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim OR1 As Double
        ' The odds ratio needs both proportions strictly between 0 and 1, because 0 puts zero odds
        ' in the divisor and 1 divides by zero; for example p1 = 0.2 and p2 = 0.1 give 0.25 /
        ' 0.1111 = 2.25.
        If p1 > 0 And p1 < 1 And p2 > 0 And p2 < 1 Then
            OR1 = (p1 / (1 - p1)) / (p2 / (1 - p2))
        Else
            OR1 = -1.7E+308
        End If
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim Parts(3) As Object

        ' The two proportions share the sD format and the odds ratio uses sL2, in the same cell
        ' layout as WriteRatioRow.
        Parts(1) = ListSamples.FormatNumberValue(p1, sD)
        Parts(2) = ListSamples.FormatNumberValue(p2, sD)
        Parts(3) = ListSamples.FormatNumberValue(OR1, sL2)
        Dim sT2 As String = ""
        Dim sP2 As String = ""
        Dim sB As String = ""
        ' A missing test leaves the last three cells empty, while the proportions and odds ratio
        ' are still written.
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        AutoReportModule.AppendValues(C, 0, Parts(1), 0, Parts(2), 0, Parts(3), 0, sT2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)

    End Sub

    '''<summary>
    ''' Writes a row with two proportions, their odds ratio and the test result.
    '''</summary>
    Public Sub WriteOddsRatioRow(ByRef C As String, ByRef p1 As Double, ByRef p2 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sD As String, ByRef sL2 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim OR1 As Double
        ' Computes the odds ratio from the proportions alone; for example p1 = 0.5 and p2 = 0.2
        ' give 1 / 0.25 = 4, and p2 = 1 gives the marker.
        If p1 > 0 And p1 < 1 And p2 > 0 And p2 < 1 Then
            OR1 = (p1 / (1 - p1)) / (p2 / (1 - p2))
        Else
            OR1 = -1.7E+308
        End If
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim Parts(3) As Object

        Parts(1) = ListSamples.FormatNumberValue(p1, sD)
        Parts(2) = ListSamples.FormatNumberValue(p2, sD)
        Parts(3) = ListSamples.FormatNumberValue(OR1, sL2)
        Dim sT2 As String = ""
        Dim sP2 As String = ""
        Dim sB As String = ""
        ' Same blank-result rule as the other single-test rows.
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            ' Inclusive comparison with Alpha, as in WriteRatioRow.
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        AutoReportModule.AppendValues(C, 0, Parts(1), 0, Parts(2), 0, Parts(3), 0, sT2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)

    End Sub

    '''<summary>
    ''' Writes a row with the difference of two values and the results of both one-sided tests.
    '''</summary>
    Public Sub WriteDifferenceRow(ByRef C As String, ByRef R1 As Double, ByRef R2 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sL1 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim DOR1 As Double
        ' Both inputs must be non-negative, otherwise the difference is replaced by the marker;
        ' for example R1 = 0.3 and R2 = 0.1 give 0.2, and R1 = -1 gives the marker.
        If R1 >= 0 And R2 >= 0 Then
            DOR1 = R1 - R2
        Else
            DOR1 = -1.7E+308
        End If
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim sTS1, sPS1, sTS2, sPS2, sT2, sP2, sB As String

        ' Each one-sided test (TS1/Prob1 and TS2/Prob2) and the overall test is checked on its
        ' own, so any one of them can be blank while the others are printed.
        If Hypo.Prob1 < 0 Or Hypo.TS1 = -1.7E+308 Then
            sTS1 = ""
            sPS1 = ""
        Else
            sTS1 = ListSamples.FormatNumberValue(Hypo.TS1, sT)
            sPS1 = ListSamples.FormatNumberValue(Hypo.Prob1, sP)
        End If
        If Hypo.Prob2 < 0 Or Hypo.TS2 = -1.7E+308 Then
            sTS2 = ""
            sPS2 = ""
        Else
            sTS2 = ListSamples.FormatNumberValue(Hypo.TS2, sT)
            sPS2 = ListSamples.FormatNumberValue(Hypo.Prob2, sP)
        End If
        ' Only the overall probability decides the outcome string, using the same inclusive
        ' comparison with Alpha as the single-test rows.
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
            sT2 = ""
            sP2 = ""
            sB = ""
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        ' The difference is formatted inline with sL1, followed by the statistic and p-value of
        ' each one-sided test, then the overall p-value and the outcome.
        AutoReportModule.AppendValues(C, 0, ListSamples.FormatNumberValue(DOR1, sL1), 0, sTS1, 0, sPS1, 0, sTS2, 0, sPS2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)
    End Sub

    '''<summary>
    ''' Writes a row with the ratio of two values and the results of both one-sided tests.
    '''</summary>
    Public Sub WriteRatioPairRow(ByRef C As String, ByRef r1 As Double, ByRef r2 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sD As String, ByRef sL2 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim rr As Double
        ' The divisor must be positive and the numerator non-negative; r1 = 6 and r2 = 4 give 1.5,
        ' while r2 = 0 gives the marker instead of a division by zero.
        If r1 >= 0 And r2 > 0 Then
            rr = r1 / r2
        Else
            rr = -1.7E+308
        End If
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim sTS1, sPS1, sTS2, sPS2, sT2, sP2, sB As String

        ' Each test gets its own blank-cell check, as in WriteDifferenceRow.
        If Hypo.Prob1 < 0 Or Hypo.TS1 = -1.7E+308 Then
            sTS1 = ""
            sPS1 = ""
        Else
            sTS1 = ListSamples.FormatNumberValue(Hypo.TS1, sT)
            sPS1 = ListSamples.FormatNumberValue(Hypo.Prob1, sP)
        End If
        If Hypo.Prob2 < 0 Or Hypo.TS2 = -1.7E+308 Then
            sTS2 = ""
            sPS2 = ""
        Else
            sTS2 = ListSamples.FormatNumberValue(Hypo.TS2, sT)
            sPS2 = ListSamples.FormatNumberValue(Hypo.Prob2, sP)
        End If
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
            sT2 = ""
            sP2 = ""
            sB = ""
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        ' The ratio uses the sL2 format, and the cells follow the same order as in
        ' WriteDifferenceRow.
        AutoReportModule.AppendValues(C, 0, ListSamples.FormatNumberValue(rr, sL2), 0, sTS1, 0, sPS1, 0, sTS2, 0, sPS2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)
    End Sub

    '''<summary>
    ''' Writes a row with the odds ratio of two proportions and the results of both one-sided tests.
    '''</summary>
    Public Sub WriteOddsPairRow(ByRef C As String, ByRef r1 As Double, ByRef r2 As Double, ByRef Hypo As AnalysisModels.HypoType, ByRef Alpha As Double, ByRef sT As String, ByRef sP As String, ByRef sD As String, ByRef sL2 As String, ByRef IsPowerOutput As Reporting2.HeType)

        Dim or1 As Double
        ' The same odds-ratio bounds as in WriteOddsRatioRow apply, so an input of exactly 0 or 1
        ' gives the marker.
        If r1 > 0 And r1 < 1 And r2 > 0 And r2 < 1 Then
            or1 = (r1 / (1 - r1)) / (r2 / (1 - r2))
        Else
            or1 = -1.7E+308
        End If
        Dim sE As String = StringTable.ReadString(202321)
        Dim sNE As String = StringTable.ReadString(202328)
        Dim sTS1, sPS1, sTS2, sPS2, sT2, sP2, sB As String

        ' The per-test blank rule matches the other paired rows.
        If Hypo.Prob1 < 0 Or Hypo.TS1 = -1.7E+308 Then
            sTS1 = ""
            sPS1 = ""
        Else
            sTS1 = ListSamples.FormatNumberValue(Hypo.TS1, sT)
            sPS1 = ListSamples.FormatNumberValue(Hypo.Prob1, sP)
        End If
        If Hypo.Prob2 < 0 Or Hypo.TS2 = -1.7E+308 Then
            sTS2 = ""
            sPS2 = ""
        Else
            sTS2 = ListSamples.FormatNumberValue(Hypo.TS2, sT)
            sPS2 = ListSamples.FormatNumberValue(Hypo.Prob2, sP)
        End If
        If Hypo.Prob < 0 Or Hypo.Ts = -1.7E+308 Then
            sT2 = ""
            sP2 = ""
            sB = ""
        Else
            sT2 = ListSamples.FormatNumberValue(Hypo.Ts, sT)
            sP2 = ListSamples.FormatNumberValue(Hypo.Prob, sP)
            If Hypo.Prob <= Alpha Then sB = sE Else sB = sNE
        End If

        ' The odds ratio is formatted with sL2, followed by the one-sided results, the overall
        ' p-value and the outcome.
        AutoReportModule.AppendValues(C, 0, ListSamples.FormatNumberValue(or1, sL2), 0, sTS1, 0, sPS1, 0, sTS2, 0, sPS2, 0, sP2, 0, sB, 0, IsPowerOutput, "", 0)

    End Sub


    '''<summary>
    ''' Writes the note on the range of sample sizes.
    '''</summary>
    Public Sub WriteMaxNReport(ByRef C As LogLinearModels.AnalysisOptions, ByRef IsPowerOutput As Reporting2.HeType)
        ' Nothing is written when C.NumEff is zero; otherwise the message joins table text, the
        ' grid type of C.RSD and C.AN.MaxN in that order.
        If C.NumEff = 0 Then Exit Sub
        Dim NumMissingRange As String = StringTable.ReadString(1307442) & C.RSD.GridType1.ToString & StringTable.ReadString(1307640) & C.AN.MaxN & StringTable.ReadString(1307725)

        ' The message gets a common table prefix and is written as one row, with the same
        ' formatting arguments used by all three note routines.
        AutoReportModule.WriteRow3(StringTable.ReadString(1307915) & NumMissingRange, 0, IsPowerOutput, False, False, "", StringTable.ReadString(50523), 5)
    End Sub

    '''<summary>
    ''' Writes the note on the range of sample sizes for the second group.
    '''</summary>
    Public Sub WriteSecondaryMaxNReport(ByRef C As LogLinearModels.AnalysisOptions, ByRef IsPowerOutput As Reporting2.HeType)
        ' Works like WriteMaxNReport but is gated by C.NumEffB and reports C.BN.MaxN, with its own
        ' opening and closing text.
        If C.NumEffB = 0 Then Exit Sub
        Dim NumMissingRange As String = StringTable.ReadString(1307938) & C.RSD.GridType1.ToString & StringTable.ReadString(1307640) & C.BN.MaxN & StringTable.ReadString(1308148)

        AutoReportModule.WriteRow3(StringTable.ReadString(1307915) & NumMissingRange, 0, IsPowerOutput, False, False, "", StringTable.ReadString(50523), 5)
    End Sub

    '''<summary>
    ''' Writes the note on the count used.
    '''</summary>
    Public Sub WriteCountReport(ByRef C As LogLinearModels.AnalysisOptions, ByRef IsPowerOutput As Reporting2.HeType)
        ' Gated by C.NumEffPT, it reports C.PT between the shared middle text and its own closing
        ' text.
        If C.NumEffPT = 0 Then Exit Sub
        Dim NumMissingRange As String = StringTable.ReadString(1308350) & C.RSD.GridType1.ToString & StringTable.ReadString(1307640) & C.PT & StringTable.ReadString(1308502)

        ' Same prefix and row arguments as the other two notes, so the three notes appear in
        ' matching form.
        AutoReportModule.WriteRow3(StringTable.ReadString(1307915) & NumMissingRange, 0, IsPowerOutput, False, False, "", StringTable.ReadString(50523), 5)
    End Sub

End Module
End Namespace
