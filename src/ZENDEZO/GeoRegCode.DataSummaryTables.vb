' Builds three tables in the shared ReportBuffer through AutoReportModule: a per-observation
' listing, a two-column run summary and a table of variable means with minima and maxima. Each
' routine sets a title, writes header rows with Invoke, appends body rows and then lays the block
' out with ApplyKeepTogetherLayout. Cell text goes through the class-level ReportCells array and
' is formatted with entries of FormatStrings. The row values come from class-level arrays
' (ObservationRows, VariableSums, VariableMinima, VariableMaxima) and from the GeoRegSumType and
' GeoSubModelType arguments.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

#Region " Class-Level Variables "

#End Region

#Region " Specification Methods "

    Private Sub WriteDataTable(ByRef d As GeoRegSumType)

        ' When the row total exceeds GlobalSettings.DefaultRowHeight, the routine returns before
        ' anything is written, so no title, header or layout is produced.
        If d.NumRows.Total > GlobalSettings.DefaultRowHeight Then Exit Sub

        ' The counter starts at zero and only goes up inside the loop, so the title and header
        ' block below is written only for the first row.
        RowWriteCount = 0

        Dim r As Integer

        For r = 1 To d.NumRows.Total

            ' Every tenth row checks for cancellation, so long listings can be stopped; the header
            ' branch adds one more check before the first row.
            If r Mod 10 = 0 Then ChartHelpers.PollForCancel()

            If RowWriteCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, d.YName, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(1113732), 0, "", 0, "", 0, d.TName, 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, StringTable.ReadString(1113772), 0, StringTable.ReadString(1113488), 0, ReportBuffer)
            End If

            RowWriteCount = RowWriteCount + 1

            ' ReDim without Preserve clears all eight slots for each row, and only indexes 1 to 7
            ' are filled.
            ReDim ReportCells(7)

            ' ObservationRows is read from index 1 up to NumRows.Total, one table row per entry.
            With ObservationRows(r)
                ReportCells(1) = .Level
                ReportCells(2) = ListSamples.FormatNumberValue(.Margin, FormatStrings(7))
                ReportCells(3) = ListSamples.FormatScaledValue(ReportPrecision, .Upper, FormatStrings(9))
                ReportCells(4) = ListSamples.FormatScaledValue(ReportPrecision, .Rho, FormatStrings(2))
                ReportCells(5) = ListSamples.FormatScaledValue(ReportPrecision, .Gamma, FormatStrings(10))
                ReportCells(6) = ListSamples.FormatScaledValue(ReportPrecision, .Delta, FormatStrings(10))
                ReportCells(7) = ListSamples.FormatNumberValue(.Kappa, FormatStrings(8))
            End With

            AutoReportModule.AppendValues( _
                             ReportCells(1), ReportStyle, _
                             ReportCells(2), ReportStyle, _
                             ReportCells(3), ReportStyle, _
                             ReportCells(4), ReportStyle, _
                             ReportCells(5), ReportStyle, _
                             ReportCells(6), ReportStyle, _
                             ReportCells(7), ReportStyle, ReportBuffer, "", 0)

        Next r

        ' Runs once after every row is appended, so the whole listing is laid out as one centred
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


    End Sub

    Private Sub WriteSummaryTable(ByRef d As GeoRegSumType, ByRef e As GeoSubModelType)

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, ReportBuffer)

        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, ReportBuffer)

        Dim dattxt, dattxt2 As String

        Dim rx As Integer = 0
        Dim nr As Integer = 0

        ' Columns 1 and 2 hold label and value pairs for the left half, and columns 3 and 4 hold
        ' the count pairs for the right half of the same printed rows.
        Dim data(14, 4) As String

        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(583102) : data(rx, 2) = d.YName
        ' With no T variable, the cell gets a placeholder string instead of a variable name; the
        ' frequency row below works the same way.
        If d.NumTVars > 0 Then
            dattxt = ProcDataHelpers.GetVarDisplayName(TermFactors(1), FactorLevel, 0)
        Else
            dattxt = StringTable.ReadString(167297)
        End If

        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(618397) : data(rx, 2) = dattxt

        If d.NumFreqs > 0 Then
            dattxt2 = ProcDataHelpers.GetVarDisplayName(FrequencyFactors(1), FactorLevel, 0)
        Else
            dattxt2 = StringTable.ReadString(167297)
        End If

        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(950651) : data(rx, 2) = dattxt2

        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(979025) : data(rx, 2) = d.NumCXVars + d.NumNXVars
        ' The intercept count is subtracted from the active predictors, so 5 active terms with
        ' Intercept = 1 show as 4.
        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(989622) : data(rx, 2) = e.NumActiveXs - d.Mdl.Intercept

        ' With no intercept this row keeps its label and gets an empty value.
        If d.Mdl.Intercept = 0 Then
            rx = rx + 1 : data(rx, 1) = StringTable.ReadString(1113789) : data(rx, 2) = ""
        Else
            rx = rx + 1 : data(rx, 1) = StringTable.ReadString(1113789) : data(rx, 2) = ListSamples.FormatNumberValue(e.LogLikeMax, FormatStrings(6))
        End If

        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(1113854) : data(rx, 2) = ListSamples.FormatNumberValue(e.LogLike, FormatStrings(6))
        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(989716) : data(rx, 2) = e.Iterations & StringTable.ReadString(278327) & d.MaxIterations
        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(1113897) : data(rx, 2) = d.MinBetaChange
        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(1113936) : data(rx, 2) = ListSamples.FormatNumberValue(e.PctDiffLL, StringTable.ReadString(181898))
        ' nr records the last left-hand row, eleven in all, and fixes how many rows are printed.
        rx = rx + 1 : data(rx, 1) = StringTable.ReadString(989883) : data(rx, 2) = StringTable.ReadString(979436) & ResponseLabel : nr = rx

        ' rx goes back to 0, so the count pairs fill rows 1 to 3 next to the first labels rather
        ' than below them.
        rx = 0 : rx = rx + 1 : data(rx, 3) = StringTable.ReadString(923314) : data(rx, 4) = TotalRowCount
        rx = rx + 1 : data(rx, 3) = StringTable.ReadString(923510) : data(rx, 4) = d.N
        ' The weight total is shown only when a frequency variable exists; otherwise row 3 keeps
        ' no text in columns 3 and 4.
        If d.NumFreqs > 0 Then
            rx = rx + 1 : data(rx, 3) = StringTable.ReadString(978941) : data(rx, 4) = d.SumWeights
        End If

        Dim r As Integer
        ' Rows past the third carry no text in columns 3 and 4.
        For r = 1 To nr
            AutoReportModule.WriteValues(data(r, 1), data(r, 2), data(r, 3), data(r, 4), ReportBuffer, "", 0)
        Next r

        AutoReportModule.ScaleColumnSpacing(2, 2.0F, ReportBuffer)
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteVariableMeans(ByRef d As GeoRegSumType)

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, ReportBuffer)
        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, ReportBuffer)

        ' Title and header are written first, so with zero total weight the table is left with
        ' headers only and no layout call, and no division by zero happens.
        If d.SumWeights = 0 Then Exit Sub

        Dim r, Count As Integer

        ' Row r maps to one variable: rows 1 to NumNXVars are predictors, then the response, the
        ' frequency variable and the T variable. With NumNXVars = 2, rows 3, 4 and 5 are those
        ' three.
        For r = 1 To d.NumNXVars + 3

            ReDim ReportCells(4)

            ' Count stays 0 when the frequency or T variable is absent, and that row is skipped.
            Count = 0
            If r <= d.NumNXVars Then
                ReportCells(1) = d.Mdl.Vars(r).VarName
                ReportCells(2) = ListSamples.FormatNumberValue(VariableSums(r) / d.SumWeights, FormatStrings(12)) 'X Means
                Count = r
            ElseIf r = d.NumNXVars + 1 Then
                ReportCells(1) = d.Mdl.Vars(d.YPos).VarName
                ReportCells(2) = ListSamples.FormatNumberValue(VariableSums(r) / d.SumWeights, FormatStrings(12)) 'X Means
                Count = r
            ElseIf r = d.NumNXVars + 2 Then
                If d.NumFreqs > 0 Then
                    ReportCells(1) = d.Mdl.Vars(d.FPos).VarName
                    ' The frequency variable's mean divides by d.N rather than by the weight
                    ' total.
                    ReportCells(2) = ListSamples.FormatNumberValue(VariableSums(r) / d.N, FormatStrings(12)) 'X Means
                    Count = r
                End If
            Else
                If d.NumTVars > 0 Then
                    ReportCells(1) = d.Mdl.Vars(d.TPos).VarName
                    ReportCells(2) = ListSamples.FormatNumberValue(VariableSums(r) / d.SumWeights, FormatStrings(12)) 'X Means
                    Count = r
                End If
            End If

            ' Count equals r, so the sums, minima and maxima arrays follow the same row order as
            ' the loop.
            If Count > 0 Then
                ReportCells(3) = ListSamples.FormatNumberValue(VariableMinima(Count), FormatStrings(12))
                ReportCells(4) = ListSamples.FormatNumberValue(VariableMaxima(Count), FormatStrings(12))
                ' The name cell is passed style 0, while the numeric cells use ReportStyle.
                AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportBuffer, "", 0)
            End If

        Next r

        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
