' Builds the normality-test part of a report and the footer notes that go with it.
' WriteNormalityReport writes a note, sets the report title and adds header rows. It then adds one
' row for each of five test statistics, calling ClassifyStatistic just before each AppendValues.
' ReportStage adds footer text chosen by _analysisCode and by the missing flag and count of the
' first entry in Sections2. The members share the fields Data1, CriticalValue, NumRows and
' _lineCounter.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

#Region "Global variables"

    'VARI variables

#End Region

#Region "Inherited Methods"

    Private Sub ReportStage()
        ' Only codes 427, 429 and 430 add a footer; any other code adds nothing.
        Select Case _analysisCode
            Case 427
                '427 Text to Insert Into Comments  Full Analysis Output: The Test Statistics For All Normality Tests:
                If Sections2(0).IsMissing = True Then
                    ' For 427, a footer appears only when the first section is flagged missing,
                    ' and the text depends on whether its count is at least one or below one.
                    If Sections2(0).Count >= 1 Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(928000), 0, Context, 0)
                    Else
                        AutoReportModule.AddFooterText(StringTable.ReadString(928888), 0, Context, 0)
                    End If
                End If
            Case 429, 430
                '429 Normal Q-Q Plot
                '430 Detrended Normal Q-Q Plot
                If Sections2(0).IsMissing = True Then
                    ' For 429 and 430, a missing first section gets one shared text, while a
                    ' present section with a count below one gets no footer.
                    AutoReportModule.AddFooterText(StringTable.ReadString(929382), 0, Context, 0)
                Else
                    If Sections2(0).Count >= 1 Then
                        ' This inner select checks the code again so that each plot gets its own
                        ' footer text.
                        Select Case _analysisCode
                            Case 429
                                '429 Normal Q-Q Plot
                                AutoReportModule.AddFooterText(StringTable.ReadString(929960), 0, Context, 0)
                            Case 430
                                '430 Detrended Normal Q-Q Plot
                                AutoReportModule.AddFooterText(StringTable.ReadString(930600), 0, Context, 0)
                        End Select
                    End If
                End If
        End Select
    End Sub

#End Region

#Region "Initialization Methods"

    Private Sub WriteNormalityReport()
        With Panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(931242))
        End With
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(918215), 0, Context)

        'Addition Info
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(826242), 0, Context)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(301959), 0, "", 0, StringTable.ReadString(931305), 0, Context)


        ' The last column text is built from two table strings with the alpha string joined
        ' between them.
        AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaAssumptionsStr & StringTable.ReadString(923872), 0, Context)

        ' The statistic, its probability, the alpha level and two format entries go in with Data1,
        ' CriticalValue and NumRows. The AppendValues call that follows reads those three fields,
        ' so each ClassifyStatistic call must stay directly before its row.
        ClassifyStatistic(Options.SWilk, Options.SWilkProb, Data1, CriticalValue, Options.AlphaAssumptions, NumRows, Options.Fmt(12), Options.Fmt(8))
        ' Choose picks the row label from NumRows: 1 gives an empty string and 2 or 3 give table
        ' strings. Any value outside 1 to 3 makes Choose return Nothing.
        AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, Data1, _lineCounter, CriticalValue, _lineCounter, Choose(NumRows, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Context, "", 0)
        ClassifyStatistic(Options.AD, Options.ADProb, Data1, CriticalValue, Options.AlphaAssumptions, NumRows, Options.Fmt(12), Options.Fmt(8))
        AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, Data1, _lineCounter, CriticalValue, _lineCounter, Choose(NumRows, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Context, "", 0)

        ClassifyStatistic(Options.Ntd.SkewnessB1Z, Options.Ntd.Sb1Prob, Data1, CriticalValue, Options.AlphaAssumptions, NumRows, Options.Fmt(12), Options.Fmt(8))
        AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, Data1, _lineCounter, CriticalValue, _lineCounter, Choose(NumRows, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Context, "", 0)
        ClassifyStatistic(Options.Ntd.KurtosisB2Z, Options.Ntd.B2prob, Data1, CriticalValue, Options.AlphaAssumptions, NumRows, Options.Fmt(12), Options.Fmt(8))
        AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, Data1, _lineCounter, CriticalValue, _lineCounter, Choose(NumRows, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Context, "", 0)
        ClassifyStatistic(Options.Ntd.OmniK, Options.Ntd.OmniProb, Data1, CriticalValue, Options.AlphaAssumptions, NumRows, Options.Fmt(12), Options.Fmt(8))
        AutoReportModule.AppendValues(StringTable.ReadString(918433), 0, Data1, _lineCounter, CriticalValue, _lineCounter, Choose(NumRows, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Context, "", 0)
        ' Columns 2 and 3 are centred only after all five rows have been added.
        AutoReportModule.SetColumnJustifications(New Integer() {2, 3}, MatrixPrintHelpers.Defaults.Center, Context)

        ' The keep-together layout is applied last, once the whole table has been built.
        AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

#End Region

End Class
End Namespace
