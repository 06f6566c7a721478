Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    ''' <summary>
    ''' The first section of the report (panel option 30): the settings of the run, written as
    ''' label and value lines under the title in slot 1 of the report table (the slot that differs
    ''' between procedures 48 and 53). WriteLabels gives the robust-estimation and missing-value
    ''' lines.
    ''' </summary>
    Private Sub BuildFirstReport()

        Call AutoReportModule.WriteSectionList(1, 1, SectionCount, SectionList)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, TitleLabels(1))

        AutoReportModule.SetReportTitleOnly(TitleLabels(1), 0, HeaderInfo)
        Call WriteLabels()

        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Descriptive statistics of the variables (panel option 16): one row per variable with the
    ''' mean and standard deviation that the estimation left in MeanVector and StdErrors. Title and
    ''' headings are slots 2 to 5 of the report table, the ids that FactorAnalysis prints over the
    ''' same rows (its slots 27, 34, 28 and 32).
    ''' </summary>
    Private Sub BuildSecondReport()

        Call AutoReportModule.WriteSectionList(2, 2, SectionCount, SectionList)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, TitleLabels(2))
        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly(TitleLabels(2), 0, HeaderInfo)
        AutoReportModule.SetTabs(Rulers(2), 3, 0.5, 3, 4.5, 0, 0, 0, 0, 0, 1, 1, 0, 0, 0, 0)
        AutoReportModule.ApplyRulerJustifications(Rulers(2), HeaderInfo)
        AutoReportModule.Invoke("", 0, "", 0, TitleLabels(4), 0, HeaderInfo)
        AutoReportModule.Invoke("", 0, TitleLabels(3), 0, TitleLabels(5), 0, HeaderInfo)

        For VariableIndex = 1 To Options.Index
            AutoReportModule.AppendValues(Labels(VariableIndex), 0, MeanVector(VariableIndex), DecimalPlaces, StdErrors(VariableIndex), DecimalPlaces, HeaderInfo, "", 0)
        Next

        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' The eigenvalues (panel option 19): one row per component with its eigenvalue and its
    ''' individual and cumulative percent of the total. With LevelCount 1 (a rotation was asked
    ''' for) a second block follows with the variance of each kept component after rotation
    ''' (ExpectedValues). The percent headings are slots 18 to 20 of the report table, the ids
    ''' that FactorAnalysis prints over the same columns (its slots 36, 46 and 37); the formats
    ''' are the ones it uses for them.
    ''' </summary>
    Private Sub BuildSummaryReport()

        ChartHelpers.PollForCancel()

        ' The percents are of the trace of the matrix analysed, the sum of all eigenvalues.
        Total = 0.0
        For Counter = 1 To Options.Index
            Total = Total + Weights(Counter)
        Next

        AutoReportModule.SetTabs(Rulers(3), 4, 0.5, 2, 3.25, 4.5, 0, 0, 0, 0, 1, 1, 1, 0, 0, 0)
        AutoReportModule.ApplyRulerJustifications(Rulers(3), HeaderInfo)
        AutoReportModule.Invoke("", 0, "", 0, TitleLabels(18), 0, TitleLabels(19), 0, HeaderInfo)
        AutoReportModule.Invoke("", 0, "", 0, TitleLabels(20), 0, TitleLabels(20), 0, HeaderInfo)

        RunningTotal = 0.0
        For Counter = 1 To Options.Index
            RunningTotal = RunningTotal + Weights(Counter)
            Call WriteEigenvalueRow(Weights(Counter), RunningTotal)
        Next

        If LevelCount = 1 Then
            AutoReportModule.AppendRow(HeaderInfo)
            RunningTotal = 0.0
            For Counter = 1 To Options.ColumnCount
                RunningTotal = RunningTotal + ExpectedValues(Counter)
                Call WriteEigenvalueRow(ExpectedValues(Counter), RunningTotal)
            Next
        End If

        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' One row of the eigenvalue table for component Counter: its variance, and that variance and
    ''' the running sum as percents of Total (a zero total leaves the percents out).
    ''' </summary>
    Private Sub WriteEigenvalueRow(ByVal value As Double, ByVal cumulative As Double)
        Dim individual As Object = ""
        Dim running As Object = ""
        If Total <> 0.0 Then
            individual = ListSamples.FormatNumberValue(100 * value / Total, StringTable.ReadString(946159))
            running = ListSamples.FormatNumberValue(100 * cumulative / Total, StringTable.ReadString(946159))
        End If
        AutoReportModule.AppendValues(Counter, 0, ListSamples.FormatNumberValue(value, StringTable.ReadString(917582)), DecimalPlaces, individual, DecimalPlaces, running, DecimalPlaces, HeaderInfo, "", 0)
    End Sub

    ''' <summary>
    ''' The heading rows of OutputGrid for the section FillOutputGrid is building: row 1 (and row 0
    ''' when HeaderCount is 2, names over labels) above the label column and each value column.
    ''' Variable columns (types 1 and 11) take the variable names, component columns the axis
    ''' labels of the plots of the same values (loadings and coefficients as the loading plot,
    ''' scores as the score plot); the label column takes Labels(0), or for the score listing the
    ''' row heading of the T² listing.
    ''' </summary>
    Private Sub GenerateHeadings()

        Select Case ReportType
            Case 1, 2, 4, 5, 6, 11, 12, 14, 15
                OutputGrid(1, 0) = Labels(0)
            Case 3
                ' The label column holds the first component's variables.
                OutputGrid(1, 0) = StringTable.ReadString(1289075) & Format(1, "")
            Case 7
                If Options.Value9.VarNo > 0 Then
                    OutputGrid(1, 0) = Options.Label
                Else
                    OutputGrid(1, 0) = StringTable.ReadString(525881)
                End If
        End Select

        For ColumnIndex = 1 To ColumnCount
            Select Case ReportType
                Case 1, 11
                    If HeaderCount = 2 Then
                        OutputGrid(0, ColumnIndex) = Factors(ColumnIndex).VarName
                        OutputGrid(1, ColumnIndex) = Factors(ColumnIndex).VarLabel
                    Else
                        OutputGrid(1, ColumnIndex) = Labels(ColumnIndex)
                    End If
                Case 2, 4, 6, 12, 14
                    OutputGrid(1, ColumnIndex) = StringTable.ReadString(1289075) & Format(ColumnIndex, "")
                Case 5, 15
                    ' The column after the components holds the communalities.
                    If ColumnIndex <= Options.ColumnCount Then
                        OutputGrid(1, ColumnIndex) = StringTable.ReadString(1289075) & Format(ColumnIndex, "")
                    End If
                Case 3
                    OutputGrid(1, ColumnIndex) = StringTable.ReadString(1289075) & Format(ColumnIndex + 1, "")
                Case 7
                    OutputGrid(1, ColumnIndex) = StringTable.ReadString(1289062) & Format(ColumnIndex, "")
            End Select
        Next

    End Sub

End Class
End Namespace
