' Writes one page of a regression report about the residuals: a title, three header rows, then a
' row for each normality test, a variance test and a lack-of-fit test, and finally notes and a
' layout step. Each test row uses the same pair of calls. ClassifyBound receives a statistic, its
' probability, the alpha level, two slots of _dfValues and _errorFlag. AppendValues then writes a
' label, those two slots and a note picked by the flag. Every call writes to the shared _output in
' sequence, so the order of the calls is the order of the page.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport2

        ''' <summary>
        ''' Carries the two values that each test row passes from ClassifyBound to AppendValues;
        ''' WriteReport5 recreates it on each run.
        ''' </summary>
        Private _dfValues As Object()

        ''' <summary>
        ''' Steps must stay in this order because each call appends to _output, and rows show in the
        ''' order they are written.
        ''' </summary>
        Private Sub WriteReport5()

            'Set up report.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(585814), 0, _output)
            ' Justifications from _rulers(2) are applied before any row is written, so that the
            ' header and test rows use them.
            AutoReportModule.ApplyRulerJustifications(_rulers(2), _output)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(301959), 0, "", 0, StringTable.ReadString(1160857), 0, _output)
            ' This header row ends with the alpha level, formatted with FmtAlpha; the same Alpha1
            ' is passed to every ClassifyBound call below.
            AutoReportModule.Invoke("", 0, StringTable.ReadString(294134), 0, "", 0, StringTable.ReadString(1160892) & ListSamples.FormatNumberValue(_regression.Alpha1, _regression.FmtAlpha), 0, _output)
            AutoReportModule.Invoke(StringTable.ReadString(1160929), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1160960), 0, _output)

            ' Has three slots, indexes 0 to 2; each test row passes only slots 1 and 2.
            _dfValues = New Object(2) {}

            'Tests for normality of the residuals
            AutoReportModule.WriteCell(StringTable.ReadString(1164310), 0, _output, 7, True, True, "", StringTable.ReadString(50523), 0)

            ' Choose is 1-based, so an _errorFlag of 1 gives an empty note, 2 and 3 pick one of
            ' two texts, and any other value yields Nothing. The same two slots are reused by
            ' every row, so AppendValues shows what they hold after the ClassifyBound call just
            ' before it.
            MultiGroupAnalysis.ClassifyBound(_regression.SWilk, _regression.SWilkProb, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            MultiGroupAnalysis.ClassifyBound(_regression.AndersonDarlingStatistic, _regression.ADProb, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            ' The skewness, kurtosis and omnibus rows read from _normalityResults instead of
            ' _regression, but use the same alpha and formats.
            MultiGroupAnalysis.ClassifyBound(_normalityResults.SkewnessB1Z, _normalityResults.Sb1Prob, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            MultiGroupAnalysis.ClassifyBound(_normalityResults.KurtosisB2Z, _normalityResults.B2prob, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            MultiGroupAnalysis.ClassifyBound(_normalityResults.OmniK, _normalityResults.OmniProb, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            AutoReportModule.WriteCell(StringTable.ReadString(1161175), 0, _output, 3, True, True, "", StringTable.ReadString(50523), 0)

            ' The variance row classifies the F ratio and probability held in VarianceType,
            ' exactly as the normality rows do.
            MultiGroupAnalysis.ClassifyBound(_regression.VarianceType.FRatio, _regression.VarianceType.FProb, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            AutoReportModule.AppendValues(StringTable.ReadString(1161230), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            'Lack of fit test
            AutoReportModule.WriteCell(StringTable.ReadString(1161271), 0, _output, 3, True, True, "", StringTable.ReadString(50523), 0)

            MultiGroupAnalysis.ClassifyBound(_regression.PureErrorF, _regression.PureErrorPr, _dfValues(1), _dfValues(2), _regression.Alpha1, _errorFlag, _regression.FormatTStatistic, _regression.FormatProbability)
            ' The label embeds both degrees of freedom between fixed texts; for example, DFLOF 3
            ' and PureErrorDF 12 put "3" and "12" into the label.
            AutoReportModule.AppendValues(StringTable.ReadString(1161336) & CStr(_regression.DFLOF) & StringTable.ReadString(193492) & CStr(_regression.PureErrorDF) & StringTable.ReadString(1161379), 0, _dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, Choose(_errorFlag, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _output, "", 0)

            AutoReportModule.WriteCell(StringTable.ReadString(1161392), 0, _output, 3, True, True, "", StringTable.ReadString(50523), 0)

            ' Note 18 is always shown, and note 17 only when Notes equals 1.
            RegressionReport3.ShowErrorDetails(18, _output)
            If _regression.Notes = 1 Then
                RegressionReport3.ShowErrorDetails(17, _output)
            End If

            ' Runs after every row and note is in _output, with alignment, precision and spacing
            ' settings passed as literals.
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
