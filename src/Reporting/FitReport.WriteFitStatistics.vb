' Writes two report tables into _document that compare a primary fit (FV1) with a second fit
' (FV2). The first is a percentile table; the second is a side-by-side fit-statistics table. Both
' methods take their show flags, section list and number formats from FV1, and both end by
' applying a keep-together layout to the block just written. WriteFitStatistics also updates
' MeanSS and ModelSS on both fits before it checks its show flag, so those fields change even when
' no table is written. The methods share the class fields _headerWritten, _rowValues, _fitTitle
' and _document.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class FitReport

    ''' <summary>
    ''' Builds one header row of percentile values, then one row per time point holding Time(I) and
    ''' the Q1 result from ComputeStatistics for each percentile. Nothing is written when
    ''' ShowPercentiles is 0.
    ''' </summary>
    Private Sub WritePercentileTable(ByRef FV1 As RegressionModule.CFitType,
                                     ByRef FV2 As RegressionModule.CFitType)


        With FV1

            If .ShowPercentiles = 0 Then Return

            Dim LabY As String

            AutoReportModule.WriteSectionList(144, 13, .SectionCount, .SectionList)

            ' Reset so the header rows are written once, on the first pass of the time loop. If
            ' NumTimes is below 1, neither a header nor any rows are written, but the layout call
            ' still runs.
            _headerWritten = 0
            For I As Integer = 1 To .NumTimes
                If _headerWritten = 0 Then
                    _headerWritten = 1 'SetUp Header
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(744238), 0, _document)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, _modelName & StringTable.ReadString(566560) & .FPT.Mdl0 & StringTable.ReadString(1107201) & FV2.FPT.Mdl0 & StringTable.ReadString(37224), 0, _document, 3)
                    ' BetaName(0) of FV1 is overwritten with the trimmed Y label as a side effect.
                    .BetaName(0) = .FPT.LabY
                    .BetaName(0) = Trim(.BetaName(0))
                    LabY = .FPT.LabY
                    AutoReportModule.Invoke(StringTable.ReadString(50523), 0, StringTable.ReadString(946739) & CStr(SpecialFunctions.CountCombinations(8, .NumPercentiles)) & StringTable.ReadString(1107220) & LabY, 0, "", 0, _document)
                    Dim RowNumber, ColNumber As Integer
                    Dim DS As String
                    ' RowNumber and ColNumber are newly declared, so both are passed as 0.
                    DS = ProcDataHelpers.FormatValueLabel(RowNumber, 0, ColNumber, .XVar)
                    ' Index 0 is not used, and index 1 holds the row label. Only elements 1
                    ' through 9 are passed to the writer.
                    ReDim _rowValues(17) 'Last number of table elements + 1
                    _rowValues(1) = DS
                    ' The loop bound must not exceed 16, so that I1 + 1 stays within the
                    ' 17-element array.
                    For I1 As Integer = 1 To SpecialFunctions.CountCombinations(8, .NumPercentiles)
                        _rowValues(I1 + 1) = ListSamples.FormatNumberValue(.Percentile(I1), .FmtPct)
                    Next
                    AutoReportModule.InvokeWithArguments(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _document)
                End If
                ' Reallocating the array clears the previous row, so cells beyond the percentile
                ' count are Nothing rather than stale values.
                ReDim _rowValues(17) 'Last number of table elements + 1
                _rowValues(1) = ListSamples.FormatNumberValue(.Time(I), .FmtX)
                For I1 As Integer = 1 To SpecialFunctions.CountCombinations(8, .NumPercentiles)
                    Dim Q1, Q2, Q3 As Double
                    ' Only Q1 goes into the row; Q2 and Q3 are filled by the call and then
                    ' discarded.
                    ComputeStatistics(.Time(I), .Percentile(I1), FV1, Q1, Q2, Q3)
                    _rowValues(I1 + 1) = ListSamples.FormatNumberValue(Q1, .FmtY)

                Next
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _document, "", 0)

            Next


            AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End With

    End Sub

    ''' <summary>
    ''' Writes fit statistics with one column for FV1 and one for FV2, with labels taken from
    ''' StringTable. It returns after the sum-of-squares updates when ShowRS is 0.
    ''' </summary>
    Private Sub WriteFitStatistics(ByRef FV1 As RegressionModule.CFitType,
                                   ByRef FV2 As RegressionModule.CFitType)
        With FV1

            ' Example: with TotalSS 500 and CtotalSS 120, MeanSS is 380. With SSError 30, ModelSS
            ' is 500 - 30 - 380 = 90, which equals CtotalSS - SSError.
            .MeanSS = .TotalSS - .FPT.CtotalSS 'Uncorrected Total SS minus Corrected Total SS
            .ModelSS = .TotalSS - .FPT.SSError - .MeanSS 'Uncorrected Model SS
            FV2.MeanSS = FV2.TotalSS - FV2.FPT.CtotalSS
            FV2.ModelSS = FV2.TotalSS - FV2.FPT.SSError - FV2.MeanSS

            If .ShowRS = 0 Then Return

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1107255), 0, _document)

            Dim R2Text, R2Text2, FitTitle2 As String

            Dim RSquare, RSquare2 As Double
            AutoReportModule.WriteSectionList(144, 4, .SectionCount, .SectionList)
            .BetaName(0) = .FPT.LabY
            .BetaName(0) = Trim(.BetaName(0))


            _fitTitle = ListSamples.ReplaceWithMode(0, .FuncSym0(.FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
            _fitTitle = _fitTitle & StringTable.ReadString(241810) & .FPT.Mdl0
            FitTitle2 = StringTable.ReadString(1107318) & FV2.FPT.Mdl0


            ' Steps by title length. For example, a 20-character title passes the 12 and 17 checks
            ' but not 22, so RowLen ends at 2.
            Dim RowLen As Double = 1.5
            If _fitTitle.LongCount > 12 Then RowLen = 1.7
            If _fitTitle.LongCount > 17 Then RowLen = 2
            If _fitTitle.LongCount > 22 Then RowLen = 2.5
            If _fitTitle.LongCount > 27 Then RowLen = 2.9
            If _fitTitle.LongCount > 32 Then RowLen = 3.2
            If _fitTitle.LongCount > 38 Then RowLen = 3.5


            AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(864055), 0, _document)

            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, _document)

            AutoReportModule.AppendValues(StringTable.ReadString(715894), 0, .FPT.LabTranY, 0, StringTable.ReadString(1107335), 0, _document, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(716074), 0, .FPT.LabTranX, 0, FV2.FPT.LabTranX, 0, _document, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(953013), 0, .FPT.NumObs, 0, FV2.FPT.NumObs, 0, _document, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(892934), 0, .FPT.NumNmObs, 0, FV2.FPT.NumNmObs, 0, _document, "", 0)

            ' This row has a single value column, taken from panel object 71.
            AutoReportModule.AppendValues(StringTable.ReadString(1107386), 0, _panelObjects(71).V(0), 0, _document, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _fitTitle, 0, FitTitle2, 0, _document, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(835720), 0, .Iteration.ToString, 0, FV2.Iteration.ToString, 0, _document, "", 0)


            ' R² is ModelSS over the corrected total, floored at 0; with the numbers above it is
            ' 90 / 120 = 0.75. If CtotalSS is 0, Double division gives Infinity or NaN, and NaN
            ' passes the < 0 check unchanged.
            RSquare = .ModelSS / .FPT.CtotalSS
            If (RSquare < 0) Then RSquare = 0
            RSquare2 = FV2.ModelSS / FV2.FPT.CtotalSS
            If (RSquare2 < 0) Then RSquare2 = 0
            R2Text = ListSamples.FormatNumberValue(RSquare, .FmtR2)
            R2Text2 = ListSamples.FormatNumberValue(RSquare2, .FmtR2)

            AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, R2Text, 0, R2Text2, 0, _document, "", 0)

            Dim A2, A3 As String
            A2 = ""
            ' Root MSE is shown only when the error degrees of freedom are positive and the
            ' variance is not negative; otherwise the cell stays empty. Example: SSError 30, 12
            ' observations and 2 parameters give 30 / 10 = 3, shown as about 1.732.
            If .FPT.NumNmObs - .FPT.NumParms > 0 Then
                Dim Var1 As Double = .FPT.SSError / (.FPT.NumNmObs - .FPT.NumParms) 'MSE
                If Var1 >= 0 Then
                    A2 = ListSamples.FormatNumberValue(Sqrt(Var1), .FmtSS)
                End If


            End If

            A3 = ""
            ' Same calculation for the second fit, formatted with FV2's own FmtSS.
            If FV2.FPT.NumNmObs - FV2.FPT.NumParms > 0 Then
                Dim Var1 As Double = FV2.FPT.SSError / (FV2.FPT.NumNmObs - FV2.FPT.NumParms) 'MSE
                If Var1 >= 0 Then
                    A3 = ListSamples.FormatNumberValue(Sqrt(Var1), FV2.FmtSS)
                End If
            End If

            AutoReportModule.AppendValues(StringTable.ReadString(1107429), 0, (A2), 0, (A3), 0, _document, "", 0)


            ' Same layout settings as the percentile table, but left-aligned instead of centered.
            AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End With

    End Sub

End Class
End Namespace
