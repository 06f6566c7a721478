' Builds the residual-assumption section of a regression report through AutoReportModule: a title,
' column headers, then test rows under three group headings. For each row,
' MultiGroupAnalysis.ClassifyBound is given a statistic, its probability, Alpha1, _pointCount and
' the slots Results(1) and Results(2). AppendValues then prints those slots with a label and a
' suffix chosen by _pointCount. After the rows come error details from RegressionReport3 and a
' final keep-together layout call.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        ''' <summary>
        ''' Shared scratch slots reused by every row. RunAnalysis sizes the array to indices 0 to 2
        ''' and uses only 1 and 2, so each ClassifyBound call must come before the AppendValues call
        ''' that reads the slots.
        ''' </summary>
        Private Results As Object()

        Private Sub RunAnalysis()

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(826255), 0, _reportState)
            ' Ruler 2 is applied before any cells are written, so the headers and rows all share
            ' its justifications.
            Call AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportState)

            'Print column headers
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1160857), 0, _reportState)
            ' The header carries the significance level Alpha1, formatted with FormatProbability;
            ' every ClassifyBound call below receives this same level.
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1160892) & ListSamples.FormatNumberValue(_linReg.Alpha1, _linReg.FormatProbability), 0, _reportState)
            Call AutoReportModule.Invoke(StringTable.ReadString(1160929), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1160960), 0, _reportState)

            ' ReDim discards any earlier contents, so each run starts with empty slots; index 0
            ' stays unused.
            ReDim Results(2)

            'Normality of residuals
            Call AutoReportModule.WriteCell(StringTable.ReadString(1161005), 0, _reportState, 7, False, True, "", StringTable.ReadString(50523), 0)

            Call MultiGroupAnalysis.ClassifyBound(_linReg.SWilk, _linReg.SWilkProb, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            ' Choose is 1-based on _pointCount: 1 gives an empty suffix, 2 and 3 pick the two
            ' table strings, and any other value makes Choose return Null. Every row below repeats
            ' this pattern.
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161080), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            Call MultiGroupAnalysis.ClassifyBound(_linReg.AndersonDarlingStatistic, _linReg.ADProb, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161105), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            Call MultiGroupAnalysis.ClassifyBound(_normTest.SkewnessB1Z, _normTest.Sb1Prob, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            Call AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            Call MultiGroupAnalysis.ClassifyBound(_normTest.KurtosisB2Z, _normTest.B2prob, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            Call AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            Call MultiGroupAnalysis.ClassifyBound(_normTest.OmniK, _normTest.OmniProb, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            'Constant variance
            Call AutoReportModule.WriteCell(StringTable.ReadString(1161175), 0, _reportState, 3, True, True, "", StringTable.ReadString(50523), 0)

            ' The constant-variance row reads its F ratio and probability from the VarianceType
            ' member rather than from _linReg directly.
            Call MultiGroupAnalysis.ClassifyBound(_linReg.VarianceType.FRatio, _linReg.VarianceType.FProb, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161230), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            'Lack of fit
            Call AutoReportModule.WriteCell(StringTable.ReadString(1161271), 0, _reportState, 3, True, True, "", StringTable.ReadString(50523), 0)

            Call MultiGroupAnalysis.ClassifyBound(_linReg.PureErrorF, _linReg.PureErrorPr, Results(1), Results(2), _linReg.Alpha1, _pointCount)
            ' The label joins table text with the lack-of-fit and pure-error degrees of freedom;
            ' for example, DFLOF 3 and PureErrorDF 10 produce text, 3, text, 10, text.
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161336) & _linReg.DFLOF & StringTable.ReadString(193492) & _linReg.PureErrorDF & StringTable.ReadString(1161379), 0, Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Choose(_pointCount, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _reportState, "", 0)

            Call AutoReportModule.WriteCell(StringTable.ReadString(1161392), 0, _reportState, 3, True, True, "", StringTable.ReadString(50523), 0)

            ' Details for 18 are always shown, and those for 17 are added only when Notes equals
            ' 1. J is set before each call.
            Dim J As Integer = 18
            Call RegressionReport3.ShowErrorDetails(J, _reportState)
            If _linReg.Notes = 1 Then
                J = 17
                Call RegressionReport3.ShowErrorDetails(J, _reportState)
            End If

            ' Runs after every row and detail block, so the layout covers the whole section.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
