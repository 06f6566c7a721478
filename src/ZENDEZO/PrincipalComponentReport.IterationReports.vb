
Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    ''' <summary>
    ''' The iteration section (panel option 30, the check box that the cluster and nonlinear
    ''' procedures give their iteration report), written first: the robust-estimation and
    ''' missing-value lines of WriteLabels and, in the factor mode, the number of communality
    ''' iterations RunIterations took. Its title and the iteration label are slot 74 of the report
    ''' table, the id StatsReport lists that section under and the curve fits label their
    ''' iteration count with.
    ''' </summary>
    Private Sub BuildFirstReport()

        Call AutoReportModule.WriteSectionList(74, 74, SectionCount, SectionList)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, TitleLabels(74))

        AutoReportModule.SetReportTitleOnly(TitleLabels(74), 0, HeaderInfo)
        Call WriteLabels()
        If Options.Stages = 1 Then
            AutoReportModule.AppendFormattedNumber(TitleLabels(74), 0, RecordIndex, 0, HeaderInfo, 3)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Descriptive statistics of the variables (panel option 16, the check box FactorAnalysis
    ''' gives its descriptive statistics): one row per variable with the number of rows used and
    ''' the mean and standard deviation that the estimation left in MeanVector and StdErrors. The
    ''' title is slot 2 of the report table (FactorAnalysis's title of that section); the headings
    ''' are slots 7, 3, 4 and 5, the ids the multiple-regression report prints over the same
    ''' columns.
    ''' </summary>
    Private Sub BuildSecondReport()

        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, TitleLabels(2))
        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly(TitleLabels(2), 0, HeaderInfo)
        AutoReportModule.SetTabs(Rulers(2), 4, 0.5, 2.5, 3.75, 5, 0, 0, 0, 0, 1, 1, 1, 0, 0, 0)
        AutoReportModule.ApplyRulerJustifications(Rulers(2), HeaderInfo)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, TitleLabels(4), 0, HeaderInfo)
        AutoReportModule.Invoke("", 0, TitleLabels(7), 0, TitleLabels(3), 0, TitleLabels(5), 0, HeaderInfo)

        For VariableIndex = 1 To Options.Index
            AutoReportModule.AppendValues(Labels(VariableIndex), 0, Options.Kind, 0, MeanVector(VariableIndex), DecimalPlaces, StdErrors(VariableIndex), DecimalPlaces, HeaderInfo, "", 0)
        Next

        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' The eigenvalues (panel option 19): one row per component with its eigenvalue and its
    ''' individual and cumulative percent of their total, printed as the multiple-regression
    ''' report prints its eigenvalues; the corner and column headings are slots 16 to 20 of the
    ''' report table, the ids that report puts over the same columns. With LevelCount 1 (a
    ''' rotation was asked for) a second table follows with the variance of each kept component
    ''' after rotation (ExpectedValues), as percents of the same total.
    ''' </summary>
    Private Sub BuildSummaryReport()

        ChartHelpers.PollForCancel()

        ' The percents are of the trace of the matrix analysed, the sum of all eigenvalues.
        Total = 0.0
        For Counter = 1 To Options.Index
            Total = Total + Weights(Counter)
        Next

        Call PrintVarianceTable(Weights, Options.Index)
        If LevelCount = 1 Then
            Call PrintVarianceTable(ExpectedValues, Options.ColumnCount)
        End If

    End Sub

    ''' <summary>
    ''' One table of component variances: values(1) to values(count), each with its percent of
    ''' Total and the running percent (both stay 0 when Total is not positive).
    ''' </summary>
    Private Sub PrintVarianceTable(ByRef values() As Double, ByVal count As Integer)
        Dim grid(count, 3) As Double
        Dim indexLabels(count) As String
        Dim headings1(3), headings2(3) As String

        RunningTotal = 0.0
        For Counter = 1 To count
            indexLabels(Counter) = Format(Counter, "")
            grid(Counter, 1) = values(Counter)
            If Total > 0.0 Then
                grid(Counter, 2) = 100 * values(Counter) / Total
                RunningTotal = RunningTotal + grid(Counter, 2)
                grid(Counter, 3) = RunningTotal
            End If
        Next

        headings1(2) = TitleLabels(18)
        headings1(3) = TitleLabels(19)
        headings2(1) = TitleLabels(17)
        headings2(2) = TitleLabels(20)
        headings2(3) = TitleLabels(20)

        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + count
        MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)
        MatPrintSettings.Page = HeaderInfo.Ptt
        MatPrintSettings.Dbl = DecimalPlaces
        MatPrintSettings.NumHeaders = 2
        MatPrintSettings.BoldHeaders = True
        MatPrintSettings.UnderlineHeaders = True
        MatPrintSettings.MatFormat = 1
        MatPrintSettings.NumRows = count
        MatPrintSettings.NumColumns = 3
        MatPrintSettings.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        MatPrintSettings.MaxColumns = 5
        MatPrintSettings.LabelRuler = Rulers(8)
        MatPrintSettings.DataRuler = Rulers(8)
        MatPrintSettings.CornerText2 = TitleLabels(16)

        AutoReportModule.FillMatrixTable(0, MatPrintSettings, grid, indexLabels, headings1, headings2, HeaderInfo, MatrixPrintHelpers.Defaults.Center)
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
