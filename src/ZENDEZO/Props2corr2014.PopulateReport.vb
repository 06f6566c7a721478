' Copies panel settings into the shared _options (and its Inputs copy) and into _detailItem, so
' both carry the same start order, tolerance and display patterns. Every pattern is built against
' _currentRow, so that row should already be set when PopulateReport runs.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    Private Sub PopulateReport()

        ' The start order comes from panel 43 only when panel 91's first value is positive. For
        ' example, if panel 43 holds 2, both copies get 3; otherwise both get 0.
        If _panelObjects(91).V(0) > 0 Then
            _options.StartOrder = _panelObjects(43).V(0) + 1
            _options.Inputs.StartOrder = _panelObjects(43).V(0) + 1
        Else
            _options.StartOrder = 0
            _options.Inputs.StartOrder = 0

        End If
        ' Tolerance is stored as a magnitude, so -0.05 and 0.05 both become 0.05.
        _options.Tolerance = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(44).V(0)))
        _options.Inputs.Tolerance = Math.Abs(Reporting.SpecialFunctions.ToDouble2(_panelObjects(44).V(0)))
        ' Panels 457 and 20 each feed two patterns: DifferenceFormat matches the detail item's
        ' NumberFormat2, and TestStatFormat matches StatisticFormat.
        _options.DifferenceFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(457).V(0), _currentRow)
        _options.ProportionFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(456).V(0), _currentRow)
        _options.StatisticFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), _currentRow)
        _options.ProbabilityFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(7).V(0), _currentRow)
        _options.CountFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), _currentRow)
        _options.TestStatFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), _currentRow)
        _options.MeanFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(15).V(0), _currentRow)
        _detailItem.NumberFormat2 = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(457).V(0), _currentRow)
        _detailItem.MeanFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(15).V(0), _currentRow)
        _detailItem.ProbabilityFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(7).V(0), _currentRow)
        _detailItem.CountFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), _currentRow)
        _detailItem.StatisticFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), _currentRow)
        ' These unit and odds-ratio patterns, from panels 508 and 509, have no counterpart in
        ' _options.
        _detailItem.NumberFormatUnit = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(508).V(0), _currentRow)
        _detailItem.OddsRatioFormat = Reporting.ListSamples.BuildPatternForLevel(_panelObjects(509).V(0), _currentRow)
    End Sub

End Class
End Namespace
