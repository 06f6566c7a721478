' Writes two residual sections of a regression fit report into the shared report output.
' WriteNormalityTest divides each usable transformed residual by the standard error from
' ComputeRatios, passes the collected values to ShapiroWilk.normal and prints one row with the
' statistic, the probability and a verdict string. WriteResidualReport prints a heading once, then
' one row per observation with raw and transformed residuals, standard error, z score and
' probability. Both use the fit's Row1 field as their loop counter and share _rowCells,
' _headerWritten and _hypothesisType, and each returns at once when its show flag on the fit is
' zero.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

    Private Sub WriteNormalityTest(ByRef fit As RegressionModule.CFitType, ByRef otherFit As RegressionModule.CFitType)

        ' A zero flag skips the section entirely, so nothing is computed or written.
        If fit.ShowNormalityTest = 0 Then Exit Sub

        Dim errorCode As Integer
        Dim title As String
        Dim count As Integer
        Dim probability As Double, statistic As Double
        Dim labelY As String
        Dim residual As Double, stdError As Double, predictedRaw As Double, predictedTran As Double

        count = 0
        ' The upper bound is NumObs, so there are NumObs+1 slots, but only indices 1 through count
        ' are filled; index 0 and any slots left by skipped observations stay zero.
        Dim residuals(fit.FPT.NumObs) As Double

        ' The loop counter is the fit's own Row1 field, so fit.Row1 holds the current observation
        ' while ComputeRatios runs.
        For fit.Row1 = 1 To fit.FPT.NumObs
            ComputeRatios(fit.XRaw(fit.Row1), 50, fit, predictedRaw, predictedTran, stdError)
            residual = -1.7E+308
            ' -1.7E+308 marks a missing value throughout. An observation counts only when the
            ' transformed Y and the prediction both exist and the standard error is positive,
            ' which also rules out division by zero. For example, YTran 3.0, predictedTran 2.0 and
            ' stdError 0.5 store 2.0.
            If (fit.YTran(fit.Row1) <> -1.7E+308) And (predictedTran <> -1.7E+308) And (stdError > 0.0) Then
                residual = fit.YTran(fit.Row1) - predictedTran
                ' count is incremented before the store, so filling starts at index 1.
                count += 1
                residuals(count) = residual / stdError
            End If
        Next fit.Row1

        ' These start at the missing marker, so if the call leaves them unchanged the row shows
        ' them as missing and the verdict cell stays blank.
        statistic = -1.7E+308
        probability = -1.7E+308
        errorCode = 0
        ShapiroWilk.normal(count, residuals, statistic, probability, errorCode)
        AutoReportModule.WriteSectionList(144, 15, fit.SectionCount, fit.SectionList)
        ' Marks the heading as written; WriteResidualReport resets this flag to 0 before it writes
        ' its own heading.
        _headerWritten = 1
        title = StringTable.ReadString(1106406)
        labelY = fit.FPT.LabY

        AutoReportModule.SetReportTitleOnly(title, 0, _hypothesisType)
        AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(1324270), 0, _hypothesisType)
        AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1324293), 0, _hypothesisType)
        AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1106504), 0, _hypothesisType)
        ReDim _rowCells(5)
        _rowCells(1) = StringTable.ReadString(918330)
        _rowCells(2) = ListSamples.FormatNumberValue(statistic, fit.FmtTS)
        _rowCells(3) = ListSamples.FormatNumberValue(probability, fit.FmtPr)

        ' The verdict comes from comparing the probability with 0.05. For example, 0.03 picks the
        ' first string and 0.20 picks the second, while a missing probability leaves the cell
        ' empty.
        If probability = -1.7E+308 Then
            _rowCells(4) = ""
        ElseIf probability < 0.05 Then
            _rowCells(4) = StringTable.ReadString(202321)
        Else
            _rowCells(4) = StringTable.ReadString(202328)
        End If

        AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _hypothesisType, "", 0)
        ' The fourth column holds the verdict text, so it is left-justified while the block itself
        ' is centered.
        AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _hypothesisType)
        AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

    Private Sub WriteResidualReport(ByRef fit As RegressionModule.CFitType, ByRef otherFit As RegressionModule.CFitType)

        If fit.ShowResid = 0 Then Exit Sub

        Dim residualRaw As Double, residualTran As Double, stdError As Double, predictedRaw As Double, predictedTran As Double, probability As Double, zScore As Double
        Dim confidence As String
        Dim tabs() As Double
        Dim ruler As Reporting2.RulerType
        Dim title As String, labelX As String, labelY As String, errorHeading As String

        AutoReportModule.WriteSectionList(144, 15, fit.SectionCount, fit.SectionList)
        ' Clearing the flag here means the heading inside the loop is written only on the first
        ' observation. With NumObs of zero, no heading or rows appear, but the closing layout call
        ' still runs.
        _headerWritten = 0
        '
        ' *****
        ' Output heading
        ' *****
        '
        For fit.Row1 = 1 To fit.FPT.NumObs
            If _headerWritten = 0 Then
                _headerWritten = 1
                title = StringTable.ReadString(1106529)
                labelY = fit.FPT.LabY
                AutoReportModule.SetReportTitleOnly(title, 0, _hypothesisType)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1106074) + _errorText + StringTable.ReadString(566560) + fit.FPT.Mdl0, 0, _hypothesisType, 3)
                Dim res_SPU(9) As Double
                res_SPU(0) = 0.0
                res_SPU(1) = 0.5
                res_SPU(2) = 1.3
                res_SPU(3) = 0.8
                res_SPU(4) = 0.8
                res_SPU(5) = 0.8
                res_SPU(6) = 0.8
                res_SPU(7) = 0.8
                res_SPU(8) = 0.8
                res_SPU(9) = 0.8
                ' The ten values, indexed 0 to 9, go to ApplyTabPreset, which fills ruler; the
                ' ruler's justifications are then applied to the table.
                tabs = res_SPU
                AutoReportModule.ApplyTabPreset(0, tabs, ruler)
                AutoReportModule.ApplyRulerJustifications(ruler, _hypothesisType)
                confidence = Format$(100.0 * (1.0 - fit.FPT.Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
                labelX = fit.FPT.LabX
                errorHeading = StringTable.ReadString(1106612) + _errorText
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(200780), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106619), 0, StringTable.ReadString(919226), 0, StringTable.ReadString(971314), 0, StringTable.ReadString(971314), 0, _hypothesisType)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(525881), 0, labelX, 0, labelY, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(1106636), 0, StringTable.ReadString(1106651), 0, _hypothesisType)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(834490), 0, StringTable.ReadString(1106666), 0, StringTable.ReadString(1106677), 0, StringTable.ReadString(1106688), 0, StringTable.ReadString(1106707), 0, errorHeading, 0, errorHeading, 0, errorHeading, 0, errorHeading, 0, _hypothesisType)
            End If
            '
            ' *****
            ' Calculate statistics
            ' *****
            '
            ComputeRatios(fit.XRaw(fit.Row1), 50, fit, predictedRaw, predictedTran, stdError)
            '
            ' *****
            ' Fill array
            ' *****
            '
            ReDim _rowCells(9)
            ' _rowCells is reallocated just above for every row, so cells 5 and 6 stay empty when
            ' a residual is missing instead of keeping the previous row's text.
            _rowCells(1) = fit.Row1.ToString
            _rowCells(2) = ListSamples.FormatNumberValue(fit.XRaw(fit.Row1), fit.FmtX)
            _rowCells(3) = ListSamples.FormatNumberValue(fit.YRaw(fit.Row1), fit.FmtY)
            _rowCells(4) = ListSamples.FormatNumberValue(predictedRaw, fit.FmtY)
            residualRaw = -1.7E+308
            residualTran = -1.7E+308
            ' The raw residual is observed minus predicted on the original scale and is formatted
            ' only when both values exist.
            If (fit.YRaw(fit.Row1) <> -1.7E+308) And (predictedRaw <> -1.7E+308) Then
                residualRaw = fit.YRaw(fit.Row1) - predictedRaw
                _rowCells(5) = ListSamples.FormatNumberValue(residualRaw, fit.FmtY)
            End If

            If (fit.YTran(fit.Row1) <> -1.7E+308) And (predictedTran <> -1.7E+308) Then
                residualTran = fit.YTran(fit.Row1) - predictedTran
                ' Only the displayed transformed residual is multiplied by ScaleFactor; the
                ' unscaled residualTran is kept for the z score below.
                _rowCells(6) = ListSamples.FormatNumberValue(residualTran * fit.ScaleFactor, fit.FmtY)
            End If

            _rowCells(7) = ListSamples.FormatNumberValue(stdError, fit.FmtY)
            zScore = -1.7E+308
            ' The z score is the transformed residual over the standard error, for example 1.2 /
            ' 0.4 = 3.0. It stays at the missing marker when the residual is missing or stdError
            ' is not positive.
            If (residualTran <> -1.7E+308) And (stdError > 0.0) Then
                zScore = residualTran / stdError
            End If
            _rowCells(8) = ListSamples.FormatNumberValue(zScore, fit.FmtTS)
            probability = -1.7E+308
            If zScore <> -1.7E+308 Then
                ' NormalCdf is called only when a z score exists; otherwise the missing marker is
                ' formatted into cell 9.
                probability = DistributionFunctions.NormalCdf(zScore)
            End If
            _rowCells(9) = ListSamples.FormatNumberValue(probability, fit.FmtPr)
            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _rowCells(8), 0, _rowCells(9), 0, _hypothesisType, "", 0)
        Next fit.Row1
        ' Closes the table once after all rows, left-aligned and with False where the normality
        ' section passes Center and True.
        AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub
End Class
End Namespace
