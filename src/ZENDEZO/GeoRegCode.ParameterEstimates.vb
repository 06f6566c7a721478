' Builds two report tables for one fitted submodel in the shared ReportBuffer: per-coefficient
' estimates with exponentiated values and confidence limits, and per-term likelihood-ratio
' statistics. Each method resets RowWriteCount, writes the title and header rows only before its
' first data row, fills ReportCells for each row and appends it, then adds a footer and applies a
' keep-together layout. Both share the class fields ReportCells, ReportStyle, FormatStrings,
' ReportBuffer and RowWriteCount. The value -1.7E+308 serves as a missing-value marker, both when
' testing inputs and as cell content.
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode
    ''' <summary>
    ''' Writes one row per active coefficient: its label, the raw Beta, Exp(Beta), and lower and
    ''' upper limits computed as Exp(Beta ± ZAlpha·stdErr).
    ''' </summary>
    Private Sub WriteParameterEstimates(ByRef summary As GeoRegSumType, ByRef subModel As _
    GeoSubModelType)
        Dim i As Integer
        Dim stdErr, lower, upper As Double
        RowWriteCount = 0
        ' When the intercept flag is 1, the loop starts at index 2, so coefficient 1 gets no row.
        Dim by As Integer = 1
        If summary.Mdl.Intercept = 1 Then by = 2
        For i = by To subModel.NumActiveXs
            ' RowWriteCount is still 0 only on the first pass, so the headers are written once,
            ' and only if at least one row follows.
            If RowWriteCount = 0 Then
                Reporting.ChartHelpers.PollForCancel()
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(659326), 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(204492), 0, Reporting.StringTable.ReadString(971145), 0, Reporting.StringTable.ReadString(991094) + summary.CcStr + Reporting.StringTable.ReadString(991125), 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(856006), 0, Reporting.StringTable.ReadString(847827), 0, Reporting.StringTable.ReadString(850397), 0, Reporting.StringTable.ReadString(1113997), 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(294197), 0, Reporting.StringTable.ReadString(924458), 0, Reporting.StringTable.ReadString(980351), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, ReportBuffer)
            End If
            RowWriteCount += 1
            ' ReDim without Preserve gives each row a fresh array, so no cell carries over from
            ' the previous row; index 0 is not used.
            ReDim ReportCells(5)
            Select Case i
                Case 0
                    ReportCells(1) = Reporting.StringTable.ReadString(579400)
                Case Else
                    ReportCells(1) = summary.Mdl.df(subModel.IXD(i)).Label
            End Select
            ReportCells(2) = Reporting.ListSamples.FormatNumberValue(subModel.Beta(i), FormatStrings(1))
            ' Coefficients above 100 get the marker in all three remaining cells, because Exp(100)
            ' is already about 2.7E+43.
            If subModel.Beta(i) > 100 Then
                ReportCells(3) = -1.7E+308
                ReportCells(4) = -1.7E+308
                ReportCells(5) = -1.7E+308
            Else
                ReportCells(3) = Reporting.ListSamples.FormatNumberValue(Exp(subModel.Beta(i)), FormatStrings(14))
                ' The standard error is the square root of the coefficient's diagonal entry in
                ' HessInv. For example, Beta 0.5, HessInv 0.04 and ZAlpha 1.96 give stdErr 0.2 and
                ' a log-scale interval of 0.108 to 0.892, which prints as 1.114 to 2.440.
                stdErr = subModel.HessInv(i, i)
                ' A zero or negative diagonal entry has no real square root, so both limits get
                ' the marker.
                If stdErr > 0 Then
                    stdErr = Sqrt(stdErr)
                    lower = subModel.Beta(i) - summary.ZAlpha * stdErr
                    upper = subModel.Beta(i) + summary.ZAlpha * stdErr
                    ' Each limit is exponentiated only below 100, using the same cutoff as the
                    ' coefficient itself; otherwise that limit alone shows the marker.
                    If lower < 100 Then
                        lower = Exp(lower)
                    Else
                        lower = -1.7E+308
                    End If
                    If upper < 100 Then
                        upper = Exp(upper)
                    Else
                        upper = -1.7E+308
                    End If
                    ReportCells(4) = Reporting.ListSamples.FormatNumberValue(lower, FormatStrings(14))
                    ReportCells(5) = Reporting.ListSamples.FormatNumberValue(upper, FormatStrings(14))
                Else
                    ReportCells(4) = -1.7E+308
                    ReportCells(5) = -1.7E+308
                End If
            End If
            ' A label longer than SkipChars is written as its own cell, and the numbers follow on
            ' a row with an empty label; shorter labels go inline with the values.
            If Len(ReportCells(1)) > summary.SkipChars Then
                Reporting.AutoReportModule.WriteCell(ReportCells(1), 0, ReportBuffer, 2, False, False, "", Reporting.StringTable.ReadString(50523), 0)
                Reporting.AutoReportModule.AppendValues("", 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportBuffer, "", 0)
            Else
                Reporting.AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportBuffer, "", 0)
            End If
        Next
        Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1114054), 0, ReportBuffer, 0)
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "",
        Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    ''' <summary>
    ''' Writes NumTerms + 1 rows. Row 1 is the intercept row when the intercept flag is 1, the last
    ''' row covers the whole model, and every other row is a single term.
    ''' </summary>
    Private Sub WriteTermTests(ByRef summary As GeoRegSumType, ByRef subModel As _
    GeoSubModelType)
        Dim f As Integer
        Dim interceptChi, modelChi, termChi, diffChi, probLevel As Double
        RowWriteCount = 0
        For f = 1 To summary.Mdl.NumTerms + 1
            If RowWriteCount = 0 Then
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(659415), 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, Reporting.StringTable.ReadString(990086), 0, "", 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, Reporting.StringTable.ReadString(1114153), 0, "", 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(583595), 0, "", 0, "", 0, Reporting.StringTable.ReadString(979751), 0, "", 0, ReportBuffer)
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(1114174), 0, Reporting.StringTable.ReadString(818300), 0, Reporting.StringTable.ReadString(979461), 0, Reporting.StringTable.ReadString(990124), 0, Reporting.StringTable.ReadString(828110), 0, ReportBuffer)
            End If
            RowWriteCount += 1
            ReDim ReportCells(6)
            ' The intercept statistic is 2·(LogLikeMax − LogLike0), left as the marker if either
            ' input is the marker. For example, −50 and −80 give 60.
            If f = 1 And summary.Mdl.Intercept = 1 Then
                TermDf = summary.Mdl.Terms(f).NumDF
                ReportCells(1) = Reporting.StringTable.ReadString(1114185)
                ReportCells(2) = TermDf
                interceptChi = -1.7E+308
                If summary.LogLikeMax <> -1.7E+308 And summary.LogLike0 <> -1.7E+308 Then interceptChi = 2 * (summary.LogLikeMax - summary.LogLike0)
                ReportCells(3) = Reporting.ListSamples.FormatNumberValue(interceptChi, FormatStrings(10))
            Else
                ' The model row takes its degrees of freedom from NumActiveXs rather than from a
                ' term's NumDF.
                If f = summary.Mdl.NumTerms + 1 Then
                    ReportCells(1) = Reporting.StringTable.ReadString(1114214)
                    TermDf = subModel.NumActiveXs
                    ReportCells(2) = TermDf
                    modelChi = -1.7E+308
                    If summary.LogLikeMax <> -1.7E+308 And summary.LogLike <> -1.7E+308 Then modelChi = 2 * (summary.LogLikeMax - summary.LogLike)
                    ReportCells(3) = Reporting.ListSamples.FormatNumberValue(modelChi, FormatStrings(10))
                Else
                    TermDf = summary.Mdl.Terms(f).NumDF
                    ReportCells(1) = summary.Mdl.Terms(f).NameCase
                    ReportCells(2) = TermDf
                    termChi = -1.7E+308
                    ' The term statistic mirrors the intercept one, using the term's own LogLike
                    ' in place of LogLike0.
                    If summary.LogLikeMax <> -1.7E+308 And summary.Mdl.Terms(f).LogLike <> -1.7E+308 Then termChi = 2 * (summary.LogLikeMax - summary.Mdl.Terms(f).LogLike)
                    ReportCells(3) = Reporting.ListSamples.FormatNumberValue(termChi, FormatStrings(10))
                    ' Only term rows fill columns 4 and 5. The difference is 2·|term LogLike −
                    ' model LogLike|, and its upper-tail chi-square probability uses the term's
                    ' degrees of freedom. For example, −103 against −100 gives 6, and with 1 df
                    ' about 0.014.
                    diffChi = 2 * Abs(summary.Mdl.Terms(f).LogLike - summary.LogLike)
                    probLevel = 1 - Reporting.DistributionFunctions.ChiSquareCdf(diffChi, TermDf)
                    ReportCells(4) = Reporting.ListSamples.FormatNumberValue(diffChi, FormatStrings(3))
                    ReportCells(5) = Reporting.ListSamples.FormatNumberValue(probLevel, FormatStrings(5))
                End If
            End If
            If Len(ReportCells(1)) > summary.SkipChars Then
                Reporting.AutoReportModule.WriteCell(ReportCells(1), 0, ReportBuffer, 2, False, False, "", Reporting.StringTable.ReadString(50523), 0)
                ' In this branch the degrees-of-freedom cell is appended with style 0 rather than
                ' ReportStyle.
                Reporting.AutoReportModule.AppendValues("", 0, ReportCells(2), 0, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportBuffer, "", 0)
            Else
                Reporting.AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportBuffer, "", 0)
            End If
        Next f
        ' The footer string goes through ReportCells(1) after the loop, overwriting the last row's
        ' label, which has already been written.
        ReportCells(1) = Reporting.StringTable.ReadString(1114239)
        Reporting.AutoReportModule.AddFooterText(ReportCells(1), 0, ReportBuffer, 0)
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
