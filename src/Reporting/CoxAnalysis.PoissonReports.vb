' Builds two tables from the stored PoissonDetails and PoissonSums entries: a per-step detail
' table and a per-level summary table. Both methods follow the same pattern: they write the
' section list, emit the title and column headings once before the first row, fill a fresh
' ReportCells array for each row and pass it to AppendValues, then apply the keep-together layout.
' Each skips its second loop index and uses it only to load J from PoissonSums(1).NumXs, which is
' then subtracted from the counts on later rows. Both write the shared ImprovementRatio field, and
' the summary also writes PreviousDiff.
Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis

#Region "Poisson"
    Private Sub WritePoissonReport()

        EmittedRows = 0
        Dim I, J As Integer
        Dim NumRows As Integer = 15
        Dim NumColumns As Integer = 15
        Call AutoReportModule.WriteSectionList(NumRows, NumColumns, PageWidth, SectionList)
        J = 0
        For I = 1 To StepIndex
            ' J is still 0 for the first row, so its column 4 shows MX unadjusted; from index 3
            ' on, MX is reduced by PoissonSums(1).NumXs.
            If I = 2 Then
                J = PoissonSums(1).NumXs
                Continue For
            End If
            ' EmittedRows only grows inside the loop, so the header block is written once, before
            ' the first row. If the loop runs zero times, no header is written, but the layout at
            ' the end still runs.
            If EmittedRows = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, ReportHeader)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979538) & Dataset.Caption, 0, ReportHeader, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979571) & ModelLabel, 0, ReportHeader, 3)
                If Dataset.ColumnCount > 0 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(970653) & Dataset.Footer, 0, ReportHeader, 3)
                Call AutoReportModule.ApplyRulerJustifications(RulerTable(10), ReportHeader)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(834537), 0, StringTable.ReadString(834537), 0, StringTable.ReadString(980044), 0, "", 0, StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, ReportHeader)
                Call AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, ReportHeader)
            End If
            EmittedRows = EmittedRows + 1
            ' ReDim clears every cell on each row, so columns 7 and 8 stay empty, rather than
            ' keeping the previous row's term names, when their indices are not positive.
            ReDim ReportCells(8)
            If I = 1 Then
                ReportCells(1) = 0
                ReportCells(2) = StringTable.ReadString(570179)
                ReportCells(3) = PoissonDetails(I).NumTerms
                ReportCells(4) = PoissonDetails(I).MX - J
            Else
                ReportCells(1) = I - 2
                If PoissonDetails(I).Action = 1 Then
                    ReportCells(2) = StringTable.ReadString(490193)
                Else
                    ReportCells(2) = StringTable.ReadString(980071)
                End If
                ' Later rows report one fewer than NumTerms, while the first row reports NumTerms
                ' as it is.
                ReportCells(3) = PoissonDetails(I).NumTerms - 1
                ReportCells(4) = PoissonDetails(I).MX - J
            End If
            ReportCells(5) = ListSamples.FormatNumberValue(PoissonDetails(I).LogLike, FormatStrings(6))
            ' Ratio = 1 - exp(2 / (Alpha2 + Beta) × (UpperBound - LogLike)). For example,
            ' UpperBound -100, LogLike -90 and Alpha2 + Beta = 20 give an exponent of 0.1 × -10 =
            ' -1, so the ratio is 1 - 0.368 = 0.632. When LogLike does not exceed UpperBound, the
            ' ratio is set to 0.
            If Dataset.UpperBound < PoissonDetails(I).LogLike Then
                ImprovementRatio = 1.0# - Math.Exp(2.0# / (Dataset.Alpha2 + Dataset.Beta) * (Dataset.UpperBound - PoissonDetails(I).LogLike))
            Else
                ImprovementRatio = 0.0#
            End If
            ReportCells(6) = ListSamples.FormatNumberValue(ImprovementRatio, FormatStrings(13))
            If PoissonDetails(I).Varin > 0 Then
                ReportCells(7) = Dataset.ModelKind.Terms(PoissonDetails(I).Varin).NameCase
            End If
            ' The removed-term column is filled only when Action is not 1 and VarOut is positive.
            If PoissonDetails(I).Action <> 1 Then If PoissonDetails(I).VarOut > 0 Then ReportCells(8) = Dataset.ModelKind.Terms(PoissonDetails(I).VarOut).NameCase
            Call AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), 0, ReportCells(3), DecimalPlaces, ReportCells(4), DecimalPlaces, ReportCells(5), 0, ReportCells(6), DecimalPlaces, ReportCells(7), 0, ReportCells(8), 0, ReportHeader, "", 0)
        Next
        ' Columns 2, 7 and 8 hold the text label and term names, so they are left-justified; the
        ' other columns keep the default.
        Dim MyArray(2) As Integer
        MyArray(0) = 2
        MyArray(1) = 7
        MyArray(2) = 8
        Call AutoReportModule.SetColumnJustifications(MyArray, MatrixPrintHelpers.Defaults.Left, ReportHeader)
        Call AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    Private Sub WritePoissonSumReport()
        EmittedRows = 0
        Dim I, J As Integer
        Dim NumRows As Integer = 6
        Dim NumColumns As Integer = 6
        Call AutoReportModule.WriteSectionList(NumRows, NumColumns, PageWidth, SectionList)
        ' PreviousDiff must start at 0 so that the baseline row's change column equals its own
        ' ratio of 0.
        PreviousDiff = 0.0#
        J = 0
        For I = 0 To Dataset.Depth
            If I = 1 Then
                J = PoissonSums(1).NumXs
                Continue For
            End If
            If EmittedRows = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, ReportHeader)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979538) & Dataset.Caption, 0, ReportHeader, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979571) & ModelLabel, 0, ReportHeader, 3)
                If Dataset.ColumnCount > 0 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(970653) & Dataset.Footer, 0, ReportHeader, 3)

                Call AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(866020), 0, StringTable.ReadString(980044), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(656345), 0, ReportHeader)
                Call AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, ReportHeader)
            End If
            EmittedRows = EmittedRows + 1
            ReDim ReportCells(7)
            If I = 0 Then
                ReportCells(1) = I
            Else
                ReportCells(1) = I - 1
            End If
            If I = 0 Then
                ReportCells(3) = ListSamples.FormatNumberValue(Dataset.UpperBound, FormatStrings(6))
                ImprovementRatio = 0.0#
                ReportCells(2) = I
            Else
                ReportCells(2) = PoissonSums(I).NumXs - J
                ReportCells(3) = ListSamples.FormatNumberValue(PoissonSums(I).LogLike, FormatStrings(6))
                If Dataset.UpperBound < PoissonSums(I).LogLike Then
                    ImprovementRatio = 1.0# - Math.Exp(2.0# / (Dataset.Alpha2 + Dataset.Beta) * (Dataset.UpperBound - PoissonSums(I).LogLike))
                Else
                    ImprovementRatio = 0.0#
                End If
            End If
            ReportCells(4) = ListSamples.FormatNumberValue(ImprovementRatio, FormatStrings(13))
            ' Column 5 is the change in ratio from the previous emitted row. Because index 1 emits
            ' nothing, the first fitted row's change equals its full ratio; for example, ratios 0,
            ' 0.30 and 0.45 give changes 0, 0.30 and 0.15.
            ReportCells(5) = ListSamples.FormatNumberValue(ImprovementRatio - PreviousDiff, FormatStrings(13))
            PreviousDiff = ImprovementRatio
            Call AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), DecimalPlaces, ReportCells(3), DecimalPlaces, ReportCells(4), DecimalPlaces, ReportCells(5), DecimalPlaces, ReportHeader, "", 0)
        Next
        Call AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
#End Region
End Class
End Namespace
