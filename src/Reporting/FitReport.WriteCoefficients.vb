' Writes two tables for a regression fit into the shared _document: a coefficient table with
' estimates, standard errors and two-sided confidence bounds, and an analysis-of-variance table.
' Each method returns at once when its display flag on the fit is zero. Each builds every row in
' the shared _rowValues buffer, appends it, and ends by applying the same keep-together layout.
' d.Id picks between two sets of titles and footnotes, and for Id 1 the coefficient footnotes also
' cite the second fit e.
Namespace Reporting
Partial Friend NotInheritable Class FitReport

    ''' <summary>
    ''' Row buffer shared by both methods. It is replaced with a fresh array before each row, so no
    ''' cell carries over from the previous row, and only slots 1 onward are filled.
    ''' </summary>
    Dim _rowValues As Object()

    Private Sub WriteCoefficients(ByRef d As RegressionModule.CFitType, ByRef e As RegressionModule.CFitType)
        '       Print parameter estimates and confidence intervals
        Dim i As Integer
        Dim Tval As Double
        Dim DF As Double
        Dim Ans1 As Double
        Dim FmtCI As String
        Dim CI As Object
        Dim Ttail, TmpStr, TStr As String

        ' A zero flag skips the whole coefficient section, including its footnotes.
        If d.ShowHighPrecision = 0 Then Return
        Ttail = ""

        'put dependent variable name in first position of name array
        d.BetaName(0) = d.FPT.LabY
        d.BetaName(0) = Trim(d.BetaName(0))

        ' Residual degrees of freedom: for example, 20 observations and 3 parameters give DF 17.
        DF = d.FPT.NumNmObs - d.FPT.NumParms
        If DF > 0 Then
            ' Half of alpha gives a two-sided interval: with Alpha 0.05 the quantile is taken at
            ' 0.025 with 17 DF, and Abs makes the multiplier non-negative.
            Tval = d.FPT.Alpha / 2
            Ans1 = Math.Abs(DistributionFunctions.ComputeQuantile(Tval, DF))
        Else
            ' With no residual degrees of freedom the multiplier is 0, and the bounds below are
            ' left unset.
            Ans1 = 0
        End If

        FmtCI = ListSamples.BuildPatternForLevel(1, d.Dbl)
        ' The reset ensures the title and headers are written once, on the first pass. If NumParms
        ' is 0 the loop never runs, so no headers appear, but the footnotes are still written.
        _headerWritten = 0
        For i = 1 To d.FPT.NumParms
            If _headerWritten = 0 Then
                _headerWritten = 1
                ' An Id other than 0 or 1 leaves the title empty.
                Select Case d.Id
                Case 0
                    Ttail = StringTable.ReadString(1108041)
                Case 1
                    Ttail = StringTable.ReadString(1108146)
                End Select
                AutoReportModule.SetReportTitleOnly(Ttail, 0, _document)
                AutoReportModule.WriteSectionList(144, 4, d.SectionCount, d.SectionList)
                ' Confidence level as a percentage, placed in both bound column headers: Alpha
                ' 0.05 gives 95.
                TStr = ListSamples.FormatNumberValue(100 * (1 - d.FPT.Alpha), d.FmtCI)
                AutoReportModule.Invoke(StringTable.ReadString(847827), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + TStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + TStr + StringTable.ReadString(29421), 0, _document)
                AutoReportModule.Invoke(StringTable.ReadString(1107794), 0, StringTable.ReadString(1031024), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(320286), 0, StringTable.ReadString(320286), 0, _document)
            End If

            ' CI(1) is the lower bound and CI(2) the upper, as estimate ∓ multiplier × standard
            ' error. When DF is not positive, both stay Nothing and are passed to the formatter
            ' that way.
            CI = New Object(2) {}
            If DF > 0 Then
                CI(1) = d.FPT.Beta(i) - Ans1 * d.StdErr(i)
                CI(2) = d.FPT.Beta(i) + Ans1 * d.StdErr(i)
            End If

            _rowValues = New Object(7) {}
            ' The first row shows the parameter name alone. Later rows join the name, a separator
            ' and the term name.
            If i = 1 Then
                _rowValues(1) = d.BetaName(i)
            Else
                _rowValues(1) = d.BetaName(i) & StringTable.ReadString(195739) & d.TermName(i)
            End If
            ' Estimates and bounds share the FmtCI pattern, so they print at the same precision,
            ' while the standard error uses FmtSb.
            _rowValues(2) = ListSamples.FormatNumberValue(d.FPT.Beta(i), FmtCI)
            _rowValues(3) = ListSamples.FormatNumberValue(d.StdErr(i), d.FmtSb)
            _rowValues(4) = ListSamples.FormatNumberValue(CI(1), FmtCI)
            _rowValues(5) = ListSamples.FormatNumberValue(CI(2), FmtCI)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _document, "", 0)
        Next i

        ' For Id 1, a second footnote block links e's transformed label and model text with d's
        ' model text.
        Select Case d.Id
        Case 0
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107855) & d.FPT.LabTranY, 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(d.MdlHP, 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
        Case 1
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107906) & d.FPT.LabTranY, 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(d.MdlHP, 0, _document, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _document, 0)
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1107969), 0, _document, 0)
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _document, 0)
            TmpStr = StringTable.ReadString(1108030) + e.FPT.LabTranY + StringTable.ReadString(1753) + e.MdlHP + StringTable.ReadString(938325) + d.MdlHP
            AutoReportModule.AddBottomInfo2Parts(TmpStr, 0, _document, 0)
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _document, 0)
        End Select

        ' The layout is applied only after every row and footnote has been appended.
        Call AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    Private Sub WriteAnova(ByRef d As RegressionModule.CFitType)
        Dim s As String

        ' A zero flag skips the table entirely.
        If d.ShowAOV = 0 Then Return

        ' The table is written only when there are residual degrees of freedom, so nothing appears
        ' for a saturated fit.
        If d.FPT.NumNmObs - d.FPT.NumParms > 0 Then

            s = ""
            Select Case d.Id
            Case 0
                s = StringTable.ReadString(1108280)
            Case 1
                s = StringTable.ReadString(1108365)
            End Select
            AutoReportModule.SetReportTitleOnly(s, 0, _document)
            AutoReportModule.Invoke(StringTable.ReadString(583595), 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, _document)
            AutoReportModule.Invoke(StringTable.ReadString(979698), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, _document)

            ' The first row prints MeanSS in both the sum-of-squares and mean-square columns.
            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(207229)
            _rowValues(2) = StringTable.ReadString(28406)
            _rowValues(3) = ListSamples.FormatNumberValue(d.MeanSS, d.FmtSb)
            _rowValues(4) = ListSamples.FormatNumberValue(d.MeanSS, d.FmtSb)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _document, "", 0)

            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(583595)
            _rowValues(2) = d.FPT.NumParms.ToString

            ' Regression sum of squares is TotalSS minus SSError, with NumParms degrees of
            ' freedom: TotalSS 500, SSError 40 and 3 parameters give 460 and a mean square of
            ' about 153.33.
            _rowValues(3) = ListSamples.FormatNumberValue(d.TotalSS - d.FPT.SSError, d.FmtSS)
            _rowValues(4) = ListSamples.FormatNumberValue((d.TotalSS - d.FPT.SSError) / d.FPT.NumParms, d.FmtSS)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _document, "", 0)

            ' With a single parameter this row is omitted, which avoids dividing ModelSS by zero.
            If d.FPT.NumParms - 1 > 0 Then
                _rowValues = New Object(7) {}
                _rowValues(1) = StringTable.ReadString(838424)
                _rowValues(2) = (d.FPT.NumParms - 1).ToString

                _rowValues(3) = ListSamples.FormatNumberValue(d.ModelSS, d.FmtSS)
                _rowValues(4) = ListSamples.FormatNumberValue(d.ModelSS / (d.FPT.NumParms - 1), d.FmtSS)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _document, "", 0)
            End If

            If d.FPT.NumNmObs - d.FPT.NumParms > 0 Then
                _rowValues = New Object(7) {}
                _rowValues(1) = StringTable.ReadString(294830)
                _rowValues(2) = (d.FPT.NumNmObs - d.FPT.NumParms).ToString
                ' Residual mean square is SSError divided by the residual DF, for example 40 / 17
                ' ≈ 2.35.
                _rowValues(3) = ListSamples.FormatNumberValue(d.FPT.SSError, d.FmtSS)
                _rowValues(4) = ListSamples.FormatNumberValue(d.FPT.SSError / (d.FPT.NumNmObs - d.FPT.NumParms), d.FmtSS)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _document, "", 0)
            End If

            ' TOTAL
            _rowValues = New Object(7) {}
            ' The total rows carry only three cells. The corrected total uses NumNmObs − 1 degrees
            ' of freedom, and the uncorrected total below it uses NumNmObs.
            _rowValues(1) = StringTable.ReadString(825473)
            _rowValues(2) = (d.FPT.NumNmObs - 1).ToString
            _rowValues(3) = ListSamples.FormatNumberValue(d.FPT.CtotalSS, d.FmtSS)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _document, "", 0)

            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(525888)
            _rowValues(2) = (d.FPT.NumNmObs).ToString
            _rowValues(3) = ListSamples.FormatNumberValue(d.TotalSS, d.FmtSS)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _document, "", 0)

            Call AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If

    End Sub

End Class
End Namespace
