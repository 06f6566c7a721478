' Writes two tables for a fitted regression model into a report object. The first is a
' per-predictor table of R-squared measures and the second is an analysis of variance table. Both
' methods follow the same order. They append a titled line to the panel's notes box, register a
' section entry and set the report title. They then add heading rows and data rows, and finish by
' applying the same keep-together layout. All figures come from the model structure, and labels
' are read from the string table by numeric key.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

    ''' <summary>
    ''' Adds one row per included predictor, visiting them in the order held in model.Indices. Each
    ''' row shows squared R2, the incremental sequential and last-entered sums of squares as shares
    ''' of the total sum of squares, sample partial R2 and squared partial correlation.
    ''' </summary>
    Private Sub WriteObservationTable(ByRef model As PlotStructures.MRType, ByRef rulers() As Reporting2.RulerType, ByRef sectionCount As Integer, ByRef sections() As Reporting2.SectionListType, ByRef panel As ZENDEZO.PanelFrm, ByRef report As Reporting2.HeType)

        Dim SS As String
        Dim Xi As Integer
        Dim Row As Integer
        Dim k As Integer
        Dim Cells() As Object
        SS = StringTable.ReadString(1211506) & model.MdlTitle
        Call StyleMapper.AppendLine(panel.RichTextBox_Notes, SS)
        ' k counts rows written, so the title and headings are emitted only before the first row;
        ' when NAX is 0 the notes line and section list are still written, but no title, headings
        ' or rows are.
        k = 0
        Call AutoReportModule.WriteSectionList(30, 5, sectionCount, sections)
        For Xi = 1 To model.NAX
            ' Row maps the loop position to the model's own variable index, and every per-variable
            ' array below is read at Row, not at Xi.
            Row = model.Indices(Xi)
            If k = 0 Then
                ' IF NONE PRESENT THEN PRINT HEADINGS.
                Call AutoReportModule.SetReportTitleOnly(SS, 0, report)
                Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1211576), 0, StringTable.ReadString(50523), 0, "", 0, "", 0, report)
                Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211599), 0, StringTable.ReadString(1211622), 0, StringTable.ReadString(1211649), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(1211672), 0, report)
                Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211693), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(1211716), 0, StringTable.ReadString(1211737), 0, StringTable.ReadString(1211758), 0, report)
                Call AutoReportModule.Invoke(StringTable.ReadString(1211781), 0, StringTable.ReadString(1211808), 0, StringTable.ReadString(1211829), 0, StringTable.ReadString(1211848), 0, StringTable.ReadString(1211861), 0, StringTable.ReadString(1211876), 0, report)
                Call AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(1211918), 0, StringTable.ReadString(1211941), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(857382), 0, StringTable.ReadString(1211952), 0, report)
            End If
            k = k + 1
            ' Cells is rebuilt for each row, so columns 3 and 4 stay empty when SSTotal is not
            ' positive instead of keeping the previous row's values.
            ReDim Cells(7)
            Cells(1) = model.Mdl.XLab(Row)
            Cells(2) = ListSamples.FormatNumberValue(model.Mat.SquaredR2(Row), model.Fmt(2))
            If model.SSTotal > 0.0! Then
                ' For example, IncSeqSS 20 with SSTotal 80 gives 0.25.
                Cells(3) = ListSamples.FormatNumberValue(model.Mat.IncSeqSS(Row) / model.SSTotal, model.Fmt(2))
                Cells(4) = ListSamples.FormatNumberValue(model.Mat.LastSS(Row) / model.SSTotal, model.Fmt(2))
            End If
            Cells(5) = ListSamples.FormatNumberValue(model.Mat.SamplePartialR2(Row), model.Fmt(2))
            ' Squaring drops the sign, so a partial correlation of -0.6 shows as 0.36.
            Cells(6) = ListSamples.FormatNumberValue(model.Mat.PartialCorr(Row) ^ 2, model.Fmt(2))
            ' The 6 matches the six data cells filled in Cells(1) through Cells(6).
            Call AutoReportModule.AddModelRow(6, model.SkipChars, Cells, model.Dbl, report)
        Next Xi

        Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

    ''' <summary>
    ''' Rows are written in this order: a mean row (only when the model has an intercept), the
    ''' overall model, one row per term with at least one selected column, error, and total.
    ''' </summary>
    Private Sub WriteAnovaTable(ByRef model As PlotStructures.MRType, ByRef rulers() As Reporting2.RulerType, ByRef sectionCount As Integer, ByRef sections() As Reporting2.SectionListType, ByRef panel As ZENDEZO.PanelFrm, ByRef report As Reporting2.HeType)

        'ANALYSIS OF VARIANCE SECTION
        Dim SS As String
        Dim Xi As Integer
        Dim Par As Integer
        Dim CtrPar As Integer
        Dim F As Double
        Dim BB As Integer
        Dim PF As Integer
        Dim PX As Double
        Dim DfTerm As Integer
        Dim SS0 As Double
        Dim SS1 As Double
        Dim SS2 As Double
        Dim MS As Double
        Dim Prob As Double
        Dim I As Integer
        Dim Cells() As Object
        SS = StringTable.ReadString(1211973) & model.MdlTitle
        Call StyleMapper.AppendLine(panel.RichTextBox_Notes, SS)
        Call AutoReportModule.WriteSectionList(152, 2, sectionCount, sections)
        Call AutoReportModule.SetReportTitleOnly(SS, 0, report)

        Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, StringTable.ReadString(825929), 0, report)

        Call AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(825938), 0, report)

        If model.Mdl.NoInt = 0 Then
            ' Since NoInt is 0 here, the df column is 1, so the sum of squares and the mean square
            ' are both SSMean.
            Call AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - model.Mdl.NoInt, model.Dbl, "", 0, ListSamples.FormatNumberValue(model.SSMean, model.Fmt(6)), model.Dbl, ListSamples.FormatNumberValue(model.SSMean, model.Fmt(6)), model.Dbl, report, "", 0)
        End If

        ' -1.7E+308 serves as the missing-value marker; F keeps it when FRatio is missing or the
        ' error df is not positive.
        F = -1.7E+308
        If model.FRatio <> -1.7E+308 Then
            BB = model.NAX
            PF = CInt(model.DFe)
            If PF > 0 Then
                ' PX is the F critical value at level 1 - AlphaTests with NAX and DFe degrees of
                ' freedom. F is one minus BetaCdf at PX with noncentrality NAX times FRatio.
                PX = DistributionFunctions.FQuantile(1.0# - model.AlphaTests, BB, PF)
                F = 1.0# - DistributionFunctions.BetaCdf(PX, BB, PF, BB * model.FRatio)
            End If
        End If

        Call AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, model.NAX, model.Dbl, ListSamples.FormatNumberValue(model.RSquare, model.Fmt(2)), model.Dbl, ListSamples.FormatNumberValue(model.SSModel, model.Fmt(6)), model.Dbl, ListSamples.FormatNumberValue(model.MSModel, model.Fmt(6)), model.Dbl, ListSamples.FormatNumberValue(model.FRatio, model.Fmt(12)), model.Dbl, ListSamples.FormatNumberValue(model.FFProb, model.Fmt(8)), model.Dbl, report, "", 0)


        ' COMPUTE STATISTICS FOR INDIVIDUAL TERMS
        Xi = 1
        ReDim Cells(8)
        ' With an intercept (NoInt = 0) the loop starts at term 2 and the df index below is
        ' shifted by one; without one both start unshifted.
        For Par = 2 - model.Mdl.NoInt To model.Mdl.NumTerms
            CtrPar = 0
            ' The search stops at the first selected column whose df entry belongs to term Par,
            ' and terms with no selected column get no row.
            For I = 1 To model.NAX
                DfTerm = model.Indices(I) + (1 - model.Mdl.NoInt)
                If model.Mdl.df(DfTerm).Term = Par Then
                    CtrPar = 1
                    Exit For
                End If
            Next I
            If CtrPar = 1 Then

                ' A term's sum of squares is SSModel minus Terms(Par).R2 times SST, clamped at
                ' zero. For example, SSModel 50, R2 0.3 and SST 100 give 20, and a negative result
                ' becomes 0.
                SS1 = model.SSModel - (model.Mdl.Terms(Par).R2 * model.SST)
                If SS1 < 0.0# Then SS1 = 0.0#
                If model.SSTotal > 0.0! Then
                    SS0 = SS1 / model.SSTotal
                Else
                    SS0 = 0.0#
                End If
                BB = model.Mdl.Terms(Par).NumDF
                ' Mean square for the term, e.g. 20 over 2 df gives 10.
                SS2 = SS1 / BB
                If model.MSError > 0.0! Then
                    ' MS holds the term's F ratio, e.g. 10 / 4 = 2.5 with MSError 4. Prob is the
                    ' upper-tail probability of that ratio on BB and DFe degrees of freedom.
                    MS = SS2 / model.MSError
                    Prob = 1.0# - DistributionFunctions.FDistributionCdf(MS, BB, model.DFe)
                    If model.DFe > 0.0 Then
                        PX = DistributionFunctions.FQuantile(1.0# - model.AlphaTests, BB, model.DFe)
                        F = 1.0# - DistributionFunctions.BetaCdf(PX, BB, model.DFe, (BB * MS))
                    End If
                Else
                    ' A non-positive error mean square leaves the ratio undefined, so all three
                    ' values take the missing marker before formatting.
                    MS = -1.7E+308
                    Prob = -1.7E+308
                    F = -1.7E+308
                End If

                ReDim Cells(8)
                Cells(1) = model.Mdl.Terms(Par).NameCase
                ' The degrees of freedom go in unformatted as an integer.
                Cells(2) = BB
                Cells(3) = ListSamples.FormatNumberValue(SS0, model.Fmt(2))
                Cells(4) = ListSamples.FormatNumberValue(SS1, model.Fmt(6))
                Cells(5) = ListSamples.FormatNumberValue(SS2, model.Fmt(6))
                Cells(6) = ListSamples.FormatNumberValue(MS, model.Fmt(12))
                Cells(7) = ListSamples.FormatNumberValue(Prob, model.Fmt(8))

                Call AutoReportModule.AddModelRow(7, model.SkipChars, Cells, model.Dbl, report)
                Xi = Xi + 1
            End If
        Next Par
        ' Cells is cleared so column 3 can carry the error row's share of variation. For example,
        ' RSquare 0.8 gives 0.2, and a negative RSquare leaves the cell blank.
        ReDim Cells(8)

        ' ERROR LINE.
        If model.RSquare >= 0.0! Then
            Cells(3) = ListSamples.FormatNumberValue(1.0# - model.RSquare, model.Fmt(2))
        Else
            Cells(3) = ""
        End If
        Call AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, model.DFe, model.Dbl, Cells(3), model.Dbl, ListSamples.FormatNumberValue(model.SSError, model.Fmt(6)), model.Dbl, ListSamples.FormatNumberValue(model.MSError, model.Fmt(6)), model.Dbl, report, "", 0)

        ' TOTAL
        If model.Mdl.NoInt = 0 Then
            ' The total row's label depends on whether the model has an intercept, and reuses
            ' Cells(3) to hold it.
            Cells(3) = StringTable.ReadString(876557)
        Else
            Cells(3) = StringTable.ReadString(525888)
        End If

        ' Total df is N - 1 with an intercept and N without one, e.g. 29 or 30 for N = 30, and the
        ' share column is fixed at 1.
        Call AutoReportModule.AppendValues(Cells(3), 0, model.N + model.Mdl.NoInt - 1, model.Dbl, ListSamples.FormatNumberValue(1, model.Fmt(2)), model.Dbl, ListSamples.FormatNumberValue(model.SSTotal, model.Fmt(6)), model.Dbl, ListSamples.FormatNumberValue(model.MSTotal, model.Fmt(6)), model.Dbl, report, "", 0)
        ' Uses the same layout settings as the observation table, so both tables print alike.
        Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
