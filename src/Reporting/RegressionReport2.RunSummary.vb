' Builds three parts of a regression report from the fitted results in _regression and writes them
' through AutoReportModule into _output. WriteReport4 fills an 11-row grid with two label/value
' column pairs. The left pair holds the variables and fit statistics, and the right pair holds row
' counts. It then writes the grid row by row. ConfigureTitles prepares _rightHeader from _output
' for the report title. BuildCoefficientTable writes a Y-versus-X summary statistics block.
' WriteReport4 and BuildCoefficientTable end with the same keep-together layout call, and
' WriteReport4 shares _currentLabel and _rmseRatio with the rest of the class.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2
    Private Sub WriteReport4()
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _output) 'Regression
        Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _output) 'Results for: Number of Observations
        Dim K As Integer
        ' The bounds are 0..11 by 0..4, and row 0 and column 0 are never used. The left pair
        ' always fills all 11 rows, while the right pair fills between 5 and 8 depending on the
        ' conditions below. Cells left unfilled stay Nothing.
        Dim cx(,) As String = New String(11, 4) {}
        K = 0
        K = K + 1
        cx(K, 1) = StringTable.ReadString(1164389) 'Dependent Variable
        cx(K, 2) = _regression.Collab(_regression.YPartition)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(1164434) 'Independent Variable
        cx(K, 2) = _regression.Collab(_regression.XPartition)
        ' The frequency variable name is shown only when FVariableIndex is positive. The name is
        ' looked up at FPointCount rather than at the index itself.
        If _regression.FVariableIndex > 0 Then
            _currentLabel = _regression.Collab(_regression.FPointCount)
        Else
            _currentLabel = StringTable.ReadString(167297) 'None
        End If
        K = K + 1
        cx(K, 1) = StringTable.ReadString(950651) 'Frequency Variable
        cx(K, 2) = _currentLabel
        ' The weight row follows the same pattern, gated on WarningValue.
        If _regression.WarningValue > 0 Then
            _currentLabel = _regression.Collab(_regression.WeightProbability)
        Else
            _currentLabel = StringTable.ReadString(167297) 'None
        End If
        K = K + 1
        cx(K, 1) = StringTable.ReadString(614229) 'Weight Variable
        cx(K, 2) = _currentLabel
        K = K + 1
        cx(K, 1) = StringTable.ReadString(341265) 'Intercept
        cx(K, 2) = ListSamples.FormatNumberValue(_regression.Beta(0), _regression.FormatSlope)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(1030345) 'Slope
        cx(K, 2) = ListSamples.FormatNumberValue(_regression.Beta(1), _regression.FormatSlope)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(656345) 'R-Squared
        cx(K, 2) = ListSamples.FormatNumberValue(_regression.RSquared, _regression.FormatRSquared)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(203780) 'Correlation
        ' The correlation is the sign of the slope times the square root of R-squared. For
        ' example, a slope of -2 with an R-squared of 0.81 gives -0.9. Abs keeps a slightly
        ' negative R-squared from producing NaN.
        cx(K, 2) = ListSamples.FormatNumberValue(Math.Sign(_regression.Beta(1)) * Math.Sqrt(Math.Abs(_regression.RSquared)), _regression.FormatRSquared)
        ' -1.7E+308 acts as the missing-value sentinel here and in Mean(2). It stays in place when
        ' MSE is negative or the mean of Y is too small. Otherwise, an MSE of 4 and a Y mean of 10
        ' give 2/10 = 0.2.
        _rmseRatio = -1.7E+308
        If _regression.MeanSquaredError >= 0 Then
            ' Requiring the mean of Y to exceed the ChartScale threshold in magnitude avoids
            ' dividing by a near-zero mean.
            If Math.Abs(_regression.Mean(2)) > GlobalSettings.ChartScale And _regression.Mean(2) <> -1.7E+308 Then
                _rmseRatio = Math.Sqrt(_regression.MeanSquaredError) / _regression.Mean(2)
            End If
        End If
        K = K + 1
        cx(K, 1) = StringTable.ReadString(876668) 'Coef. of Variation
        cx(K, 2) = ListSamples.FormatNumberValue(_rmseRatio, _regression.FormatRSquared)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(1164483) 'Residual MS
        cx(K, 2) = ListSamples.FormatNumberValue(_regression.MeanSquaredError, _regression.FormatSumOfSquares)
        K = K + 1
        cx(K, 1) = StringTable.ReadString(923473) 'Root MS
        cx(K, 2) = ListSamples.FormatNumberValue(_regression.RootMSE, _regression.FormatSumOfSquares)
        ' K restarts so the right-hand counts fill from the top row, independent of how many rows
        ' the left pair used.
        K = 0
        K = K + 1
        cx(K, 3) = StringTable.ReadString(923314) '# Rows
        cx(K, 4) = _regression.Nrows
        K = K + 1
        cx(K, 3) = StringTable.ReadString(923510) '# Rows Estimated
        cx(K, 4) = _regression.NRowsEst
        ' The filtered count appears only when the active form has a filter on or its group setup
        ' is complete.
        If AppHost.Forms.GetActiveForm.FilterState.IsActive Or AppHost.Forms.GetActiveForm.GroupSettings.SetupComplete Then
            K = K + 1
            cx(K, 3) = StringTable.ReadString(923356) '# Rows After Filtering
            cx(K, 4) = _regression.NRowsFiltered
        End If
        K = K + 1
        cx(K, 3) = StringTable.ReadString(982226) '# Rows Missing
        cx(K, 4) = _regression.NumXMiss
        K = K + 1
        cx(K, 3) = StringTable.ReadString(923391) '# Rows To Predict
        cx(K, 4) = _regression.NPredOnly
        ' The excluded and observation counts depend on the frequency variable, using the same
        ' test as the frequency row above.
        If _regression.FVariableIndex > 0 Then
            K = K + 1
            cx(K, 3) = StringTable.ReadString(1164530) '# Rows Excluded
            cx(K, 4) = _regression.NumFMiss
            K = K + 1
            cx(K, 3) = StringTable.ReadString(978941) '# Observations
            cx(K, 4) = _regression.SampleCount
        End If
        If _regression.WarningValue > 0 Then
            K = K + 1
            cx(K, 3) = StringTable.ReadString(1161519) 'Sum of Weights
            cx(K, 4) = ListSamples.FormatNumberValue(_regression.SumWeights, _regression.FormatTStatistic)
        End If
        Dim i As Integer
        ' All 11 rows are written even when the right pair has fewer entries, so Nothing cells are
        ' passed through for blank positions.
        For i = 1 To 11
            Call AutoReportModule.WriteValues(cx(i, 1), cx(i, 2), cx(i, 3), cx(i, 4), _output, "", 0)
        Next i
        Call AutoReportModule.ScaleColumnSpacing(2, 3, _output) 'Lines to go
        ' These layout arguments match the call that ends BuildCoefficientTable.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, vbNullString, vbNullString, AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    Private Sub ConfigureTitles()
        GlobalSettings.CurrentSheetFormat.ExtraRows = 15
        ' The report lines are filled first, before _output is cloned into _rightHeader.
        RegressionReport3.FillReportLines(_regression, _variableNames)
        _rightHeader = _output.Clone
        ' _rightHeader is given ruler 13 and its first section title before ColorPalette writes
        ' the title lines that use it.
        _rightHeader.TitleRuler = _rulers(13) 'reset the indent to be only 1/8
        AutoReportModule.WriteSectionList(16, 16, _rowLimit, _sectionLists) 'adds filler line
        AutoReportModule.ApplyTabsToParagraph(_rulers(13), _rightHeader)
        _rightHeader.FirstSectionTitle = 1
        ColorPalette.WriteRulerLines(1, StringTable.ReadString(649143), 1, 17, _variableNames, 3, _missingCount, _rulers(1), _output.Ptt.Line1a, _rightHeader) 'Title of Report
    End Sub
    Private Sub BuildCoefficientTable()
        'titles
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _output) 'Summary Statistics
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1164585), 0, _output) '        Summary Statistics Section
        Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(838095), 0, StringTable.ReadString(856006), 0, _output) 'Total     Mean         Standard Deviation     Minimum     Maximum
        ' The header puts the Y label before the X label, and every following row keeps that
        ' Y-then-X order.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1164630), 0, _regression.Collab(_regression.YPartition), 0, _regression.Collab(_regression.XPartition), 0, _output, "", 0) '    Dependent Y
        '        Independent X
        'title2
        Call AutoReportModule.AppendValues(StringTable.ReadString(623568), 0, _regression.SampleCount, _regression.DoubleFlag, _regression.SampleCount, _regression.DoubleFlag, _output, "", 0) '        Count    Weight Sum
        'mean
        Call AutoReportModule.AppendValues(StringTable.ReadString(207229), 0, ListSamples.FormatNumberValue(_regression.Mean(2), _regression.FormatY), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Mean(1), _regression.FormatX), _regression.DoubleFlag, _output, "", 0) '    Mean
        'sd
        Call AutoReportModule.AppendValues(StringTable.ReadString(864055), 0, ListSamples.FormatNumberValue(_regression.StdDevY, _regression.FormatY), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.StdDevX, _regression.FormatX), _regression.DoubleFlag, _output, "", 0) '    Standard Deviation
        'min
        Call AutoReportModule.AppendValues(StringTable.ReadString(83264), 0, ListSamples.FormatNumberValue(_regression.Min(2), _regression.FormatY), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Min(1), _regression.FormatX), _regression.DoubleFlag, _output, "", 0) '    Minimum
        'max
        Call AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, ListSamples.FormatNumberValue(_regression.Max(2), _regression.FormatY), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Max(1), _regression.FormatX), _regression.DoubleFlag, _output, "", 0) '    Maximum
        ' This closes the block with the same keep-together layout used by WriteReport4.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, vbNullString, vbNullString, AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
