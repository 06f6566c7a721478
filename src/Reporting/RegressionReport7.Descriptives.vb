' Writes the descriptive sections of a regression report into the shared _reportState, taking
' every value from _linReg and formatting numbers with ListSamples.FormatNumberValue and the
' format fields on _linReg. Both table methods follow the same order: set a title, call Invoke,
' append rows with AppendValues, then finish the block with ApplyKeepTogetherLayout.
' WriteHeaderSections instead writes a summary, clones _reportState into _secondaryHeader and
' draws ruler lines from _rulers and _factorNames into that copy.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

#Region " Private Instance Variables "

#End Region

#Region " Private Writing Methods "

        '-------------------------------------------------------------------------
        ' --- Basic Statistics of X and Y
        Private Sub WriteReport3()

            AutoReportModule.SetReportTitleOnly("Basic Statistics of X and Y", 0, _reportState)
            AutoReportModule.Invoke("", 0, "Column", 0, "", 0, "Column", 0, _reportState)
            AutoReportModule.AppendValues("Y: ", 0, _linReg.Collab(_linReg.YPartition), 0, " Number-Estimated from ", 0, CType(_linReg.Nrows, String), 0, _reportState, "", 0)
            AutoReportModule.AppendValues("X: ", 0, _linReg.Collab(_linReg.XPartition), 0, " Number-From ", 0, CType(_linReg.NRowsEst, String), 0, _reportState, "", 0)
            ' The point-count label is looked up only when FVariableIndex is positive; otherwise
            ' the row shows the literal "0.".
            If _linReg.FVariableIndex > 0 Then
                Conclusion = _linReg.Collab(_linReg.FPointCount)
            Else
                Conclusion = "0."
            End If
            AutoReportModule.AppendValues("X: ", 0, Conclusion, 0, " Number-Missing", 0, CType(_linReg.NumXMiss, String), 0, _reportState, "", 0)
            ' The weight label follows the same rule, gated by WarningValue.
            If _linReg.WarningValue > 0 Then
                Conclusion = _linReg.Collab(_linReg.WeightProbability)
            Else
                Conclusion = "0."
            End If
            AutoReportModule.AppendValues("Freq: ", 0, Conclusion, 0, " Number-Missing", 0, CType(_linReg.NumFMiss, String), 0, _reportState, "", 0)
            AutoReportModule.AppendValues("Number of Predictors: ", 0, ListSamples.FormatNumberValue(_linReg.Beta(0), _linReg.FormatSlope), _linReg.DoubleFlag, " Number Predictors Only", 0, CType(_linReg.NPredOnly, String), 0, _reportState, "", 0)
            AutoReportModule.AppendValues("Number of Non-Missing Observations: ", 0, ListSamples.FormatNumberValue(_linReg.Beta(1), _linReg.FormatSlope), _linReg.DoubleFlag, " Observations (Rows) Used in Computations", 0, _linReg.SampleCount, 0, _reportState, "", 0)
            AutoReportModule.AppendValues("R-Squared: ", 0, ListSamples.FormatNumberValue(_linReg.RSquared, _linReg.FormatRSquared), _linReg.DoubleFlag, " (Coefficient of Determination)", 0, ListSamples.FormatNumberValue(_linReg.SumWeights, _linReg.FormatTStatistic), _linReg.DoubleFlag, _reportState, "", 0)
            ' -1.7E+308 is the "not computed" value for the coefficient of variation. It is reset
            ' on every call so a result from an earlier report cannot carry over.
            _coefficientOfVariation = -1.7E+308
            If _linReg.MeanSquaredError >= 0.0 Then
                ' The ratio is taken only when the Y mean is larger in magnitude than ChartScale
                ' and is not itself the sentinel, which keeps division by a near-zero mean out.
                ' For example, MSE 4 and Y mean 10 give Sqrt(4) / 10 = 0.2.
                If Math.Abs(_linReg.Mean(2)) > GlobalSettings.ChartScale And _linReg.Mean(2) <> -1.7E+308 Then
                    _coefficientOfVariation = Math.Sqrt(_linReg.MeanSquaredError) / _linReg.Mean(2)
                End If
            End If
            ' r is rebuilt from R-squared, with its sign taken from Beta(1). For example, Beta(1)
            ' = -0.5 and R-squared 0.81 give -1 * Sqrt(0.81) = -0.9. Abs keeps Sqrt from receiving
            ' a negative argument.
            AutoReportModule.AppendValues("Pearson's Correlation (r): ", 0, ListSamples.FormatNumberValue(Math.Sign(_linReg.Beta(1)) * Math.Sqrt(Math.Abs(_linReg.RSquared)), _linReg.FormatRSquared), _linReg.DoubleFlag, " (Coefficient of Variation)", 0, ListSamples.FormatNumberValue(_coefficientOfVariation, _linReg.FormatRSquared), _linReg.DoubleFlag, _reportState, "", 0)
            AutoReportModule.AppendValues("Mean Square Error: ", 0, ListSamples.FormatNumberValue(_linReg.MeanSquaredError, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, " Root Mean Square Error:", 0, ListSamples.FormatNumberValue(_linReg.RootMSE, _linReg.FormatSumOfSquares), _linReg.DoubleFlag, _reportState, "", 0)
            ' Column spacing is scaled before the layout call, which then closes the block with
            ' left alignment.
            AutoReportModule.ScaleColumnSpacing(2, 3.0F, _reportState)
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        '-------------------------------------------------------------------------
        Private Sub WriteHeaderSections()
            Dim startIndex As Integer

            ' ExtraRows is set on the current sheet format before the summary is written, so
            ' WriteSummary runs with that setting already in place.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 15
            RegressionReport3.WriteSummary(_linReg, _factorNames)

            '   --- Clone the Grid Headers
            _secondaryHeader = CType(_reportState.Clone, Reporting2.HeType)
            ' The clone is taken before the section list and ruler lines are written, so
            ' _secondaryHeader holds the grid header state as it was at this point, with ruler 13
            ' as its title ruler.
            _secondaryHeader.TitleRuler = _rulers(13)

            AutoReportModule.WriteSectionList(16, 16, _sectionCount, _sectionLists)
            AutoReportModule.ApplyTabsToParagraph(_rulers(13), _secondaryHeader)
            _secondaryHeader.FirstSectionTitle = 1
            startIndex = 1
            ' Ruler lines are drawn into the cloned header, using ruler 1 and the first line of
            ' _reportState.Ptt, starting at index 1.
            ColorPalette.WriteRulerLines(startIndex, "", 1, 17, _factorNames, 3, _groupCount, _rulers(1), _reportState.Ptt.Line1a, _secondaryHeader)
        End Sub

        '-------------------------------------------------------------------------
        ' --- Univariate Summary Statistics
        Private Sub WriteDescriptives()
            AutoReportModule.SetReportTitleOnly("Univariate Summary Statistics", 0, _reportState)
            AutoReportModule.Invoke("", 0, "Standard", 0, "Standard", 0, _reportState)
            AutoReportModule.AppendValues("", 0, _linReg.Collab(_linReg.YPartition), 0, _linReg.Collab(_linReg.XPartition), 0, _reportState, "", 0)
            ' The same sample count heads both the Y and X columns, because both columns come from
            ' the same set of used rows.
            AutoReportModule.AppendValues(" ", 0, _linReg.SampleCount, _linReg.DoubleFlag, _linReg.SampleCount, _linReg.DoubleFlag, _reportState, "", 0)
            AutoReportModule.AppendValues("Y:", 0, ListSamples.FormatNumberValue(_linReg.Mean(2), _linReg.FormatY), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Mean(1), _linReg.FormatX), _linReg.DoubleFlag, _reportState, "", 0)
            ' This unlabeled row holds the standard deviations, placed directly under the means.
            AutoReportModule.AppendValues("", 0, ListSamples.FormatNumberValue(_linReg.StdDevY, _linReg.FormatY), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.StdDevX, _linReg.FormatX), _linReg.DoubleFlag, _reportState, "", 0)
            AutoReportModule.AppendValues("Minimum:", 0, ListSamples.FormatNumberValue(_linReg.Min(2), _linReg.FormatY), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Min(1), _linReg.FormatX), _linReg.DoubleFlag, _reportState, "", 0)
            AutoReportModule.AppendValues("Maximum:", 0, ListSamples.FormatNumberValue(_linReg.Max(2), _linReg.FormatY), _linReg.DoubleFlag, ListSamples.FormatNumberValue(_linReg.Max(1), _linReg.FormatX), _linReg.DoubleFlag, _reportState, "", 0)
            ' This table closes with centered alignment, while the basic statistics block closes
            ' left aligned.
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

    End Class

End Namespace
