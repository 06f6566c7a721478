Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis

    ''' <summary>
    ''' Loads the procedure's texts into MessageTexts, which the report title and the section list
    ''' read, as every procedure loads its own.
    ''' </summary>
    Private Sub InitializeReportTexts(ByVal procedureNumber As Integer)
        StringTables2.LoadStringTable(procedureNumber, MessageTexts)
    End Sub

    ''' <summary>
    ''' The report's rulers, 0 to 15 (the highest this report uses), in AutoReportModule.PlainRulers'
    ''' plain form.
    ''' </summary>
    Private Sub InitializeRulerTable()
        RulerTable = AutoReportModule.PlainRulers(15)
    End Sub

    ''' <summary>The report title, the procedure's first text as in the other procedures.</summary>
    Private Sub SetTitle()
        ChartHelpers.PollForCancel()
        ReportHeader.Ptt.Title = MessageTexts(1)
    End Sub

    ''' <summary>
    ''' The baseline survival table of the fitted model, written as CoxReportWriter writes its
    ''' own (WriteRegressionRows): one line per row of Records with a positive DT whose Row1
    ''' differs from the last line's, giving the time, baseline survival, baseline cumulative
    ''' hazard, the complement of alpha and alpha; nothing when there are more rows than a report
    ''' holds (GlobalSettings.DefaultRowHeight).
    ''' </summary>
    Private Sub WriteRegressionReport()
        Dim printed As Integer = 0
        Dim lastRow As Integer = 0
        Dim cells() As Object

        If Dataset.EventColumn > GlobalSettings.DefaultRowHeight Then Exit Sub
        AutoReportModule.WriteSectionList(14, 14, PageWidth, SectionList)
        For row As Integer = 1 To Dataset.EventColumn
            If row Mod 50 = 0 Then ChartHelpers.PollForCancel()
            ReDim cells(5)
            With Records(row)
                If Not (lastRow = .Row1) And .DT > 0 Then
                    If printed = 0 Then
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(989532))
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666551), 0, ReportHeader)
                        AutoReportModule.ApplyRulerJustifications(RulerTable(15), ReportHeader)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(946142) & If(Dataset.ThreadCount <> 1, "", StringTable.ReadString(989603)) & StringTable.ReadString(633428), 0, "", 0, "", 0, "", 0, ReportHeader)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(938649), 0, "", 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(579400), 0, ReportHeader)
                    End If
                    printed += 1
                    cells(1) = ListSamples.FormatNumberValue(.Time, FormatStrings(8))
                    If .S0 >= 0 Then cells(2) = ListSamples.FormatNumberValue(.S0, FormatStrings(5))
                    If .H0 >= 0 Then cells(3) = ListSamples.FormatNumberValue(.H0, FormatStrings(5))
                    If .Alpha >= 0 Then
                        cells(4) = ListSamples.FormatNumberValue(.Alpha, FormatStrings(5))
                        cells(5) = ListSamples.FormatNumberValue(1 - .Alpha, FormatStrings(5))
                    End If
                    AutoReportModule.AppendValues(cells(1), DecimalPlaces, cells(2), DecimalPlaces, cells(3), DecimalPlaces, cells(5), DecimalPlaces, cells(4), DecimalPlaces, ReportHeader, "", 0)
                    lastRow = .Row1
                End If
            End With
        Next row
        AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
