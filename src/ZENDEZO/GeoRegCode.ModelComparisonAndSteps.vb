' Writes three tables of a geo regression summary into the shared ReportBuffer: a model comparison
' of log-likelihoods with an R2-style ratio, a step-by-step stepwise history, and a summary with
' one row per number of variables. Each method resets RowWriteCount, writes the title and header
' rows just before its first data row, fills ReportCells for each row and appends it, then applies
' a keep-together layout to the block. The methods share the class fields ReportCells,
' RowWriteCount, TermDf, FormatStrings and ReportStyle, so the tables appear in the buffer in the
' order the methods are called. Each R2 figure is the gain of a log-likelihood over LogLike0,
' divided by the span from LogLike0 to LogLikeMax.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

    ''' <summary>
    ''' Runs NumTerms + 2 iterations: one row per model term, then a row for the fitted model, then
    ''' a row for the maximum log-likelihood.
    ''' </summary>
    Private Sub WriteModelComparison(ByRef d As GeoRegSumType, ByRef e As GeoSubModelType)

        RowWriteCount = 0
        ' R2 is how far the fitted log-likelihood moved from LogLike0 toward LogLikeMax; with
        ' LogLike0 = -100, LogLike = -60 and LogLikeMax = -20 it is 40 / 80 = 0.5. A fit no better
        ' than LogLike0 gives 0, not a negative value.
        If d.LogLike0 < d.LogLike Then
            d.R2 = Math.Abs(d.LogLike0 - d.LogLike) / Math.Abs(d.LogLikeMax - d.LogLike0)
        Else
            d.R2 = 0.0#
        End If

        Dim cri As Double
        For pointer As Integer = 1 To d.Mdl.NumTerms + 2

            ' Headers are written only before the first row, because RowWriteCount was reset to 0
            ' above and goes up on every row.
            If RowWriteCount = 0 Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659456), 0, ReportBuffer)
                Call AutoReportModule.Invoke(StringTable.ReadString(525666), 0, StringTable.ReadString(121311), 0, "", 0, "", 0, "", 0, ReportBuffer)
                Call AutoReportModule.Invoke(StringTable.ReadString(583595), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1114423), 0, "", 0, StringTable.ReadString(1114470), 0, ReportBuffer)
                Call AutoReportModule.Invoke(StringTable.ReadString(1114174), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(938607), 0, StringTable.ReadString(1114519), 0, StringTable.ReadString(1114536), 0, ReportBuffer)
            End If
            RowWriteCount = RowWriteCount + 1

            ' Re-dimensioning clears every cell on each row, so a value from an earlier row cannot
            ' carry into a cell this row leaves blank.
            ReDim ReportCells(9)

            ' With an intercept, the first term row gets a fixed label and shows LogLike0 instead
            ' of that term's own log-likelihood.
            If pointer = 1 And d.Mdl.Intercept = 1 Then
                TermDf = d.Mdl.Terms(pointer).NumDF
                ReportCells(1) = StringTable.ReadString(1114185)
                ReportCells(2) = TermDf
                ReportCells(3) = ListSamples.FormatNumberValue(d.LogLike0, FormatStrings(6))
            ElseIf pointer = d.Mdl.NumTerms + 2 Then
                ReportCells(1) = StringTable.ReadString(1114565)
                ReportCells(2) = d.SumWeights
                ReportCells(3) = ListSamples.FormatNumberValue(d.LogLikeMax, FormatStrings(6))
                ReportCells(5) = ListSamples.FormatNumberValue(1.0#, FormatStrings(13))
            ElseIf pointer = d.Mdl.NumTerms + 1 Then
                ReportCells(1) = StringTable.ReadString(1114214)
                TermDf = e.NumActiveXs
                ReportCells(2) = TermDf
                ReportCells(3) = ListSamples.FormatNumberValue(d.LogLike, FormatStrings(6))
                ReportCells(5) = ListSamples.FormatNumberValue(d.R2, FormatStrings(13))
            Else
                TermDf = d.Mdl.Terms(pointer).NumDF
                ReportCells(1) = d.Mdl.Terms(pointer).NameCase
                ReportCells(2) = TermDf
                ReportCells(3) = ListSamples.FormatNumberValue(d.Mdl.Terms(pointer).LogLike, FormatStrings(6))
                ' cri is the term's own share of the span, and column 5 shows R2 minus that share.
                ' With LogLike0 = -100, a term log-likelihood of -80, LogLikeMax = -20 and R2 =
                ' 0.5, cri = 20 / 80 = 0.25 and column 5 shows 0.25. A term no better than
                ' LogLike0 leaves columns 4 and 5 blank.
                If d.LogLike0 < d.Mdl.Terms(pointer).LogLike Then
                    cri = Math.Abs(d.LogLike0 - d.Mdl.Terms(pointer).LogLike) / Math.Abs(d.LogLikeMax - d.LogLike0)
                    ReportCells(4) = ListSamples.FormatNumberValue(cri, FormatStrings(13))
                    ReportCells(5) = ListSamples.FormatNumberValue(d.R2 - cri, FormatStrings(13))
                Else
                    cri = -1.7E+308
                End If

            End If

            ' A label longer than SkipChars is written as its own cell, and the values follow with
            ' an empty first column. A shorter label stays inline with its values.
            If Len(ReportCells(1)) > d.SkipChars Then
                Call AutoReportModule.WriteCell(ReportCells(1), 0, ReportBuffer, 2, False, False, "", StringTable.ReadString(50523), 0)
                Call AutoReportModule.AppendValues("", 0, ReportCells(2), 0, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportBuffer, "", 0)
            Else
                Call AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportBuffer, "", 0)
            End If

        Next

        ' Without an intercept, a footer line is added below the table.
        If d.Mdl.Intercept = 0 Then
            ReportCells(1) = StringTable.ReadString(1114592)
            Call AutoReportModule.AddFooterText(ReportCells(1), 0, ReportBuffer, 0)
        End If

        Call AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                      1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Writes one row per recorded step, from 1 through StepCount, taken from StepDetails.
    ''' </summary>
    Private Sub WriteStepwiseSteps(ByRef d As GeoRegSumType)

        RowWriteCount = 0
        Dim r2Counter As Double
        For pointer As Integer = 1 To StepCount
            If RowWriteCount = 0 Then
                ' Cancellation is polled once per table, at the point where the headers are
                ' written.
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, ReportBuffer)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & ResponseLabel, 0, ReportBuffer, 3)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(1114726), 0, StringTable.ReadString(990488), 0, "", 0, ReportBuffer)
                Call AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, ReportBuffer)
            End If
            RowWriteCount = RowWriteCount + 1
            ReDim ReportCells(8)
            If pointer <> 0 Then
                ReportCells(1) = pointer
                ' Action 1 gets one label and leaves column 8 empty. Any other action gets a
                ' second label and also names the term removed through VarOut.
                If StepDetails(pointer).Action = 1 Then
                    ReportCells(2) = StringTable.ReadString(490193)
                Else
                    ReportCells(2) = StringTable.ReadString(980071)
                End If
                ReportCells(3) = StepDetails(pointer).NumTerms
                ReportCells(4) = StepDetails(pointer).MX
                ReportCells(5) = ListSamples.FormatNumberValue(StepDetails(pointer).LogLike, FormatStrings(6))
                ' Without an intercept, r2Counter keeps this very large negative value and is
                ' formatted as it is. A span that is zero or negative gives 0 instead of a
                ' division.
                r2Counter = -1.7E+308
                If d.Mdl.Intercept = 1 Then
                    If d.LogLikeMax > d.LogLike0 Then
                        r2Counter = (StepDetails(pointer).LogLike - d.LogLike0) / (d.LogLikeMax - d.LogLike0)
                    Else
                        r2Counter = 0.0#
                    End If
                End If
                ReportCells(6) = ListSamples.FormatNumberValue(r2Counter, FormatStrings(13))
                ' Varin and VarOut are used as indexes into d.Mdl.Terms, so each step must store
                ' valid term positions.
                ReportCells(7) = d.Mdl.Terms(StepDetails(pointer).Varin).NameCase
                If StepDetails(pointer).Action <> 1 Then ReportCells(8) = d.Mdl.Terms(StepDetails(pointer).VarOut).NameCase
            End If
            Call AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), 0, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), 0, ReportCells(6), ReportStyle, ReportCells(7), 0, ReportCells(8), 0, ReportBuffer, "", 0)

        Next

        ' Column indexes 5 and 6 are centred, while the layout call below left-aligns the rest of
        ' the block.
        Dim columns(1) As Integer
        columns(0) = 5
        columns(1) = 6
        Call AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, ReportBuffer)
        Call AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                      1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Writes one row per number of variables, from 1 up to SSMaxVars, using StepSummaries.
    ''' </summary>
    Private Sub WriteSummarySteps(ByRef d As GeoRegSumType, ByRef e As GeoSubModelType)

        RowWriteCount = 0
        ' With an intercept, row 1 leaves the two test columns blank. Without an intercept, those
        ' columns are filled from row 1.
        Dim minStep As Integer = 2
        If d.Mdl.Intercept = 0 Then minStep = 1
        Dim r2Counter As Double, pval As Double, lr As Double
        For pointer As Integer = 1 To d.SSMaxVars
            If RowWriteCount = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, ReportBuffer)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & ResponseLabel, 0, ReportBuffer, 3)
                Call AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(980044), 0, StringTable.ReadString(1114726), 0, "", 0, "", 0, ReportBuffer)
                Call AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1114741), 0, ReportBuffer)
            End If
            RowWriteCount = RowWriteCount + 1
            ReDim ReportCells(7)
            ReportCells(1) = pointer
            ReportCells(2) = ListSamples.FormatNumberValue(StepSummaries(pointer).LogLike, FormatStrings(6))
            r2Counter = -1.7E+308
            ' The R2 column follows the same rules as in the stepwise table: the large negative
            ' value without an intercept, and 0 when the span is not positive.
            If d.Mdl.Intercept = 1 Then
                If d.LogLikeMax > d.LogLike0 Then
                    r2Counter = (StepSummaries(pointer).LogLike - d.LogLike0) / (d.LogLikeMax - d.LogLike0)
                Else
                    r2Counter = 0.0#
                End If
            End If
            ReportCells(3) = ListSamples.FormatNumberValue(r2Counter, FormatStrings(13))
            If pointer >= minStep Then
                ' lr is twice the gap between LogLikeMax and this row's log-likelihood; with
                ' LogLikeMax = -20 and a row value of -35 it is 30.
                lr = 2.0# * (d.LogLikeMax - StepSummaries(pointer).LogLike)
                pval = -2.0# * (StepSummaries(pointer).LogLike - StepSummaries(pointer).NumXs)
                ReportCells(4) = ListSamples.FormatNumberValue(lr, FormatStrings(10))
                ReportCells(5) = ListSamples.FormatNumberValue(pval, FormatStrings(11))
            End If
            Call AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportBuffer, "", 0)
            ' The loop stops after appending the row whose size equals the active X count, so rows
            ' beyond the fitted model size are never written even when SSMaxVars is larger.
            If pointer = e.NumActiveXs Then Exit For
        Next

        Call AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                      1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
