' Computes per-band X-bar control limits from mean and sigma tables, counts points flagged by run
' rules, and writes a limits report for one band. The three methods share the class fields, above
' all _bandCount, _center, _timeStep and the _parameters arrays. ComputeLimits fills XCenter,
' XSigma and the xbar limits band by band, and it pushes _massValue and _volumeValue outward so
' they cover every limit. CountRunExceptions scans every point for each band and records the first
' run rule that fired. WriteLimitsReport takes no band argument: it reports whichever band
' _bandCount holds when it is called.
Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder2

        ''' <summary>
        ''' _massValue and _volumeValue act as a running minimum and maximum here: they only ever
        ''' move outward, never back in.
        ''' </summary>
        Private Sub ComputeLimits()
            ' The spec limits go to AdjustLimit with the current bounds before any band widens
            ' those bounds.
            If _parameters.showspecs = 1 Then
                If _parameters.UpperSpecFlag = -1 Then
                    Call SpecialFunctions.AdjustLimit(_parameters.UpperSpec, _massValue, _volumeValue)
                End If
                If _parameters.LowerSpecFlag <> 0 Then
                    Call SpecialFunctions.AdjustLimit(_parameters.LowerSpec, _massValue, _volumeValue)
                End If
            End If

            ' Sigma of the mean is sigma divided by the square root of MaxCount. For example,
            ' MaxCount 4 gives 2, so a band sigma of 3 gives an XSigma of 1.5. A MaxCount of 0
            ' gives a zero divisor, which yields Infinity or NaN in Double arithmetic rather than
            ' an error.
            _peakResponse = Math.Sqrt(_parameters.MaxCount)

            For _bandCount = 1 To _obsCount
                ' Any nonzero FixedMeanInt picks column 0 here, whereas WriteLimitsReport tests
                ' for exactly 1.
                If _parameters.FixedMeanInt <> 0 Then
                    _center = _meanTable(_bandCount, 0)
                Else
                    _center = _meanTable(_bandCount, 1)
                End If
                _parameters.XCenter(_bandCount) = _center
                _parameters.XSigma(_bandCount) = _sigmaValues(_bandCount, _columnIndex) / _peakResponse
                ' When PrimaryMult is zero, xbarUp and xbarLow for this band keep whatever values
                ' they held before.
                If Not _parameters.PrimaryMult = 0.0# Then
                    _parameters.xbarUp(_bandCount) = _center + _parameters.PrimaryMult * _parameters.XSigma(_bandCount)
                    _parameters.xbarLow(_bandCount) = _center - _parameters.PrimaryMult * _parameters.XSigma(_bandCount)
                    ' The bound is widened using the band's mincount, not MaxCount, so it covers
                    ' the widest limit that any subgroup can have. For example, PrimaryMult 3,
                    ' sigma 2 and mincount 1 give 6, even though the MaxCount-4 limit is center
                    ' plus or minus 3.
                    _timeStep = _parameters.PrimaryMult * _sigmaValues(_bandCount, _columnIndex) / Math.Sqrt(_parameters.mincount(_bandCount))
                    If _volumeValue < (_center + _timeStep) Then
                        _volumeValue = _center + _timeStep
                    End If
                    If _massValue > _center - _timeStep Then
                        _massValue = _center - _timeStep
                    End If
                End If
                ' _densityRatio and _viscosity are overwritten for each band, so after the loop
                ' they hold only the last band's secondary limits.
                If _parameters.SecondaryFlag <> 0 Then
                    'secondary limits
                    _densityRatio = _center + _parameters.SecondaryMult * _parameters.XSigma(_bandCount)
                    _viscosity = _center - _parameters.SecondaryMult * _parameters.XSigma(_bandCount)
                    _timeStep = _parameters.SecondaryMult * _sigmaValues(_bandCount, _columnIndex) / Math.Sqrt(_parameters.mincount(_bandCount))
                    If _volumeValue < (_center + _timeStep) Then
                        _volumeValue = _center + _timeStep
                    End If
                    If _massValue > _center - _timeStep Then
                        _massValue = _center - _timeStep
                    End If
                End If
                ' Advance runs once per band, after that band's limits are set.
                Call ControlChartRules.Advance(_bandCount, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, _points, _parameters.axbar(_bandCount), _parameters.ScaledXBarHigh(_bandCount), Panel)
            Next

        End Sub

        ''' <summary>
        ''' For each band, resets the EWMA and moving-average state, then evaluates the rules on
        ''' every point whose absolute Segment equals the band, so a negative segment matches too.
        ''' </summary>
        Private Sub CountRunExceptions()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, _captions(136))

            _parameters.NumExceptions = 0
            ' With UseRuns 0, only rule slot 1 is checked; otherwise slots 1 through 7 are
            ' checked.
            If _parameters.UseRuns = 0 Then
                _gridIndexStart = 1
            Else
                _gridIndexStart = 7
            End If
            For _bandCount = 1 To _obsCount
                _parameters.EwmaFirstFlag = 0
                _parameters.Newma = 0
                _parameters.NewmaR = 0
                _parameters.MovingAverageCount = 0
                For _dataFlag = 1 To _parameters.obscount
                    ' Every 1000th point, polls for cancel and logs the point index as progress.
                    If _dataFlag Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_dataFlag))
                    End If
                    If _bandCount = Math.Abs(_points(_dataFlag).Segment) Then
                        ' EvaluateRules fills _connectivity, which the loop below reads.
                        Call EvaluateRules(_bandCount, _dataFlag, _columnIndex, _parameters, _meanTable, _sigmaValues, _constantTable, _f1Table, _points, _connectivity, Panel)
                        ' The first nonzero slot wins and is stored as the run number. ChartType 1
                        ' writes Xruns; any other type writes Rruns.
                        For _pageNumber = 1 To _gridIndexStart
                            If _connectivity(_pageNumber) <> 0 Then
                                If _parameters.ChartType = 1 Then
                                    _points(_dataFlag).Xruns = _pageNumber
                                Else
                                    _points(_dataFlag).Rruns = _pageNumber
                                End If
                                Exit For
                            End If
                        Next _pageNumber

                        ' A point counts once, from whichever run field the loop set.
                        If _points(_dataFlag).Xruns <> 0 Or _points(_dataFlag).Rruns <> 0 Then
                            _parameters.NumExceptions = _parameters.NumExceptions + 1
                        End If

                    End If
                Next
                ' The cancel poll also runs once per band, so bands with fewer than 1000 points
                ' can still be cancelled.
                ChartHelpers.PollForCancel()
            Next
        End Sub

        ''' <summary>
        ''' Writes two report blocks, center and then sigma, for the band in _bandCount.
        ''' </summary>
        Private Sub WriteLimitsReport()
            ' RangeChart 0 reports the rbar limits; any other value reports the sbar limits.
            If _parameters.RangeChart = 0 Then
                _limitLabel = StringTable.ReadString(327366)
                _lowerLimit2 = _parameters.rbarLow(_bandCount)
                _scaleFactor = _parameters.rbarUp(_bandCount)
            Else
                _limitLabel = StringTable.ReadString(306723)
                _lowerLimit2 = _parameters.sbarLow(_bandCount)
                _scaleFactor = _parameters.sbarUp(_bandCount)
            End If
            ' A negative lower limit is reported as zero, for example -0.4 becomes 0.
            If _lowerLimit2 < 0 Then _lowerLimit2 = 0

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, _captions(20))
            ChartHelpers.PollForCancel()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1101833) & _currentTitle, 0, _heatType)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1019114), 0, _elementOrder(_bandCount), _decimalPlaces, _heatType, 3)
            AutoReportModule.Invoke(StringTable.ReadString(1019153), 0, StringTable.ReadString(294819), 0, _heatType)
            ' Only a FixedMeanInt of exactly 1 reports the fixed mean from column 0; any other
            ' value reports column 1.
            If _parameters.FixedMeanInt = 1 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1019206), 0, _meanTable(_bandCount, 0), _decimalPlaces, _heatType, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(1019261), 0, _meanTable(_bandCount, 1), _decimalPlaces, _heatType, "", 0)
            End If
            AutoReportModule.ApplyKeepTogetherLayout(_heatType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(947223) & _currentTitle, 0, _heatType)
            ' Modes 2 and 3 report sigma column 0 alone. Other modes report the sigma column
            ' chosen by _columnIndex next to its constant.
            If _chartMode2 = 2 Or _chartMode2 = 3 Then
                AutoReportModule.Invoke(StringTable.ReadString(868656), 0, StringTable.ReadString(950097), 0, _heatType)
                AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(1019385), 0, _heatType)
                AutoReportModule.AppendValues(StringTable.ReadString(950097), 0, _sigmaValues(_bandCount, 0), _decimalPlaces, _heatType, "", 0)
            Else
                AutoReportModule.Invoke(StringTable.ReadString(1019408), 0, "", 0, StringTable.ReadString(869781), 0, _heatType)
                ' Cases 1 and 3 take the constant from _f1Table and case 2 from _constantTable.
                ' Any other _columnIndex writes only the header row.
                Select Case _columnIndex
                    Case 1
                        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(1019452), 0, StringTable.ReadString(868656), 0, _heatType)
                        AutoReportModule.AppendValues(StringTable.ReadString(947356), 0, _f1Table(_bandCount, 1), _decimalPlaces, _sigmaValues(_bandCount, 1), _decimalPlaces, _heatType, "", 0)
                    Case 2
                        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(1019441), 0, StringTable.ReadString(868656), 0, _heatType)
                        AutoReportModule.AppendValues(StringTable.ReadString(947272), 0, _constantTable(_bandCount, 2), _decimalPlaces, _sigmaValues(_bandCount, 2), _decimalPlaces, _heatType, "", 0)
                    Case 3
                        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(1019452), 0, StringTable.ReadString(868656), 0, _heatType)
                        AutoReportModule.AppendValues(StringTable.ReadString(947301), 0, _f1Table(_bandCount, 3), _decimalPlaces, _sigmaValues(_bandCount, 3), _decimalPlaces, _heatType, "", 0)
                End Select
            End If
            ' The same layout call closes the second block as closed the first, so both blocks
            ' share one layout.
            AutoReportModule.ApplyKeepTogetherLayout(_heatType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
